Imports P4tcher

Public Class NetworkTests
    ''' <summary>
    ''' Set by Receive when a StringArrived event fires and Nothing until then, which Arrival uses
    ''' as its stop condition.
    ''' </summary>
    Private Arrived As String()

    Private Sub Receive(ByVal ArrivedString As String, ByVal SenderIPAddress As String)
        Arrived = {ArrivedString, SenderIPAddress}
    End Sub

    'Startet den Empfänger auf einem Thread mit Nachrichtenschlange (ohne sie lässt Mono den Timer nicht laufen),
    'sendet, sobald Start zurückkehrt (dann lauscht er), und pumpt Nachrichten,
    'bis der Empfänger einen Text meldet oder fünf Sekunden vergangen sind
    Private Function Arrival(ByVal Start As Action, ByVal Send As Func(Of String)) As String()
        Application.DoEvents()
        Start()
        ' SendString returns Nothing on success and a message otherwise, so a failed send fails
        ' the test here.
        Assert.Null(Send())
        Dim Until As Date = Now.AddSeconds(5)
        While Arrived Is Nothing AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        ' Nothing after five seconds without an arrival, so the calling assertion fails instead of
        ' hanging.
        Return Arrived
    End Function

    <Fact>
    Public Sub StringArrivesWithoutPrefix()
        Dim Receiver As New NetworkStringConnection1()
        AddHandler Receiver.StringArrived, AddressOf Receive
        ' A text containing a vertical bar arrives unchanged, together with the loopback sender
        ' address.
        Assert.Equal({"Hallo|Welt", "127.0.0.1"}, Arrival(AddressOf Receiver.Start, Function() New NetworkStringConnection().SendString("Hallo|Welt", "127.0.0.1", 51252)))
    End Sub

    <Fact>
    Public Sub SendToHostNameAsksForInternetIP()
        ' Port 0 picks a free port, and setting http_proxy routes the sender's request for its
        ' internet IP to this listener.
        Dim Echo As Net.Sockets.TcpListener = IpEcho.Start(0)
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & CType(Echo.LocalEndpoint, Net.IPEndPoint).Port)
        Dim Receiver As New NetworkStringConnection()
        AddHandler Receiver.StringArrived, AddressOf Receive
        Assert.Equal("Hallo", Arrival(AddressOf Receiver.Start, Function() New NetworkStringConnection1().SendString("Hallo", "localhost", 5615))?(0))
    End Sub

    <Fact>
    Public Sub SendWithoutListenerReturnsMessage()
        ' Nothing listens on the port used, so SendString reports the failure as a non-null
        ' message rather than throwing.
        Assert.NotNull(New NetworkStringConnection().SendString("Hallo", "127.0.0.1"))
    End Sub

    <Fact>
    Public Sub StartOnPortInUseThrows()
        ' Holding port 5616 on all addresses makes Start fail with a SocketException for both
        ' connection types.
        Dim Taken As New Net.Sockets.TcpListener(Net.IPAddress.Any, 5616)
        Taken.Start()
        Try
            Assert.Throws(Of Net.Sockets.SocketException)(AddressOf New NetworkStringConnection(5616).Start)
            Assert.Throws(Of Net.Sockets.SocketException)(AddressOf New NetworkStringConnection1(5616).Start)
        Finally
            ' Frees the port so later tests can bind 5616 again.
            Taken.Stop()
        End Try
    End Sub

    'Nach Close zeigt der Timer keine Fehlermeldungen mehr; geprüft auf einem eigenen Thread,
    'denn zeigt er sie doch, kehrt dieser nicht zurück
    <Fact>
    Public Sub NoErrorBoxesAfterClose()
        Dim Boxes As Integer = 0
        Dim Check As New Threading.Thread(
            Sub()
                Application.DoEvents()
                ' Typed as Object, so Start and Close are bound late and work for both classes.
                For Each Receiver As Object In {New NetworkStringConnection(5616), New NetworkStringConnection1(5616)}
                    Receiver.Start()
                    Receiver.Close()
                Next
                Dim Watch As New Timer With {.Interval = 10}
                AddHandler Watch.Tick,
                    Sub()
                        ' Counts every message box that appears after Close, and closes it so the
                        ' thread can go on.
                        For Each Box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                            Box.Close()
                            Boxes += 1
                        Next
                    End Sub
                Watch.Start()
                Dim Until As Date = Now.AddMilliseconds(500)
                While Now < Until
                    Application.DoEvents()
                    Threading.Thread.Sleep(10)
                End While
            End Sub) With {.IsBackground = True}
        Check.Start()
        ' The five-second limit keeps a blocked thread from hanging the test, and Boxes is read
        ' afterwards.
        Check.Join(5000)
        Assert.Equal(0, Boxes)
    End Sub
End Class
