''' <summary>
''' Loading shows Form2 modally, so this form appears only after Form2 closes.
''' </summary>
Public Class Form1
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form2.ShowDialog()
    End Sub
End Class
