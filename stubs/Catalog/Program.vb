' Stand-in for the product catalog server that Maintenance.SearchProd asks about a new item, on
' 127.0.0.1 port &H4CC0 (the host name www.productcatalog.example maps to 127.0.0.1 in /etc/hosts).
' A request "200|upc|0|" is answered "1|description|size|case size|" from the data file, one
' "upc|description|size|case size" a line, or "0|" for a UPC it does not hold.
' Usage: Catalog DATA-FILE
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module Program
    Public Sub Main(ByVal args As String())
        Dim products As New Dictionary(Of String, String)
        For Each line As String In File.ReadAllLines(args(0))
            Dim fields As String() = line.Split("|"c)
            If fields.Length = 4 Then products(fields(0)) = fields(1) & "|" & fields(2) & "|" & fields(3)
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, &H4CC0)
        listener.Start()
        Console.WriteLine("Catalog stand-in on 127.0.0.1:" & &H4CC0)
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim stream As NetworkStream = client.GetStream()
                Dim buffer(4095) As Byte
                Dim request As String() = Encoding.UTF8.GetString(buffer, 0, stream.Read(buffer, 0, buffer.Length)).Split("|"c)
                Dim answer As String = "0|"
                If request.Length > 1 AndAlso request(0) = "200" AndAlso products.ContainsKey(request(1)) Then
                    answer = "1|" & products(request(1)) & "|"
                End If
                Dim reply As Byte() = Encoding.UTF8.GetBytes(answer)
                stream.Write(reply, 0, reply.Length)
            End Using
        Loop
    End Sub
End Module
