' Runs an ordering exercise: three pictures come from a numbered case folder, and the user must
' place them into three fixed slots in ascending order of their file numbers, after which that
' case's Flash movie plays. Load fills the two PictureBox arrays and counts the movies, Shown
' builds the first round, and GeneraEsercizio rebuilds it for each new round. The user can drag,
' click, or use a selection frame moved by keys or a timer, depending on My.Settings.UtilizzaClic
' and TipoInput. Every path compares a movable box's Tag with a slot's Tag and then calls Esatto
' or Errato.
Imports LibIvana

Partial Friend Class formOrdina3
    ''' <summary>
    ''' Highest index of the two PictureBox arrays, so each array holds three boxes; it is declared
    ''' before the arrays because they use it as their bound.
    ''' </summary>
    Private UltimoNumeroMatrice As Integer = 2
    ''' <summary>
    ''' Target slots; each Tag holds the rank "0" to "2" the slot expects, and becomes "fatta" once
    ''' the slot is filled.
    ''' </summary>
    Private ImmaginiFerme(UltimoNumeroMatrice) As PictureBox
    ''' <summary>
    ''' Movable pictures; each Tag holds the rank of the picture loaded into it, and a box is hidden
    ''' once placed.
    ''' </summary>
    Private ImmaginiDaSpostare(UltimoNumeroMatrice) As PictureBox
    ''' <summary>
    ''' Set in MouseDown so that DragDrop can compare the dragged box's Tag with the slot's Tag.
    ''' </summary>
    Private ImmagineInMovimento As PictureBox
    Private CasoFilmato As Integer = 0
    ''' <summary>
    ''' History of the last four cases; GeneraEsercizio excludes them from the next draw and shifts
    ''' them each round.
    ''' </summary>
    Private CasoFilmatoUltimo As Integer = 0
    Private CasoFilmatoPenultimo As Integer = 0
    Private CasoFilmatoTerzultimo As Integer = 0
    Private CasoFilmatoQuartultimo As Integer = 0
    ''' <summary>
    ''' Number of .swf movies, used as the upper bound of the case draw.
    ''' </summary>
    Private QuantiSwf As Integer = 0
    ''' <summary>
    ''' Pictures placed this round; it indexes the next slot in click and keyboard modes, and
    ''' reaching 3 completes the round.
    ''' </summary>
    Private QuanteImmaginiInserite As Integer = 0
    Private MioRandom As New Random
    ''' <summary>
    ''' Starts at the last index so that the first move to the right wraps to box 0.
    ''' </summary>
    Private CasellaSelezionata As Integer = UltimoNumeroMatrice
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        clsColoriForm.SfumaFormOrizzontale(clsColoriForm.QualiColori.Luminoso, Me, e.Graphics)
    End Sub
    Private Sub mnuEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEsci.Click
        InterrompiSuono()
        FormMenu.Show()
        Me.Close()
    End Sub
    ''' <summary>
    ''' The order matters: the arrays and QuantiSwf must be ready here before Shown calls
    ''' GeneraEsercizio, which uses both.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ImpostaForm(Me)
        ImpostaImmaginiRinforzo()
        Randomize()
        ImpostaMatrici()
        CalcolaNumeroFilmati()
        FormInEsecuzione = Me
    End Sub
    ''' <summary>
    ''' Counts only top-level .swf files; the case draw then treats cases as 1 to QuantiSwf, and
    ''' each movie is named by a two-digit number, e.g. case 7 plays "07.swf".
    ''' </summary>
    Private Sub CalcolaNumeroFilmati()
        QuantiSwf = 0
        Dim DirectoryRadice As New System.IO.DirectoryInfo(CartellaSwf)
        For Each File In DirectoryRadice.GetFiles("*.swf", IO.SearchOption.TopDirectoryOnly)
            QuantiSwf = QuantiSwf + 1
        Next
    End Sub
    ''' <summary>
    ''' Fills the arrays from the designer boxes and attaches shared handlers, so each handler
    ''' receives the specific box as sender.
    ''' </summary>
    Private Sub ImpostaMatrici()
        ImmaginiFerme(0) = PictureBoxFerma0
        ImmaginiFerme(1) = PictureBoxFerma1
        ImmaginiFerme(2) = PictureBoxFerma2
        ImmaginiDaSpostare(0) = PictureBoxMobile0
        ImmaginiDaSpostare(1) = PictureBoxMobile1
        ImmaginiDaSpostare(2) = PictureBoxMobile2
        For NumImm = 0 To UltimoNumeroMatrice
            ImmaginiFerme(NumImm).AllowDrop = True
            ImmaginiDaSpostare(NumImm).AllowDrop = True
            AddHandler ImmaginiDaSpostare(NumImm).GiveFeedback, AddressOf ImmaginiDaSpostare_GiveFeedback
            AddHandler ImmaginiFerme(NumImm).DragDrop, AddressOf ImmaginiFerme_DragDrop
            AddHandler ImmaginiDaSpostare(NumImm).Click, AddressOf ImmaginiDaSpostare_Click
            AddHandler ImmaginiDaSpostare(NumImm).MouseDown, AddressOf ImmaginiDaSpostare_MouseDown
            AddHandler ImmaginiFerme(NumImm).DragOver, AddressOf ImmaginiFerme_DragOver
        Next
    End Sub
    Private Sub ImpostaImmaginiRinforzo()
        CtrlEsattiErratiOrizzontale1.ColoreEtichette = Color.White
        CtrlEsattiErratiOrizzontale1.Azzera()
        CtrlEsattiErratiOrizzontale1.ImpostaImmagini(My.Settings.ImmagineRinforzoSi, My.Settings.ImmagineRinforzoNo)
    End Sub

    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        GeneraEsercizio()
        ' Only mode 2 scans automatically; the interval is in quarter seconds, e.g.
        ' IntervalloScansione 4 gives 1000 ms.
        If My.Settings.TipoInput = 2 Then
            TimerScansione.Interval = My.Settings.IntervalloScansione * 250
            TimerScansione.Start()
        End If
    End Sub
    Private Sub GeneraEsercizio()
        PanelSwf.Visible = False
        QuanteImmaginiInserite = 0
        PulsanteAvanti.Enabled = False
        ' Next(1, QuantiSwf + 1) returns a number from 1 to QuantiSwf inclusive.
        CasoFilmato = MioRandom.Next(1, QuantiSwf + 1)
        Dim NumCartella As String = Format(CasoFilmato, "00")
        ' Draws again until the case folder holds 3.png and the case differs from the last four
        ' rounds; e.g. case 7 checks CartellaImmagini & "07" & separator & "3.png".
        While Not IO.File.Exists(CartellaImmagini & NumCartella & IO.Path.DirectorySeparatorChar & "3.png") Or CasoFilmato = CasoFilmatoUltimo Or CasoFilmato = CasoFilmatoPenultimo Or CasoFilmato = CasoFilmatoTerzultimo Or CasoFilmato = CasoFilmatoQuartultimo
            CasoFilmato = MioRandom.Next(1, QuantiSwf + 1)
            NumCartella = Format(CasoFilmato, "00")
        End While
        ' Shifts the history back one place, dropping the oldest case.
        CasoFilmatoQuartultimo = CasoFilmatoTerzultimo
        CasoFilmatoTerzultimo = CasoFilmatoPenultimo
        CasoFilmatoPenultimo = CasoFilmatoUltimo
        CasoFilmatoUltimo = CasoFilmato
        'pulisco picture e tag precedente
        For Ciclo = 0 To UltimoNumeroMatrice
            ' Slots are cleared and retagged with their rank; movable Tags are emptied so that the
            ' placement loop below can recognise free boxes.
            ImmaginiFerme(Ciclo).Image = Nothing
            ImmaginiDaSpostare(Ciclo).Tag = ""
            ImmaginiDaSpostare(Ciclo).Visible = True
            ImmaginiFerme(Ciclo).Tag = Ciclo.ToString.Trim
        Next
        ' VerificaRepeat(i) is i when i.png exists and 0 otherwise; index 0 stays unused because
        ' draws return 1 to 5.
        Dim VerificaRepeat(5) As Integer
        For RipResto = 1 To 5
            VerificaRepeat(RipResto) = RipResto
            If Not IO.File.Exists(CartellaImmagini & NumCartella & IO.Path.DirectorySeparatorChar & RipResto.ToString.Trim & ".png") Then
                VerificaRepeat(RipResto) = 0
            End If
        Next
        Dim NumeriEstratti(3) As Integer
        Dim NumeroEstrattoTemp As Integer
        ' Draws three distinct existing file numbers, zeroing each entry after it is drawn so it
        ' cannot repeat; this relies on at least three of the five files being present.
        For RipEstrai = 1 To 3
            NumeroEstrattoTemp = MioRandom.Next(1, 6)
            While VerificaRepeat(NumeroEstrattoTemp) = 0
                NumeroEstrattoTemp = MioRandom.Next(1, 6)
            End While
            NumeriEstratti(RipEstrai) = VerificaRepeat(NumeroEstrattoTemp)
            VerificaRepeat(NumeroEstrattoTemp) = 0
        Next
        ' NumeriEstratti has four elements and index 0 stays 0, so after sorting, indices 1 to 3
        ' hold the drawn numbers in ascending order; e.g. draws 4, 2, 5 give {0,4,2,5}, which
        ' sorts to {0,2,4,5}.
        Array.Sort(NumeriEstratti)
        For NumImm = 0 To UltimoNumeroMatrice
            ' Puts the picture of rank NumImm into a random box that is still untagged, shuffling
            ' the screen order; in the example, 2.png is tagged "0", 4.png "1" and 5.png "2".
            Dim Scelto As Integer = MioRandom.Next(UltimoNumeroMatrice + 1)
            While ImmaginiDaSpostare(Scelto).Tag <> ""
                Scelto = MioRandom.Next(UltimoNumeroMatrice + 1)
            End While
            ImmaginiDaSpostare(Scelto).Image = Image.FromFile(CartellaImmagini & NumCartella & IO.Path.DirectorySeparatorChar & NumeriEstratti(NumImm + 1).ToString.Trim & ".png")
            ImmaginiDaSpostare(Scelto).Tag = NumImm.ToString.Trim
        Next
        ' Reset to the last index so that SelezionaCasellaDestra wraps to box 0; in mode 2 the
        ' first timer tick does this.
        CasellaSelezionata = UltimoNumeroMatrice
        If My.Settings.TipoInput = 1 Or My.Settings.TipoInput = 3 Then
            SelezionaCasellaDestra()
        End If
    End Sub

    Private Sub CtrlHookTastiera1_TastoDown(ByVal QualeTasto As String) Handles CtrlHookTastiera1.TastoDown
        ' In mode 2, holding space freezes the scan, so the frame stays on the chosen box until
        ' the key is released and TastoUp confirms it.
        If My.Settings.TipoInput <> 2 Then Exit Sub
        If QualeTasto.ToLower = "space" Then
            TimerScansione.Stop()
        End If
    End Sub
    Private Sub ButtonVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' In drag mode a slot accepts only the box whose rank matches its own Tag, in any order; a
    ''' filled slot, tagged "fatta", ignores further drops, and a wrong drop counts as an error.
    ''' </summary>
    Private Sub ImmaginiFerme_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If My.Settings.UtilizzaClic = True Then Exit Sub
        If sender.tag = "fatta" Then Exit Sub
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

    Private Sub ImmaginiDaSpostare_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If My.Settings.UtilizzaClic = False Then Exit Sub
        ' In click mode the slots fill strictly left to right, so the clicked box must carry the
        ' rank of slot QuanteImmaginiInserite.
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
    ''' <summary>
    ''' Shows the cursor built in MouseDown, with the Normal effect while Copy is allowed (set by
    ''' DragOver) and None elsewhere.
    ''' </summary>
    Private Sub ImmaginiDaSpostare_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        If My.Settings.UtilizzaClic = True Then Exit Sub
        e.UseDefaultCursors = False
        If ((e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy) Then
            GCursorPicBox.gEffect = gCursorLib.gCursor.eEffect.Normal
        Else
            GCursorPicBox.gEffect = gCursorLib.gCursor.eEffect.None
        End If
        ' mostra il nuovo cursore 
        Cursor.Current = GCursorPicBox.gCursor
    End Sub
    Private Sub ImmaginiDaSpostare_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If My.Settings.UtilizzaClic = True Then Exit Sub
        ' Builds a drag cursor from a clone of the picture, sized like the box and framed in its
        ' back colour.
        GCursorPicBox = New gCursorLib.gCursor(sender.Image.Clone, sender.width, sender.height, gCursorLib.gCursor.eType.CursorImageName, 80)
        With GCursorPicBox
            .gHotSpot = ContentAlignment.MiddleCenter
            .gBlackBitBack = True
            .gBoxShadow = True
            .gShowImageBox = True
            .gImageBorderColor = Color.Black
            .gImageBoxColor = sender.backcolor
            .gIBTransp = 0
            ' costruisci finalmente il cursore 
            .MakeCursor(True)
        End With
        'fine parte cursore
        Dim obj As New DataObject
        obj.SetImage(sender.Image.Clone)
        ' Stored before DoDragDrop, which blocks until the drop; the DragDrop handler runs during
        ' that call and reads this field.
        ImmagineInMovimento = sender
        sender.DoDragDrop(obj, DragDropEffects.Copy)
        ' The drag has ended: release its cursor and the copy of the picture that it carried.
        GCursorPicBox.Dispose()
        obj.GetImage().Dispose()
    End Sub
    Private Sub ImmaginiFerme_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If My.Settings.UtilizzaClic = True Then Exit Sub
        ' Allowing Copy here is what lets the slots accept the drop.
        e.Effect = DragDropEffects.Copy
    End Sub
    Private Sub Esatto()
        ' The third correct placement makes the count 3, which exceeds 2 and completes the round.
        QuanteImmaginiInserite = QuanteImmaginiInserite + 1
        If QuanteImmaginiInserite > UltimoNumeroMatrice Then
            CtrlEsattiErratiOrizzontale1.Esatto()
            SuonoSi()
            PulsanteAvanti.Enabled = True
            PanelSwf.Visible = True
            ' The path comes from the case number, e.g. 7 gives CartellaSwf & "07.swf";
            ' GotoFrame(0) restarts the movie from the beginning.
            AxShockwaveFlash1.Movie = CartellaSwf & Format(CasoFilmato, "00") & ".swf"
            AxShockwaveFlash1.GotoFrame(0)
            AxShockwaveFlash1.Play()
        Else
            CtrlEsattiErratiOrizzontale1.NessunaFaccia()
            SuonoIns()
            ' In keyboard and scan modes, moves the frame on to a box that has not been placed
            ' yet.
            If My.Settings.TipoInput > 0 Then
                SelezionaCasellaDestra()
            End If
        End If
    End Sub
    Private Sub Errato()
        CtrlEsattiErratiOrizzontale1.Errato()
        SuonoNo()
    End Sub
    Private Sub PulsanteAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulsanteAvanti.Click
        GeneraEsercizio()
    End Sub
    ''' <summary>
    ''' Moves the frame right with wraparound, skipping hidden boxes; the early exit ensures at
    ''' least one box is visible, because all three hide only when the round completes and
    ''' PulsanteAvanti is enabled.
    ''' </summary>
    Public Sub SelezionaCasellaDestra()
        If PulsanteAvanti.Enabled = True Then Exit Sub
        CasellaSelezionata = CasellaSelezionata + 1
        If CasellaSelezionata > UltimoNumeroMatrice Then
            CasellaSelezionata = 0
        End If
nuovamente:
        If Not ImmaginiDaSpostare(CasellaSelezionata).Visible Then
            CasellaSelezionata = CasellaSelezionata + 1
            If CasellaSelezionata > UltimoNumeroMatrice Then
                CasellaSelezionata = 0
            End If
            GoTo nuovamente
        End If
        ' Centres the frame over the box: with box Left 100, box width 80 and frame width 100,
        ' Left becomes 100 - 10 = 90.
        PictureBoxScansione.Left = ImmaginiDaSpostare(CasellaSelezionata).Left - (PictureBoxScansione.Width - ImmaginiDaSpostare(CasellaSelezionata).Width) / 2
        PictureBoxScansione.Top = ImmaginiDaSpostare(CasellaSelezionata).Top - (PictureBoxScansione.Height - ImmaginiDaSpostare(CasellaSelezionata).Height) / 2
        ImmaginiDaSpostare(CasellaSelezionata).BringToFront()
        PictureBoxScansione.Visible = True
    End Sub
    Public Sub SelezionaCasellaSinistra()
        If PulsanteAvanti.Enabled = True Then Exit Sub
        ' Mirrors SelezionaCasellaDestra, moving left and wrapping from 0 to the last index.
        CasellaSelezionata = CasellaSelezionata - 1
        If CasellaSelezionata < 0 Then
            CasellaSelezionata = UltimoNumeroMatrice
        End If
nuovamente:
        If Not ImmaginiDaSpostare(CasellaSelezionata).Visible Then
            CasellaSelezionata = CasellaSelezionata - 1
            If CasellaSelezionata < 0 Then
                CasellaSelezionata = UltimoNumeroMatrice
            End If
            GoTo nuovamente
        End If
        PictureBoxScansione.Left = ImmaginiDaSpostare(CasellaSelezionata).Left - (PictureBoxScansione.Width - ImmaginiDaSpostare(CasellaSelezionata).Width) / 2
        PictureBoxScansione.Top = ImmaginiDaSpostare(CasellaSelezionata).Top - (PictureBoxScansione.Height - ImmaginiDaSpostare(CasellaSelezionata).Height) / 2
        ImmaginiDaSpostare(CasellaSelezionata).BringToFront()
        PictureBoxScansione.Visible = True
    End Sub
    Public Sub ConfermaCasella()
        ' Once the round is complete, confirming acts as the Next button.
        If PulsanteAvanti.Enabled = True Then
            GeneraEsercizio()
            Exit Sub
        End If
        If ImmaginiDaSpostare(CasellaSelezionata).Visible = False Then Exit Sub
        ' Uses the same in-order rule as click mode, against slot QuanteImmaginiInserite.
        If ImmaginiDaSpostare(CasellaSelezionata).Tag = ImmaginiFerme(QuanteImmaginiInserite).Tag Then
            ImmaginiFerme(QuanteImmaginiInserite).Image = ImmaginiDaSpostare(CasellaSelezionata).Image
            ImmaginiFerme(QuanteImmaginiInserite).BackColor = ImmaginiDaSpostare(CasellaSelezionata).BackColor
            ImmaginiDaSpostare(CasellaSelezionata).Visible = False
            ImmaginiFerme(QuanteImmaginiInserite).Tag = "fatta"
            Esatto()
        Else
            Errato()
        End If
    End Sub

    Private Sub TimerScansione_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerScansione.Tick
        ' Each tick advances the frame; TastoDown stops the timer while space is held down.
        SelezionaCasellaDestra()
    End Sub

    Private Sub CtrlHookTastiera1_TastoUp(ByVal QualeTasto As String) Handles CtrlHookTastiera1.TastoUp
        ' Mode 1: space moves and return confirms; mode 2: space confirms and resumes scanning;
        ' mode 3: the arrows move in both directions and return confirms.
        If My.Settings.TipoInput = 1 Then
            If QualeTasto.ToLower = "space" Then
                SelezionaCasellaDestra()
            End If
            If QualeTasto.ToLower = "return" Then
                ConfermaCasella()
            End If
        End If
        If My.Settings.TipoInput = 2 Then
            If QualeTasto.ToLower = "space" Then
                ConfermaCasella()
                TimerScansione.Start()
            End If
        End If
        If My.Settings.TipoInput = 3 Then
            If QualeTasto.ToLower = "right" Then
                SelezionaCasellaDestra()
            End If
            If QualeTasto.ToLower = "left" Then
                SelezionaCasellaSinistra()
            End If
            If QualeTasto.ToLower = "return" Then
                ConfermaCasella()
            End If
        End If
    End Sub

End Class
