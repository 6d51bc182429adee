' Runs an ordering exercise: four pictures from a randomly chosen numbered case are shuffled
' across four movable boxes and must be placed into four fixed boxes in ascending file-number
' order, after which the case's Flash movie plays. GeneraEsercizio sets up each round, and
' matching relies on string Tags: each movable box carries the rank of its picture, and each fixed
' box carries its own index until it is filled and marked "fatta". Drag and drop, clicking, and a
' selection frame moved by keys or by a timer all end in the same Tag comparison, followed by
' Esatto or Errato. QuanteImmaginiInserite counts correct placements and, outside drag mode, names
' the next fixed box to fill.
Imports gCursorLib
Imports LibIvana

Friend Class formOrdina4

    ''' <summary>
    ''' Highest index of the two box arrays, so each array holds four boxes (0 to 3); the loops,
    ''' wrap-arounds and the completion test in Esatto all use it as their bound.
    ''' </summary>
    Dim UltimoNumeroMatrice As Integer = 3
    Dim ImmaginiFerme(UltimoNumeroMatrice) As PictureBox
    Dim ImmaginiDaSpostare(UltimoNumeroMatrice) As PictureBox
    ''' <summary>
    ''' Set in MouseDown to the box being dragged, so that DragDrop can compare its Tag with the
    ''' target's and hide it on success.
    ''' </summary>
    Dim ImmagineInMovimento As PictureBox
    Dim CasoFilmato As Integer = 0
    ''' <summary>
    ''' The last four case numbers shown, newest first. They start at 0, which Random.Next(1, ...)
    ''' never returns, so the first rounds are not restricted by them.
    ''' </summary>
    Dim CasoFilmatoUltimo As Integer = 0
    Dim CasoFilmatoPenultimo As Integer = 0
    Dim CasoFilmatoTerzultimo As Integer = 0
    Dim CasoFilmatoQuartultimo As Integer = 0
    Dim QuantiSwf As Integer = 0
    Dim QuanteImmaginiInserite As Integer = 0
    Dim MioRandom As Random = New Random
    ''' <summary>
    ''' Starts at the last index so that the first SelezionaCasellaDestra wraps it round to box 0.
    ''' </summary>
    Dim CasellaSelezionata As Integer = UltimoNumeroMatrice

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        clsColoriForm.SfumaFormOrizzontale(clsColoriForm.QualiColori.BianConPerversa, Me, e.Graphics)
    End Sub

    Private Sub mnuEsci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEsci.Click
        InterrompiSuono()
        FormMenu.Show()
        Me.Close()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ImpostaForm(Me)
        ImpostaImmaginiRinforzo()
        Randomize()
        ImpostaMatrici()
        CalcolaNumeroFilmati()
        FormInEsecuzione = Me
    End Sub

    Private Sub CalcolaNumeroFilmati()
        QuantiSwf = 0
        Dim Directory As New IO.DirectoryInfo(CartellaSwf)
        ' Only .swf files directly in the folder are counted; the count becomes the upper bound of
        ' the case numbers drawn in GeneraEsercizio.
        For Each Filmato As IO.FileInfo In Directory.GetFiles("*.swf", IO.SearchOption.TopDirectoryOnly)
            QuantiSwf = QuantiSwf + 1
        Next Filmato
    End Sub

    Private Sub ImpostaMatrici()

        ImmaginiFerme(0) = Me.PictureBoxFerma0
        ImmaginiFerme(1) = Me.PictureBoxFerma1
        ImmaginiFerme(2) = Me.PictureBoxFerma2
        ImmaginiFerme(3) = Me.PictureBoxFerma3
        ImmaginiDaSpostare(0) = Me.PictureBoxMobile0
        ImmaginiDaSpostare(1) = Me.PictureBoxMobile1
        ImmaginiDaSpostare(2) = Me.PictureBoxMobile2
        ImmaginiDaSpostare(3) = Me.PictureBoxMobile3

        ' Fixed boxes receive drops, and movable boxes start drags and take clicks; each handler
        ' itself checks UtilizzaClic and ignores events from the input mode that is not active.
        For QualeImmagine = 0 To UltimoNumeroMatrice
            ImmaginiFerme(QualeImmagine).AllowDrop = True
            ImmaginiDaSpostare(QualeImmagine).AllowDrop = True
            AddHandler ImmaginiDaSpostare(QualeImmagine).GiveFeedback, AddressOf ImmaginiDaSpostare_GiveFeedback
            AddHandler ImmaginiFerme(QualeImmagine).DragDrop, AddressOf ImmaginiFerme_DragDrop
            AddHandler ImmaginiDaSpostare(QualeImmagine).Click, AddressOf ImmaginiDaSpostare_Click
            AddHandler ImmaginiDaSpostare(QualeImmagine).MouseDown, AddressOf ImmaginiDaSpostare_MouseDown
            AddHandler ImmaginiFerme(QualeImmagine).DragOver, AddressOf ImmaginiFerme_DragOver
        Next

    End Sub

    Private Sub ImpostaImmaginiRinforzo()
        CtrlEsattiErratiOrizzontale1.ColoreEtichette = Color.White
        CtrlEsattiErratiOrizzontale1.Azzera()
        CtrlEsattiErratiOrizzontale1.ImpostaImmagini(My.Settings.ImmagineRinforzoSi, My.Settings.ImmagineRinforzoNo)
    End Sub

    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        GeneraEsercizio()
        If My.Settings.TipoInput = 2 Then
            ' The setting is in quarter seconds: a value of 4 gives 1000 ms between scanning
            ' steps.
            TimerScansione.Interval = My.Settings.IntervalloScansione * 250
            TimerScansione.Start()
        End If
    End Sub

    Private Sub GeneraEsercizio()

        PanelSwf.Visible = False
        QuanteImmaginiInserite = 0
        PulsanteAvanti.Enabled = False

        ' Caso filmato da visualizzare

        Dim CasoSwf As String

        ' Returns 1 to QuantiSwf inclusive. Format then pads it to two digits, so 7 becomes "07",
        ' which names both the picture folder and the movie file.
        CasoFilmato = MioRandom.Next(1, QuantiSwf + 1)

        CasoSwf = Format(CasoFilmato, "00")

        ' A case is redrawn until its folder holds a 4.png and it differs from the last four
        ' cases, so at least five cases must meet that condition for the loop to end.
        Do While IO.File.Exists(CartellaImmagini & CasoSwf & IO.Path.DirectorySeparatorChar & "4.png") = False Or
    CasoFilmato = CasoFilmatoUltimo Or
    CasoFilmato = CasoFilmatoPenultimo Or
    CasoFilmato = CasoFilmatoTerzultimo Or
    CasoFilmato = CasoFilmatoQuartultimo

            CasoFilmato = MioRandom.Next(1, QuantiSwf + 1)
            CasoSwf = Format(CasoFilmato, "00")
        Loop

        ' Shifts the history by one place so that the oldest case drops out.
        CasoFilmatoQuartultimo = CasoFilmatoTerzultimo
        CasoFilmatoTerzultimo = CasoFilmatoPenultimo
        CasoFilmatoPenultimo = CasoFilmatoUltimo
        CasoFilmatoUltimo = CasoFilmato

        'nasconde le immagini nelle scatole

        For QualeImmagine = 0 To UltimoNumeroMatrice
            ImmaginiFerme(QualeImmagine).Image = Nothing
            ' An empty Tag marks a movable box as still unassigned for the random placement below,
            ' so it has to be cleared before that loop runs.
            ImmaginiDaSpostare(QualeImmagine).Tag = ""
            ImmaginiDaSpostare(QualeImmagine).Visible = True
            ' Restores each fixed box's index as its Tag, replacing the "fatta" left over from the
            ' previous round.
            ImmaginiFerme(QualeImmagine).Tag = QualeImmagine.ToString.Trim
        Next

        'Imposta le immagini di ogni cofanetto

        'genero l'ordine casuale tra i cofanetti.

        Dim ImmaginiDisponibili(5) As Integer
        ' Index 0 is never written and stays 0, and indices 1 to 4 receive the chosen picture
        ' numbers.
        Dim ImmaginiDisponibiliFilmato(0 To 4) As Integer

        For QualeImmagine = 1 To 5

            ImmaginiDisponibili(QualeImmagine) = QualeImmagine

            ' A picture number whose file is missing from the case folder is set to 0, which marks
            ' it as unavailable.
            If IO.File.Exists(CartellaImmagini & CasoSwf & IO.Path.DirectorySeparatorChar & QualeImmagine.ToString.Trim & ".png") = False Then
                ImmaginiDisponibili(QualeImmagine) = 0
            End If
        Next

        Dim QualeCopia As Integer

        ' Draws four different picture numbers out of 1 to 5; each one taken is set to 0 so that
        ' it cannot be drawn again. This needs at least four of the five files to exist.
        For QualeImmagine = 1 To 4
            QualeCopia = MioRandom.Next(1, 6)
            Do While ImmaginiDisponibili(QualeCopia) = 0
                QualeCopia = MioRandom.Next(1, 6)
            Loop
            ImmaginiDisponibiliFilmato(QualeImmagine) = ImmaginiDisponibili(QualeCopia)
            ImmaginiDisponibili(QualeCopia) = 0
        Next

        ' Sorting keeps the unused 0 at index 0 and puts the chosen numbers in ascending order.
        ' For example, picks 5, 2, 4, 1 give [0,1,2,4,5], so rank 0 shows 1.png and rank 3 shows
        ' 5.png.
        Array.Sort(ImmaginiDisponibiliFilmato)

        Dim PosizioneCasuale As Integer
        For QualeImmagine = 0 To UltimoNumeroMatrice
            'trova una posizione casuale disponibile
            PosizioneCasuale = MioRandom.Next(UltimoNumeroMatrice + 1)
            Do While Not ImmaginiDaSpostare(PosizioneCasuale).Tag = ""
                PosizioneCasuale = MioRandom.Next(UltimoNumeroMatrice + 1)
            Loop
            ImmaginiDaSpostare(PosizioneCasuale).Image = Image.FromFile(CartellaImmagini & CasoSwf & IO.Path.DirectorySeparatorChar & ImmaginiDisponibiliFilmato(QualeImmagine + 1).ToString.Trim & ".png")
            ImmaginiDaSpostare(PosizioneCasuale).Tag = QualeImmagine.ToString.Trim
        Next

        CasellaSelezionata = UltimoNumeroMatrice

        ' Keyboard modes 1 and 3 show the selection frame at once, while mode 2 moves it with the
        ' scanning timer.
        If My.Settings.TipoInput = 1 Or My.Settings.TipoInput = 3 Then SelezionaCasellaDestra()

    End Sub

    Private Sub CtrlHookTastiera1_TastoDown(ByVal QualeTasto As String) Handles CtrlHookTastiera1.TastoDown
        If My.Settings.TipoInput <> 2 Then Exit Sub
        ' In scanning mode, holding space freezes the frame on the current box; releasing it
        ' confirms that box and restarts the timer in TastoUp.
        If QualeTasto.ToLower = "space" Then TimerScansione.Stop()
    End Sub

    Private Sub ButtonVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub ImmaginiFerme_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        If My.Settings.UtilizzaClic Then Exit Sub

        ' A box that has already been filled ignores any further drops.
        If sender.tag = "fatta" Then Exit Sub

        ' In drag mode the pictures can be placed in any order: a drop succeeds when the dragged
        ' box's rank equals the target box's index.
        If ImmagineInMovimento.Tag = sender.tag Then
            sender.image = ImmagineInMovimento.Image
            sender.BackColor = ImmagineInMovimento.BackColor
            ImmagineInMovimento.Visible = False
            sender.tag = "fatta"
            Esatto()
        Else
            Errato()
        End If

    End Sub

    Private Sub ImmaginiDaSpostare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not My.Settings.UtilizzaClic Then Exit Sub

        ' In click mode the order is enforced: the clicked picture must have the rank of the next
        ' fixed box to fill, whose index equals the number already placed.
        If sender.Tag = ImmaginiFerme(QuanteImmaginiInserite).Tag Then
            ImmaginiFerme(QuanteImmaginiInserite).Image = sender.Image
            ImmaginiFerme(QuanteImmaginiInserite).BackColor = sender.BackColor
            sender.Visible = False
            ImmaginiFerme(QuanteImmaginiInserite).Tag = "fatta"
            Esatto()
        Else
            Errato()
        End If

    End Sub

    Private Sub ImmaginiDaSpostare_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)

        If My.Settings.UtilizzaClic Then Exit Sub

        e.UseDefaultCursors = False

        ' Shows the picture cursor with the copy effect while over a fixed box, because DragOver
        ' allows Copy there, and with no effect elsewhere.
        If (e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy Then
            GCursorPicBox.gEffect = gCursor.eEffect.Copy
        Else
            GCursorPicBox.gEffect = gCursor.eEffect.None
        End If
        Cursor.Current = GCursorPicBox.gCursor

    End Sub

    Private Sub ImmaginiDaSpostare_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If My.Settings.UtilizzaClic Then Exit Sub

        ' Builds the drag cursor from a copy of the box's picture at the box's size, framed in the
        ' box's back colour.
        GCursorPicBox = New gCursor(sender.Image.Clone, sender.width, sender.height, gCursor.eType.CursorImageName, 80)
        With GCursorPicBox
            .gHotSpot = ContentAlignment.MiddleCenter
            .gBlackBitBack = True
            .gBoxShadow = True
            .gShowImageBox = True
            .gImageBorderColor = Color.Black
            .gImageBoxColor = sender.backcolor
            .gIBTransp = 0
            .MakeCursor(True)
        End With

        Dim dataObj As New DataObject()
        dataObj.SetImage(sender.Image.Clone)
        ImmagineInMovimento = sender
        ' DoDragDrop blocks until the drop or cancel, so DragDrop has already run with
        ' ImmagineInMovimento set when the next lines execute.
        sender.DoDragDrop(dataObj, DragDropEffects.Copy)
        ' The drag has ended: release its cursor and the copy of the picture that it carried.
        GCursorPicBox.Dispose()
        dataObj.GetImage().Dispose()

    End Sub

    Private Sub ImmaginiFerme_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If My.Settings.UtilizzaClic Then Exit Sub
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub Esatto()
        QuanteImmaginiInserite = QuanteImmaginiInserite + 1
        ' The fourth correct placement pushes the count past 3 and completes the round: Avanti is
        ' enabled and the case's movie, for example "07.swf", is played from its first frame.
        If QuanteImmaginiInserite > UltimoNumeroMatrice Then
            CtrlEsattiErratiOrizzontale1.Esatto()
            SuonoSi()
            PulsanteAvanti.Enabled = True
            PanelSwf.Visible = True
            AxShockwaveFlash1.Movie = CartellaSwf & Format(CasoFilmato, "00") & ".swf"
            AxShockwaveFlash1.GotoFrame(0)
            AxShockwaveFlash1.Play()
        Else
            CtrlEsattiErratiOrizzontale1.NessunaFaccia()
            SuonoIns()
            ' In the keyboard modes the frame then moves on to the next picture that is still
            ' visible.
            If My.Settings.TipoInput > 0 Then SelezionaCasellaDestra()
        End If
    End Sub

    Private Sub Errato()
        CtrlEsattiErratiOrizzontale1.Errato()
        SuonoNo()
    End Sub

    Private Sub PulsanteAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulsanteAvanti.Click
        GeneraEsercizio()
    End Sub

    Public Sub SelezionaCasellaDestra()
        ' Once the round is complete, Avanti is enabled and the frame stays where it is. Until
        ' then at least one movable box is still visible, so the skipping loop always finds one.
        If PulsanteAvanti.Enabled = True Then Exit Sub
        CasellaSelezionata = CasellaSelezionata + 1
        If CasellaSelezionata > UltimoNumeroMatrice Then CasellaSelezionata = 0
        Do While ImmaginiDaSpostare(CasellaSelezionata).Visible = False
            CasellaSelezionata = CasellaSelezionata + 1
            If CasellaSelezionata > UltimoNumeroMatrice Then CasellaSelezionata = 0
        Loop
        ' Centres the frame on the selected box: with a frame 120 wide and a box 100 wide, the
        ' frame's Left is the box's Left minus 10.
        PictureBoxScansione.Left = ImmaginiDaSpostare(CasellaSelezionata).Left - (PictureBoxScansione.Width - ImmaginiDaSpostare(CasellaSelezionata).Width) / 2
        PictureBoxScansione.Top = ImmaginiDaSpostare(CasellaSelezionata).Top - (PictureBoxScansione.Height - ImmaginiDaSpostare(CasellaSelezionata).Height) / 2
        ImmaginiDaSpostare(CasellaSelezionata).BringToFront()
        PictureBoxScansione.Visible = True
    End Sub

    ''' <summary>
    ''' Mirror of SelezionaCasellaDestra, stepping to the left and wrapping from 0 round to the last
    ''' index.
    ''' </summary>
    Public Sub SelezionaCasellaSinistra()
        If PulsanteAvanti.Enabled = True Then Exit Sub
        CasellaSelezionata = CasellaSelezionata - 1
        If CasellaSelezionata < 0 Then CasellaSelezionata = UltimoNumeroMatrice
        Do While ImmaginiDaSpostare(CasellaSelezionata).Visible = False
            CasellaSelezionata = CasellaSelezionata - 1
            If CasellaSelezionata < 0 Then CasellaSelezionata = UltimoNumeroMatrice
        Loop
        PictureBoxScansione.Left = ImmaginiDaSpostare(CasellaSelezionata).Left - (PictureBoxScansione.Width - ImmaginiDaSpostare(CasellaSelezionata).Width) / 2
        PictureBoxScansione.Top = ImmaginiDaSpostare(CasellaSelezionata).Top - (PictureBoxScansione.Height - ImmaginiDaSpostare(CasellaSelezionata).Height) / 2
        ImmaginiDaSpostare(CasellaSelezionata).BringToFront()
        PictureBoxScansione.Visible = True
    End Sub

    Public Sub ConfermaCasella()

        ' After a completed round, confirming acts like the Avanti button and starts a new
        ' exercise.
        If PulsanteAvanti.Enabled = True Then
            GeneraEsercizio()
        Else

            ' A box that has already been placed cannot be confirmed again.
            If ImmaginiDaSpostare(CasellaSelezionata).Visible = False Then Exit Sub

            ' Same ordered check as in click mode: the selected picture must have the rank of the
            ' next fixed box to fill.
            If ImmaginiDaSpostare(CasellaSelezionata).Tag = ImmaginiFerme(QuanteImmaginiInserite).Tag Then
                ImmaginiFerme(QuanteImmaginiInserite).Image = ImmaginiDaSpostare(CasellaSelezionata).Image
                ImmaginiFerme(QuanteImmaginiInserite).BackColor = ImmaginiDaSpostare(CasellaSelezionata).BackColor
                ImmaginiDaSpostare(CasellaSelezionata).Visible = False
                ImmaginiFerme(QuanteImmaginiInserite).Tag = "fatta"
                Esatto()
            Else
                Errato()
            End If

        End If

    End Sub

    Private Sub TimerScansione_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerScansione.Tick
        SelezionaCasellaDestra()
    End Sub

    Private Sub CtrlHookTastiera1_TastoUp(ByVal QualeTasto As String) Handles CtrlHookTastiera1.TastoUp

        ' Mode 1 uses space to step and return to confirm, mode 2 uses space alone on top of the
        ' timer, and mode 3 uses the arrow keys and return.
        If My.Settings.TipoInput = 1 Then
            If QualeTasto.ToLower = "space" Then SelezionaCasellaDestra()
            If QualeTasto.ToLower = "return" Then ConfermaCasella()
        End If

        If My.Settings.TipoInput = 2 Then
            If QualeTasto.ToLower = "space" Then
                ConfermaCasella()
                TimerScansione.Start()
            End If
        End If


        If My.Settings.TipoInput = 3 Then
            If QualeTasto.ToLower = "right" Then SelezionaCasellaDestra()
            If QualeTasto.ToLower = "left" Then SelezionaCasellaSinistra()
            If QualeTasto.ToLower = "return" Then ConfermaCasella()
        End If

    End Sub

End Class
