' Stand-in for the label printer (no printer can be had here). It listens on 127.0.0.1:6101, the
' port of the program's TCP/IP printing and of the Bluetooth stand-in, answers the
' ! U1 GETVAR "appl.name" query, and writes each label it receives to the file given as argument,
' replacing the one before. Usage: LabelPrinter LABEL-FILE
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module Program
    Private Const Query As String = "! U1 GETVAR ""appl.name"""

    Public Sub Main(ByVal args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, 6101)
        listener.Start()
        Console.WriteLine("Label printer stand-in on 127.0.0.1:6101, labels to " & args(0))
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim stream As NetworkStream = client.GetStream()
                Dim received As New MemoryStream
                Dim buffer(4095) As Byte
                Do
                    Dim n As Integer = stream.Read(buffer, 0, buffer.Length)
                    If n = 0 Then Exit Do
                    received.Write(buffer, 0, n)
                    Dim text As String = Encoding.ASCII.GetString(received.ToArray())
                    ' The query comes alone, before the label, and waits for its answer.
                    If text.StartsWith(Query) AndAlso text.Contains(vbLf) Then
                        Dim answer As Byte() = Encoding.ASCII.GetBytes("""LABEL PRINTER STAND-IN""" & vbCrLf)
                        stream.Write(answer, 0, answer.Length)
                        received.SetLength(0)
                        received.Write(Encoding.ASCII.GetBytes(text.Substring(text.IndexOf(vbLf) + 1)), 0, text.Length - text.IndexOf(vbLf) - 1)
                    End If
                Loop
                ' Written beside the label file and moved over it, so that the label file only ever appears whole.
                If received.Length > 0 Then
                    File.WriteAllBytes(args(0) & ".part", received.ToArray())
                    File.Move(args(0) & ".part", args(0), True)
                End If
            End Using
        Loop
    End Sub
End Module
