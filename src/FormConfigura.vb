' Lets the user edit reinforcement (sounds and images) and scanning options through two embedded
' controls. When the form is shown, the current My.Settings values are copied into the controls.
' When the exit menu item is clicked, the control values are copied back into My.Settings, the
' menu form is shown and this form closes. Loading and saving mirror each other field by field, so
' a setting added to one side needs adding to the other.
Imports LibIvana

Class FormConfigura
    Private Sub EsciToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsciToolStripMenuItem.Click
        My.Settings.SuoniRinforzo = CtrlImpostaRinforzo1.SuoniAttivi
        My.Settings.SuoniRinforzoSi = CtrlImpostaRinforzo1.NomeSuonoSi
        My.Settings.SuoniRinforzoNo = CtrlImpostaRinforzo1.NomeSuonoNo
        My.Settings.ImmagineRinforzoSi = CtrlImpostaRinforzo1.NomeImmagineSi
        My.Settings.ImmagineRinforzoNo = CtrlImpostaRinforzo1.NomeImmagineNo
        ' Values are read from the controls before Me.Close, while the form and its controls still
        ' exist.
        RecuperaImpostazioniScansione()
        FormMenu.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shown fires after the form is first displayed, so the controls are filled from settings at
    ''' that point.
    ''' </summary>
    Private Sub FormConfigura_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ImpostaControlliSuoni()
        ImpostaControlliScansione()
    End Sub

#Region "Sezione Suoni"
    Private Sub ImpostaControlliSuoni()
        CtrlImpostaRinforzo1.SuoniAttivi = My.Settings.SuoniRinforzo
        CtrlImpostaRinforzo1.NomeSuonoSi = My.Settings.SuoniRinforzoSi
        CtrlImpostaRinforzo1.NomeSuonoNo = My.Settings.SuoniRinforzoNo
        CtrlImpostaRinforzo1.NomeImmagineSi = My.Settings.ImmagineRinforzoSi
        CtrlImpostaRinforzo1.NomeImmagineNo = My.Settings.ImmagineRinforzoNo
    End Sub
#End Region

#Region "Sezione Scansione"
    Private Sub ImpostaControlliScansione()

        ' Only these four input types are copied; any other stored value matches no case and
        ' leaves the control's TipoInput unchanged.
        Select Case My.Settings.TipoInput
            Case ctrlImpostaScansione.EnumTipoInput.amNormale
                CtrlImpostaScansione1.TipoInput = ctrlImpostaScansione.EnumTipoInput.amNormale
            Case ctrlImpostaScansione.EnumTipoInput.amDoppia
                CtrlImpostaScansione1.TipoInput = ctrlImpostaScansione.EnumTipoInput.amDoppia
            Case ctrlImpostaScansione.EnumTipoInput.amInvertita
                CtrlImpostaScansione1.TipoInput = ctrlImpostaScansione.EnumTipoInput.amInvertita
            Case ctrlImpostaScansione.EnumTipoInput.amInvertitaDoppia
                CtrlImpostaScansione1.TipoInput = ctrlImpostaScansione.EnumTipoInput.amInvertitaDoppia
        End Select
        CtrlImpostaScansione1.IntervalloScansione = My.Settings.IntervalloScansione
        CtrlImpostaScansione1.UtilizzaCursorePersonalizzato = My.Settings.UtilizzaCursorePersonalizzato
        ' Always set to True and never read from or saved to settings, so the click option is
        ' always visible here.
        CtrlImpostaScansione1.VisualizzaControlloPerClic = True
        CtrlImpostaScansione1.UtilizzaClic = My.Settings.UtilizzaClic
    End Sub
    Private Sub RecuperaImpostazioniScansione()
        ' Same mapping in reverse: an unmatched TipoInput leaves My.Settings.TipoInput at its
        ' previous value.
        Select Case CtrlImpostaScansione1.TipoInput
            Case ctrlImpostaScansione.EnumTipoInput.amNormale
                My.Settings.TipoInput = ctrlImpostaScansione.EnumTipoInput.amNormale
            Case ctrlImpostaScansione.EnumTipoInput.amDoppia
                My.Settings.TipoInput = ctrlImpostaScansione.EnumTipoInput.amDoppia
            Case ctrlImpostaScansione.EnumTipoInput.amInvertita
                My.Settings.TipoInput = ctrlImpostaScansione.EnumTipoInput.amInvertita
            Case ctrlImpostaScansione.EnumTipoInput.amInvertitaDoppia
                My.Settings.TipoInput = ctrlImpostaScansione.EnumTipoInput.amInvertitaDoppia
        End Select
        My.Settings.IntervalloScansione = CtrlImpostaScansione1.IntervalloScansione
        My.Settings.UtilizzaCursorePersonalizzato = CtrlImpostaScansione1.UtilizzaCursorePersonalizzato
        My.Settings.UtilizzaClic = CtrlImpostaScansione1.UtilizzaClic
    End Sub
#End Region

End Class
