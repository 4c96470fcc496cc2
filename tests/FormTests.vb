''' <summary>
''' Each test starts the program through Run and passes steps that Run retries on a timer until each
''' returns True. Asserting the count of finished steps shows that the program reached its last step
''' before its entry point returned.
''' </summary>
Public Class FormTests
    <Fact>
    Public Sub StartShowsVotePageThenPatcher()
        Dim Done As Integer = Run(
            Function() CloseShown("Form2"),
            Function() Shown("Form1")?.BackgroundImage IsNot Nothing AndAlso CloseShown("Form1"))
        Assert.Equal(2, Done)
    End Sub

    <Fact>
    Public Sub VoteLeadsToPatcher()
        Dim Done As Integer = Run(
            Function() Navigate("http://topofgames.com/index.php?do=votes&id=69616"),
            Function() Shown("Form2") IsNot Nothing AndAlso Navigate("http://topofgames.com/index.php?do=votes&id=69616&voted=1"),
            Function() Shown("Form2") Is Nothing AndAlso CloseShown("Form1"))
        Assert.Equal(3, Done)
    End Sub

    <Fact>
    Public Sub IndexPageTellsToClose()
        Dim Message As String = Nothing
        Dim Done As Integer = Run(
            Function() Navigate("http://topofgames.com/index.php"),
            Function()
                Dim Box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                If Box Is Nothing Then Return False
                Message = Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box)
                Box.Close()
                Return True
            End Function,
            Function() CloseShown("Form2"),
            Function() CloseShown("Form1"))
        Assert.Equal("JETZT BROWSER SCHLIESSEN UND PATCHER ANZEIGEN", Message)
        Assert.Equal(4, Done)
    End Sub
End Class
