' Stand-in for the store's SQL Server "OnPoint": speaks the part of TDS that Mono's SqlClient uses
' on 127.0.0.1:39875 and hands the SQL, turned into SQLite's dialect, to a SQLite database file.
' Usage: SqlServer DATABASE-FILE SCHEMA.sql [SAMPLE.sql]. A new file gets the schema and the sample.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Public Module Program
    Public Sub Main(ByVal args As String())
        Dim file As String = args(0)
        If Not IO.File.Exists(file) Then
            Using db As New SqliteConnection("Data Source=" & file)
                db.Open()
                For Each script As String In args.Skip(1)
                    For Each batch As String In Regex.Split(IO.File.ReadAllText(script), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                        If batch.Trim() = "" Then Continue For
                        Using cmd As SqliteCommand = db.CreateCommand()
                            cmd.CommandText = ToSqlite(batch)
                            cmd.ExecuteNonQuery()
                        End Using
                    Next
                Next
            End Using
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, 39875)
        listener.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:39875, database " & file)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim session As New TdsSession(client, "Data Source=" & file)
            Dim worker As New Threading.Thread(AddressOf session.Run) With {.IsBackground = True}
            worker.Start()
        Loop
    End Sub
End Module
