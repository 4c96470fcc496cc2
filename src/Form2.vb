Imports System.Windows.Forms
Imports System.Windows.Forms.WebBrowser

Public Class Form2
    Dim voteUrl As String = "http://topofgames.com/index.php?do=votes&id=69616"
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
    End Sub

    ''' <summary>
    ''' The Navigated handler is attached only after navigation to the vote page has been requested,
    ''' through AddHandler rather than a Handles clause.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WebBrowser1.Navigate(voteUrl)
        AddHandler WebBrowser1.Navigated, AddressOf WebBrowser1_Navigated
    End Sub

    ''' <summary>
    ''' Returns early when the navigated host differs from the browser's current host, or when the
    ''' page is the vote page itself. The bare index page shows a message box. Any other page closes
    ''' this form and shows Form1.
    ''' </summary>
    Private Sub WebBrowser1_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs)

        If Not e.Url.Host = WebBrowser1.Url.Host Then
            Exit Sub
        End If

        Dim Url As String = e.Url.ToString()
        If Url = voteUrl Then
            Exit Sub
        End If

        If Url = "http://topofgames.com/index.php" Then
            MessageBox.Show("JETZT BROWSER SCHLIESSEN UND PATCHER ANZEIGEN")
        Else
            Me.Close()
            Form1.Show()
        End If
    End Sub
End Class
