Imports P4tcher

Public Class NetworkTests
    Private Arrived As String()

    Private Sub Receive(ByVal ArrivedString As String, ByVal SenderIPAddress As String)
        Arrived = {ArrivedString, SenderIPAddress}
    End Sub

    'Startet den Empfänger auf einem Thread mit Nachrichtenschlange (ohne sie lässt Mono den Timer nicht laufen),
    'sendet, sobald er lauscht (Start tut das in einem eigenen Thread), und pumpt Nachrichten,
    'bis der Empfänger einen Text meldet oder fünf Sekunden vergangen sind
    Private Function Arrival(ByVal Start As Action, ByVal Send As Func(Of String)) As String()
        Application.DoEvents()
        Start()
        Threading.Thread.Sleep(200)
        Assert.Null(Send())
        Dim Until As Date = Now.AddSeconds(5)
        While Arrived Is Nothing AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return Arrived
    End Function

    <Fact>
    Public Sub StringArrivesWithoutPrefix()
        Dim Receiver As New NetworkStringConnection1()
        AddHandler Receiver.StringArrived, AddressOf Receive
        Assert.Equal({"Hallo|Welt", "127.0.0.1"}, Arrival(AddressOf Receiver.Start, Function() New NetworkStringConnection().SendString("Hallo|Welt", "127.0.0.1", 51252)))
    End Sub

    <Fact>
    Public Sub SendToHostNameAsksForInternetIP()
        Dim Echo As Net.Sockets.TcpListener = IpEcho.Start(0)
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & CType(Echo.LocalEndpoint, Net.IPEndPoint).Port)
        Dim Receiver As New NetworkStringConnection()
        AddHandler Receiver.StringArrived, AddressOf Receive
        Assert.Equal("Hallo", Arrival(AddressOf Receiver.Start, Function() New NetworkStringConnection1().SendString("Hallo", "localhost", 5615))?(0))
    End Sub

    <Fact>
    Public Sub SendWithoutListenerReturnsMessage()
        Assert.NotNull(New NetworkStringConnection().SendString("Hallo", "127.0.0.1"))
    End Sub
End Class
