' Runs an ordering exercise: the five pictures of a randomly chosen numbered case are shuffled
' into movable boxes, and the user must place them into five fixed boxes, after which that case's
' Flash movie plays. Load wires the two PictureBox arrays and counts the movies, Shown builds the
' first round, and GeneraEsercizio rebuilds everything for each new round. Each picture's Tag
' holds its position index, a placement is right when a movable box's Tag equals a fixed box's
' Tag, and a filled fixed box gets the Tag "fatta". Placing works by drag and drop, by clicking,
' or through a keyboard or scanning frame, chosen by settings, and every right placement goes
' through Esatto, which counts placements and ends the round at five.
Imports LibIvana

Imports gCursorLib
Imports libTastiere
Imports FengariSystem.Windows.Forms

Imports System.Drawing.Drawing2D
Imports AxShockwaveFlashObjects


Friend Class formOrdina5

    ''' <summary>
    ''' Highest index of both arrays, so each array holds five boxes, indices 0 to 4.
    ''' </summary>
    Dim UltimoNumeroMatrice As Integer = 4
    Dim ImmaginiFerme(UltimoNumeroMatrice) As PictureBox
    Dim ImmaginiDaSpostare(UltimoNumeroMatrice) As PictureBox

    ''' <summary>
    ''' Box being dragged, set in MouseDown before DoDragDrop so the drop handler can compare its
    ''' Tag with the target's.
    ''' </summary>
    Dim ImmagineInMovimento As PictureBox
    Dim CasoFilmato As Integer = 0
    ''' <summary>
    ''' Last four cases used, shifted each round in GeneraEsercizio; a newly drawn case must differ
    ''' from all of them.
    ''' </summary>
    Dim CasoFilmatoUltimo As Integer = 0
    Dim CasoFilmatoPenultimo As Integer = 0
    Dim CasoFilmatoTerzultimo As Integer = 0
    Dim CasoFilmatoQuartultimo As Integer = 0
    ''' <summary>
    ''' Number of .swf files, counted once at load; cases are drawn from 1 up to this value.
    ''' </summary>
    Dim QuantiSwf As Integer = 0
    ''' <summary>
    ''' Number of pictures placed in this round; in click and key modes it is also the index of the
    ''' fixed box that must be filled next, which enforces the order.
    ''' </summary>
    Dim QuanteImmaginiInserite As Integer = 0
    Dim MioRandom As System.Random = New System.Random()
    ''' <summary>
    ''' Index of the movable box under the scanning frame; starting at the last index makes the
    ''' first step right wrap to 0.
    ''' </summary>
    Dim CasellaSelezionata As Integer = UltimoNumeroMatrice

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        clsColoriForm.SfumaFormOrizzontale(clsColoriForm.QualiColori.AzzurroGrigio, Me, e.Graphics)
    End Sub

    Private Sub mnuEsci_Click(sender As System.Object, e As System.EventArgs) Handles mnuEsci.Click
        InterrompiSuono()
        FormMenu.Show()
        Me.Close()
    End Sub

    Private Sub Me_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ImpostaForm(Me)

        ImpostaImmaginiRinforzo()
        Randomize()
        ' The arrays must be filled, and QuantiSwf counted, before Shown calls GeneraEsercizio and
        ' a case can be drawn.
        ImpostaMatrici()
        CalcolaNumeroFilmati()
        FormInEsecuzione = Me
    End Sub

    Private Sub CalcolaNumeroFilmati()
        QuantiSwf = 0

        Dim CartellaInfo As New System.IO.DirectoryInfo(CartellaSwf)

        Dim info As System.IO.FileInfo

        ' Only top-level .swf files count; each movie is loaded by a two-digit name such as 07.swf
        ' that matches the case number.
        For Each info In CartellaInfo.GetFiles("*.swf", IO.SearchOption.TopDirectoryOnly)

            QuantiSwf = QuantiSwf + 1

        Next

    End Sub

    Private Sub ImpostaMatrici()

        ImmaginiFerme(0) = PictureBoxFerma0
        ImmaginiFerme(1) = PictureBoxFerma1
        ImmaginiFerme(2) = PictureBoxFerma2
        ImmaginiFerme(3) = PictureBoxFerma3
        ImmaginiFerme(4) = PictureBoxFerma4

        ImmaginiDaSpostare(0) = PictureBoxMobile0
        ImmaginiDaSpostare(1) = PictureBoxMobile1
        ImmaginiDaSpostare(2) = PictureBoxMobile2
        ImmaginiDaSpostare(3) = PictureBoxMobile3
        ImmaginiDaSpostare(4) = PictureBoxMobile4

        ' The drag handlers are attached to every box and each returns early when UtilizzaClic
        ' selects click mode, so switching modes needs no rewiring.
        For n As Integer = 0 To UltimoNumeroMatrice
            ImmaginiFerme(n).AllowDrop = True
            ImmaginiDaSpostare(n).AllowDrop = True


            AddHandler ImmaginiDaSpostare(n).GiveFeedback, AddressOf Me.ImmaginiDaSpostare_GiveFeedback
            AddHandler ImmaginiFerme(n).DragDrop, AddressOf Me.ImmaginiFerme_DragDrop

            AddHandler ImmaginiDaSpostare(n).Click, AddressOf Me.ImmaginiDaSpostare_Click

            AddHandler ImmaginiDaSpostare(n).MouseDown, AddressOf Me.ImmaginiDaSpostare_MouseDown
            AddHandler ImmaginiFerme(n).DragOver, AddressOf Me.ImmaginiFerme_DragOver
        Next


    End Sub

    Private Sub ImpostaImmaginiRinforzo()
        CtrlEsattiErratiOrizzontale1.ColoreEtichette = Color.White
        CtrlEsattiErratiOrizzontale1.Azzera()
        CtrlEsattiErratiOrizzontale1.ImpostaImmagini(My.Settings.ImmagineRinforzoSi, My.Settings.ImmagineRinforzoNo)

    End Sub

    Private Sub Me_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        GeneraEsercizio()

        If My.Settings.TipoInput = 2 Then
            ' The setting is scaled by 250 ms, so a value of 4 moves the scanning frame once a
            ' second.
            TimerScansione.Interval = My.Settings.IntervalloScansione * 250
            TimerScansione.Start()
        End If
    End Sub
    Private Sub GeneraEsercizio()
        PanelSwf.Visible = False
        QuanteImmaginiInserite = 0
        PulsanteAvanti.Enabled = False

        ' Next's upper bound is exclusive, so with 12 movies the draw is 1 to 12; Format turns 7
        ' into "07", the folder name.
        CasoFilmato = MioRandom.Next(1, QuantiSwf + 1)

        Dim Caso As String = Format(CasoFilmato, "00")

        ' Redraws until the case folder has a 5.png, so all five pictures exist, and the case is
        ' none of the last four used.
        Do While IO.File.Exists(CartellaImmagini & Caso & IO.Path.DirectorySeparatorChar & "5.png") = False Or CasoFilmato = CasoFilmatoUltimo Or CasoFilmato = CasoFilmatoPenultimo Or CasoFilmato = CasoFilmatoTerzultimo Or CasoFilmato = CasoFilmatoQuartultimo
            CasoFilmato = MioRandom.Next(1, QuantiSwf + 1)
            Caso = Format(CasoFilmato, "00")


        Loop
        ' Shifts the history down by one, so the oldest case drops out and can be drawn again.
        CasoFilmatoQuartultimo = CasoFilmatoTerzultimo
        CasoFilmatoTerzultimo = CasoFilmatoPenultimo
        CasoFilmatoPenultimo = CasoFilmatoUltimo
        CasoFilmatoUltimo = CasoFilmato


        ' Fixed boxes get Tags "0" to "4", and movable Tags are cleared to "" to mark those boxes
        ' free for the shuffle below.
        For n As Integer = 0 To UltimoNumeroMatrice
            ImmaginiFerme(n).Image = Nothing
            ImmaginiFerme(n).Tag = n.ToString.Trim
            ImmaginiDaSpostare(n).Tag = ""
            ImmaginiDaSpostare(n).Visible = True
        Next


        ' Picture n+1.png goes into a random free movable box, redrawn while the chosen box
        ' already has a Tag, and that box is tagged n so it matches fixed box n.
        For n As Integer = 0 To UltimoNumeroMatrice

            Dim Numero As Integer = MioRandom.Next(UltimoNumeroMatrice + 1)
            Do While ImmaginiDaSpostare(Numero).Tag <> ""
                Numero = MioRandom.Next(UltimoNumeroMatrice + 1)
            Loop

            ImmaginiDaSpostare(Numero).Image = Image.FromFile(CartellaImmagini & Caso & IO.Path.DirectorySeparatorChar & (n + 1).ToString.Trim & ".png")

            ImmaginiDaSpostare(Numero).Tag = n.ToString.Trim
        Next

        ' Reset so the first step right lands on box 0.
        CasellaSelezionata = UltimoNumeroMatrice

        If My.Settings.TipoInput = 1 Or My.Settings.TipoInput = 3 Then
            SelezionaCasellaDestra()
        End If
    End Sub

    Private Sub CtrlHookTastiera1_TastoDown(QualeTasto As System.String) Handles CtrlHookTastiera1.TastoDown
        ' Only scanning mode (2) stops the timer on key down, which freezes the frame on the
        ' current box before key up confirms it.
        If My.Settings.TipoInput <> 2 Then
            Exit Sub
        End If
        If QualeTasto.ToLower = "space" Then
            TimerScansione.Stop()
        End If
    End Sub

    Private Sub ButtonVideo_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub ImmaginiFerme_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs)
        If My.Settings.UtilizzaClic Then
            Exit Sub

        End If
        ' A filled fixed box refuses any further drop.
        If sender.tag = "fatta" Then Exit Sub

        ' A drop is right only when the dragged picture's Tag equals the target's position, so in
        ' drag mode the pictures may be placed in any order; the placed movable box is then
        ' hidden.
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
    Private Sub ImmaginiDaSpostare_Click(sender As System.Object, e As System.EventArgs)
        If Not My.Settings.UtilizzaClic Then
            Exit Sub

        End If
        ' Click mode enforces the order: the clicked picture must match the next fixed box, the
        ' one at index QuanteImmaginiInserite.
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
    Private Sub ImmaginiDaSpostare_GiveFeedback(sender As System.Object, e As System.Windows.Forms.GiveFeedbackEventArgs)
        If My.Settings.UtilizzaClic Then
            Exit Sub

        End If
        ' The custom cursor built in MouseDown replaces the system cursor during the drag, and its
        ' Copy variant shows whenever the drag allows copying.
        e.UseDefaultCursors = False
        If (e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy Then
            GCursorPicBox.gEffect = gCursor.eEffect.Copy
        Else
            GCursorPicBox.gEffect = gCursor.eEffect.[Default]

        End If
        Cursor.Current = GCursorPicBox.gCursor

    End Sub
    Private Sub ImmaginiDaSpostare_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        If My.Settings.UtilizzaClic Then
            Exit Sub

        End If
        ' Builds a cursor from a copy of the picture at the box's size, so the user appears to
        ' drag the box itself.
        GCursorPicBox = New gCursor(sender.Image.Clone(), sender.width, sender.height, gCursor.eType.CursorImageName, 80)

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

        Dim dragData As System.Windows.Forms.DataObject = New DataObject
        dragData.SetImage(sender.Image.Clone)

        ImmagineInMovimento = sender
        ' DoDragDrop blocks until the drop or cancel, and DragDrop on the target runs during this
        ' call.
        sender.DoDragDrop(dragData, DragDropEffects.Copy)
        ' The drag has ended: release its cursor and the copy of the picture that it carried.
        GCursorPicBox.Dispose()
        dragData.GetImage().Dispose()

    End Sub

    Private Sub ImmaginiFerme_DragOver(sender As System.Object, e As System.Windows.Forms.DragEventArgs)
        If My.Settings.UtilizzaClic Then
            Exit Sub

        End If
        ' Without an effect set here the fixed box would not accept the drop and DragDrop would
        ' never fire.
        e.Effect = DragDropEffects.Copy

    End Sub
    Private Sub Esatto()
        ' Five placements (count above 4) finish the round with score, sound, an enabled Avanti
        ' button and the case's movie played from frame 0; otherwise, in key modes, the frame
        ' moves on to the next remaining picture.
        QuanteImmaginiInserite = QuanteImmaginiInserite + 1
        If QuanteImmaginiInserite > UltimoNumeroMatrice Then
            CtrlEsattiErratiOrizzontale1.Esatto()
            SuonoSi()
            PulsanteAvanti.Enabled = True

            PanelSwf.Visible = True
            AxShockwaveFlash1.Movie = (CartellaSwf & Format(CasoFilmato, "00") & ".swf")
            AxShockwaveFlash1.GotoFrame(0)
            AxShockwaveFlash1.Play()

        Else
            CtrlEsattiErratiOrizzontale1.NessunaFaccia()
            SuonoIns()
            If My.Settings.TipoInput > 0 Then
                SelezionaCasellaDestra()
            End If

        End If

    End Sub

    Private Sub Errato()
        CtrlEsattiErratiOrizzontale1.Errato()
        SuonoNo()
    End Sub

    Private Sub PulsanteAvanti_Click(sender As System.Object, e As System.EventArgs) Handles PulsanteAvanti.Click
        GeneraEsercizio()

    End Sub

    Public Sub SelezionaCasellaDestra()
        ' Once the round is over no movable box is visible, so the search loop below must not run.
        If PulsanteAvanti.Enabled Then
            Exit Sub

        End If
        CasellaSelezionata = CasellaSelezionata + 1
        If CasellaSelezionata > UltimoNumeroMatrice Then
            CasellaSelezionata = 0

        End If
        ' Skips hidden, already placed boxes, wrapping from 4 to 0; at least one box stays visible
        ' while Avanti is disabled.
        Do While Not ImmaginiDaSpostare(CasellaSelezionata).Visible
            CasellaSelezionata = CasellaSelezionata + 1
            If CasellaSelezionata > UltimoNumeroMatrice Then
                CasellaSelezionata = 0

            End If
        Loop

        ' Centres the frame on the box: a box at Left 100 that is 80 wide, under a frame 100 wide,
        ' puts the frame at 90.
        PictureBoxScansione.Left = ImmaginiDaSpostare(CasellaSelezionata).Left - (PictureBoxScansione.Width - ImmaginiDaSpostare(CasellaSelezionata).Width) / 2
        PictureBoxScansione.Top = ImmaginiDaSpostare(CasellaSelezionata).Top - (PictureBoxScansione.Height - ImmaginiDaSpostare(CasellaSelezionata).Height) / 2
        ImmaginiDaSpostare(CasellaSelezionata).BringToFront()
        PictureBoxScansione.Visible = True
    End Sub

    Public Sub SelezionaCasellaSinistra()
        If PulsanteAvanti.Enabled Then
            Exit Sub

        End If
        ' Mirrors SelezionaCasellaDestra, stepping left and wrapping from 0 to 4.
        CasellaSelezionata = CasellaSelezionata - 1
        If CasellaSelezionata < 0 Then
            CasellaSelezionata = UltimoNumeroMatrice

        End If
        Do While Not ImmaginiDaSpostare(CasellaSelezionata).Visible
            CasellaSelezionata = CasellaSelezionata - 1
            If CasellaSelezionata < 0 Then
                CasellaSelezionata = UltimoNumeroMatrice

            End If
        Loop


        PictureBoxScansione.Left = ImmaginiDaSpostare(CasellaSelezionata).Left - (PictureBoxScansione.Width - ImmaginiDaSpostare(CasellaSelezionata).Width) / 2
        PictureBoxScansione.Top = ImmaginiDaSpostare(CasellaSelezionata).Top - (PictureBoxScansione.Height - ImmaginiDaSpostare(CasellaSelezionata).Height) / 2
        ImmaginiDaSpostare(CasellaSelezionata).BringToFront()
        PictureBoxScansione.Visible = True

    End Sub

    Public Sub ConfermaCasella()
        ' Once the round is done, confirming starts the next exercise, so key and switch users
        ' need no other button.
        If PulsanteAvanti.Enabled Then
            GeneraEsercizio()
            Exit Sub

        End If
        If Not ImmaginiDaSpostare(CasellaSelezionata).Visible Then
            Exit Sub
        End If

        ' Same ordered check as the click handler, applied to the box under the frame.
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


    Private Sub TimerScansione_Tick(sender As System.Object, e As System.EventArgs) Handles TimerScansione.Tick
        SelezionaCasellaDestra()

    End Sub

    Private Sub CtrlHookTastiera1_TastoUp(QualeTasto As System.String) Handles CtrlHookTastiera1.TastoUp
        ' Mode 1: space steps right and return confirms. Mode 2: space confirms the box the timer
        ' reached, then scanning resumes. Mode 3: the arrows step either way and return confirms.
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
