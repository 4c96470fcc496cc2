' Stand-in for the public-IP service that NetworkStringConnection.GetInternetIP asks (http://ip.sample-host.example),
' which can't be reached here. It listens on a loopback port and answers each HTTP request with the caller's
' IP address, taken from the connection; point http_proxy at it. Start: mono IpEcho.exe [port]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Module IpEcho
    Sub Main(ByVal Args As String())
        Dim Listener As TcpListener = Start(If(Args.Length > 0, CInt(Args(0)), 8080))
        Console.WriteLine("http_proxy=http://127.0.0.1:" & CType(Listener.LocalEndpoint, IPEndPoint).Port)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    'Lauscht auf dem Port (0: ein freier) und beantwortet die Anfragen in einem Hintergrund-Thread
    Public Function Start(ByVal Port As Integer) As TcpListener
        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Dim Server As New Thread(Sub() Serve(Listener))
        Server.IsBackground = True
        Server.Start()
        Return Listener
    End Function

    Private Sub Serve(ByVal Listener As TcpListener)
        Do
            Using Client As TcpClient = Listener.AcceptTcpClient()
                Dim Reader As New StreamReader(Client.GetStream())
                While Reader.ReadLine() <> "" 'Kopfzeilen bis zur Leerzeile
                End While
                Dim Body As String = CType(Client.Client.RemoteEndPoint, IPEndPoint).Address.ToString()
                Dim Writer As New StreamWriter(Client.GetStream())
                Writer.Write("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: " & Body.Length & vbCrLf & vbCrLf & Body)
                Writer.Flush()
            End Using
        Loop
    End Sub
End Module
