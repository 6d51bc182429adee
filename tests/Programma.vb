''' <summary>
''' Runs the program as its Main does, in the test's own process.
''' </summary>
Friend Module Programma
    ''' <summary>
    ''' Starts the program and runs each step on a later tick of its own message loop, once a
    ''' window shows; the next step waits on a timer of its own, so it runs inside a modal window
    ''' that a step opens. After the last step every window closes, and this returns when the
    ''' program ends.
    ''' </summary>
    Friend Sub AvviaProgramma(ParamArray Passi As Action())
        Dim Orologi As New List(Of Timer)
        PreparaPasso(Passi, 0, Orologi)
        Try
            Call New Global.OrdineTemporale3.My.MyApplication().Run(New String() {})
        Finally
            Orologi.ForEach(Sub(Orologio) Orologio.Dispose())
        End Try
    End Sub

    Private Sub PreparaPasso(ByVal Passi As Action(), ByVal Indice As Integer, ByVal Orologi As List(Of Timer))
        Dim Orologio As New Timer With {.Interval = 150}
        Orologi.Add(Orologio)
        AddHandler Orologio.Tick, Sub()
                                      If Not Application.OpenForms.Cast(Of Form).Any(Function(Modulo) Modulo.Visible) Then Exit Sub
                                      Orologio.Stop()
                                      If Indice = Passi.Length Then
                                          For Each Modulo As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              Modulo.Close()
                                          Next
                                      Else
                                          PreparaPasso(Passi, Indice + 1, Orologi)
                                          Passi(Indice)()
                                      End If
                                  End Sub
        Orologio.Start()
    End Sub

    ''' <summary>
    ''' The open window of this type.
    ''' </summary>
    Friend Function Aperta(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    Friend Function NomiAperte() As String()
        Return Application.OpenForms.Cast(Of Form).Where(Function(Modulo) Modulo.Visible).Select(Function(Modulo) Modulo.Name).ToArray()
    End Function
End Module
