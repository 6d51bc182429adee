''' <summary>
''' Menu window that paints its background with a horizontal colour fade from LibIvana and routes
''' the user elsewhere. The three numbered buttons and the options menu each open another form
''' through its My.Forms default instance, then close this menu. The information menu shows a
''' LibIvana dialog, and Button5 ends the application.
''' </summary>
Class FormMenu

    ' **********************************************************************************
    ' redefinition
    ' **********************************************************************************
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        'do paint
        LibIvana.clsColoriForm.SfumaFormOrizzontale(LibIvana.clsColoriForm.QualiColori.giogiovio, Me, e.Graphics)
    End Sub

    Private Sub mnuInformazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInformazioni.Click
        ' Uses the same giogiovio colour set as the painted background, so the dialog matches this
        ' form.
        LibIvana.clsInformazioni.InformazioniMie("Ordine temporale - 3°", "versione 2.0", LibIvana.clsInformazioni.QualiColori.giogiovio, True)
    End Sub

    Private Sub FormMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ImpostaForm(Me)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Application.Exit()
        ' Close runs after Application.Exit, and any exception it raises is discarded by the empty
        ' Catch.
        Try
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub mnuOpzioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpzioni.Click
        My.Forms.FormConfigura.Show()
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The next form is shown before the menu closes, so a window is open when this one goes.
        My.Forms.formOrdina3.Show()
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        My.Forms.formOrdina5.Show()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        My.Forms.formOrdina4.Show()
        Me.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
