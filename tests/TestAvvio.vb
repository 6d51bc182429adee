Imports OrdineTemporale3

Public Class TestAvvio
    <Fact>
    Public Sub IlProgrammaSiApreSulMenu()
        ' Aperte is filled inside the step, which runs on the program's message loop, and is
        ' checked only after AvviaProgramma returns, when every window has closed.
        Dim Aperte As String() = Nothing
        ' The single step samples the visible window names once the first window shows, so exactly
        ' one startup window is expected.
        AvviaProgramma(Sub() Aperte = NomiAperte())
        Assert.Equal({"FormMenu"}, Aperte)
    End Sub

    <Theory>
    <InlineData("Button1", "formOrdina3")>
    <InlineData("Button2", "formOrdina4")>
    <InlineData("Button3", "formOrdina5")>
    Public Sub IPulsantiApronoGliEserciziEChiudonoIlMenu(ByVal Pulsante As String, ByVal Esercizio As String)
        Dim Aperte As String() = Nothing
        ' The second step runs on a later timer tick, after the exercise shows, so the one
        ' expected name also proves the menu is no longer visible.
        AvviaProgramma(Sub() CType(Aperta(Of FormMenu).Controls(Pulsante), Button).PerformClick(),
                       Sub() Aperte = NomiAperte())
        Assert.Equal({Esercizio}, Aperte)
    End Sub

    <Fact>
    Public Sub ConfigurazioniApreLaConfigurazione()
        Dim Aperte As String() = Nothing
        AvviaProgramma(Sub() Aperta(Of FormMenu).mnuOpzioni.PerformClick(),
                       Sub() Aperte = NomiAperte())
        Assert.Equal({"FormConfigura"}, Aperte)
    End Sub

    <Fact>
    Public Sub AboutMostraNomeEVersione()
        Dim Testi As New List(Of String)
        AvviaProgramma(Sub() Aperta(Of FormMenu).mnuInformazioni.PerformClick(),
                       Sub()
                           ' The information box is found as the only modal form; closing it lets
                           ' the menu click return so the run can end.
                           Dim Informazioni As Form = Application.OpenForms.Cast(Of Form).Single(Function(Modulo) Modulo.Modal)
                           RaccogliTesti(Informazioni, Testi)
                           Informazioni.Close()
                       End Sub)
        Assert.Contains("Ordine temporale - 3°", Testi)
        Assert.Contains("versione 2.0", Testi)
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first and adds only the descendants' texts, not the container's
    ''' own, so Contains matches labels at any nesting.
    ''' </summary>
    Private Shared Sub RaccogliTesti(ByVal Contenitore As Control, ByVal Testi As List(Of String))
        For Each Controllo As Control In Contenitore.Controls
            Testi.Add(Controllo.Text)
            RaccogliTesti(Controllo, Testi)
        Next
    End Sub

    <Fact>
    Public Sub EsciChiudeIlProgramma()
        AvviaProgramma(Sub() Aperta(Of FormMenu).Button5.PerformClick())
        ' After Button5, the test expects no window left once AvviaProgramma has returned.
        Assert.Empty(Application.OpenForms)
    End Sub
End Class
