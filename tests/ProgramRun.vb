<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'Startet P4tcher wie ein Benutzer über seinen Einstiegspunkt, mit dem Browser-Stand-in aus stubs/mono-webkit
Module ProgramRun
    'Führt die Schritte der Reihe nach aus einem Timer aus, jeden so oft, bis er True liefert;
    'gibt zurück, wie viele erledigt waren, als der Einstiegspunkt zurückkehrte
    Function Run(ByVal ParamArray Steps As Func(Of Boolean)()) As Integer
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
        Dim Done As Integer = 0
        Dim Program As New Threading.Thread(
            Sub()
                Dim Until As Date = Now.AddSeconds(30)
                Dim Timer As New Timer With {.Interval = 50}
                AddHandler Timer.Tick,
                    Sub()
                        If Now > Until Then 'festgefahren: alle Fenster schließen, damit der Test endet
                            For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                Open.Close()
                            Next
                        ElseIf Done < Steps.Length Then
                            If Steps(Done)() Then Done += 1
                        End If
                    End Sub
                Timer.Start()
                GetType(P4tcher.Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
                Timer.Stop()
            End Sub)
        Program.SetApartmentState(Threading.ApartmentState.STA)
        Program.Start()
        Program.Join()
        Return Done
    End Function

    Function Shown(ByVal Name As String) As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = Name AndAlso f.Visible)
    End Function

    'Schließt das Fenster, sobald es zu sehen ist, wie ein Benutzer
    Function CloseShown(ByVal Name As String) As Boolean
        Dim Window As Form = Shown(Name)
        If Window IsNot Nothing Then Window.Close()
        Return Window IsNot Nothing
    End Function

    'Ein Klick auf der Seite: die Navigation des Browsers der Abstimmungsseite, nach dem Tick,
    'denn während eines Ticks (auch in einer Meldung, die er zeigt) tickt der Timer unter Mono nicht
    Function Navigate(ByVal Url As String) As Boolean
        Dim Window As Form = Shown("Form2")
        If Window IsNot Nothing Then Window.BeginInvoke(Sub() DirectCast(Window.Controls("WebBrowser1"), WebBrowser).Navigate(Url))
        Return Window IsNot Nothing
    End Function
End Module
