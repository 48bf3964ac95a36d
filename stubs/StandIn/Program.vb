' Starts the stand-ins for the servers that WebUploader needs and that can't be had here: the SQL
' Server stand-in (TdsServer) and the fleet web server stand-in (UploadServer), both on 127.0.0.1
' and both keeping their data in one PostgreSQL database.
' Arguments: PostgreSQL connection string, schema file, TDS port, HTTP port.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program

    Sub Main(ByVal args As String())
        Listen(CInt(args(2)), AddressOf New TdsServer(args(0), File.ReadAllText(args(1))).Serve)
        Listen(CInt(args(3)), AddressOf New UploadServer(args(0)).Serve)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Private Sub Listen(ByVal port As Integer, ByVal serve As Action(Of TcpClient))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim acceptor As New Thread(Sub()
                                       Do
                                           ThreadPool.QueueUserWorkItem(Sub(client)
                                                                            Try
                                                                                serve(CType(client, TcpClient))
                                                                            Catch ex As Exception
                                                                                Console.Error.WriteLine(ex)
                                                                            End Try
                                                                        End Sub, listener.AcceptTcpClient())
                                       Loop
                                   End Sub)
        acceptor.IsBackground = True
        acceptor.Start()
    End Sub
End Module
