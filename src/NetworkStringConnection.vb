Imports System.Net.Sockets
Imports System.Net

Public Class NetworkStringConnection
    Dim Listener As TcpListener
    Dim Client As TcpClient
    Dim ListenError As Exception

    ''' <summary>
    ''' Polls the listener; each tick accepts at most one pending client.
    ''' </summary>
    Dim WithEvents Timer As New Timer
    ''' <summary>
    ''' Carries the text after the first "|" of the received data, and the remote endpoint's
    ''' address. The sender address written into the message is dropped.
    ''' </summary>
    Public Event StringArrived(ByVal ArrivedString As String, ByVal SenderIPAddress As String)

    Private Function GetInternetIP()
        Return New Net.WebClient().DownloadString("http://ip.sample-host.example")
    End Function

    ''' <summary>
    ''' Resolves the local host name and returns the first address in the list as text.
    ''' </summary>
    Private Function GetNetworkIP()
        Dim MyIPHost As IPHostEntry = Dns.GetHostByName(Dns.GetHostName())
        Dim MyIPAddresses As IPAddress() = MyIPHost.AddressList
        Return MyIPAddresses(0).ToString
    End Function

    'constructor
    Public Sub New(Optional ByVal Port As Integer = 5615)
        ' The default port is 5615. The listener is bound to the port here but is not started
        ' until Start is called.
        Listener = New TcpListener(Port)
    End Sub
    Private Sub Listening()
        Try
            Listener.Start()
            ListenError = Nothing
        Catch ex As Exception
            ListenError = ex
        End Try
    End Sub
    Public Sub Start()
        ' Listening runs on its own thread and is joined at once, so the caller blocks until
        ' Listener.Start has finished. An exception stored by that thread is rethrown here, and
        ' polling starts only if no exception occurred.
        Dim NewThread As New System.Threading.Thread(AddressOf Listening)
        NewThread.Start()
        NewThread.Join()
        If ListenError IsNot Nothing Then Throw ListenError
        Timer.Interval = 1
        Timer.Start()
    End Sub
    Public Sub Close()
        Timer.Stop()
        Listener.Stop()
    End Sub

    Public Function SendString(ByVal Message As String, ByVal IPAddress As String, Optional ByVal Port As Integer = 55) As String
        Dim OwnIPAddress As String = Nothing
        If IPAddress.StartsWith("192.168.") Or IPAddress = "127.0.0.1" Then
            OwnIPAddress = GetNetworkIP()
        Else
            OwnIPAddress = GetInternetIP()
        End If

        Try
            Client = New TcpClient(IPAddress, Port)
            Dim Writer As New System.IO.StreamWriter(Client.GetStream)
            Writer.Write(OwnIPAddress & "|" & Message)
            Writer.Flush()
            Client.Close()
            Return Nothing
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer.Tick
        Try
            ' Accepting only when a connection is pending keeps AcceptTcpClient from blocking the
            ' timer thread.
            If Listener.Pending Then
                Client = Listener.AcceptTcpClient() 'Wartet auf einen Client
                Dim Input As String = Nothing
                Dim Reader As New System.IO.StreamReader(Client.GetStream) 'Der StreamReader erlaubt zeichenweise Lesen - im Gegensatz zum StreamWriter, der Strings schreibt
                Try
                    'Einlesen des Textes
                    While Not Reader.EndOfStream 'Solange noch Text vorhanden...
                        Input = Input & Convert.ToChar(Reader.Read).ToString
                    End While

                    Dim SplitPos As Integer = InStr(Input, "|")
                    Dim SenderIPAddress As String = DirectCast(Client.Client.RemoteEndPoint, IPEndPoint).Address.ToString()
                    Dim ArrivedString As String = Mid(Input, SplitPos + 1)
                    RaiseEvent StringArrived(ArrivedString, SenderIPAddress)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                Reader.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
