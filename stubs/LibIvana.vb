' Stand-in for LibIvana, the maker's shared library of form colours, the about box and the
' settings and counter controls. Only the members that the program calls, written from its callers.
Namespace LibIvana

    Public Class clsColoriForm
        Public Enum QualiColori
            giogiovio
            Luminoso
            BianConPerversa
            AzzurroGrigio
        End Enum

        Private Shared ReadOnly Sfumature As Color(,) = {
            {Color.Gold, Color.LightSkyBlue},
            {Color.LightYellow, Color.DarkOrange},
            {Color.White, Color.MediumPurple},
            {Color.LightBlue, Color.SlateGray}}

        ''' <summary>
        ''' Paints the client area with a horizontal gradient of the two colours of the set chosen.
        ''' </summary>
        Public Shared Sub SfumaFormOrizzontale(ByVal Colori As QualiColori, ByVal Modulo As Form, ByVal Grafica As Graphics)
            Dim Area As Rectangle = Modulo.ClientRectangle
            If Area.Width = 0 OrElse Area.Height = 0 Then Exit Sub
            Using Pennello As New Drawing2D.LinearGradientBrush(Area, Sfumature(Colori, 0), Sfumature(Colori, 1), Drawing2D.LinearGradientMode.Horizontal)
                Grafica.FillRectangle(Pennello, Area)
            End Using
        End Sub
    End Class

    Public Class clsInformazioni
        Public Enum QualiColori
            giogiovio
        End Enum

        ''' <summary>
        ''' Shows the about box with the message and the version, modal when Modale is True.
        ''' </summary>
        Public Shared Sub InformazioniMie(ByVal Messaggio As String, ByVal Versione As String, ByVal Colori As QualiColori, ByVal Modale As Boolean)
            Dim Finestra As New Form With {.Name = "FormInformazioni", .Text = "Informazioni", .StartPosition = FormStartPosition.CenterScreen,
                .ClientSize = New Size(420, 220), .FormBorderStyle = FormBorderStyle.FixedDialog, .MaximizeBox = False, .MinimizeBox = False}
            Dim Etichette As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .Padding = New Padding(20), .BackColor = Color.Transparent}
            For Each Testo As String In New String() {Messaggio, Versione}
                Etichette.Controls.Add(New Label With {.Text = Testo, .AutoSize = True, .Font = New Font("Verdana", 16), .BackColor = Color.Transparent})
            Next
            Dim PulsanteOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom, .Height = 40}
            Finestra.Controls.Add(Etichette)
            Finestra.Controls.Add(PulsanteOk)
            Finestra.AcceptButton = PulsanteOk
            AddHandler Finestra.Paint, Sub(sender As Object, e As PaintEventArgs) clsColoriForm.SfumaFormOrizzontale(CType(Colori, clsColoriForm.QualiColori), Finestra, e.Graphics)
            If Modale Then
                Finestra.ShowDialog()
                Finestra.Dispose()
            Else
                Finestra.Show()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The "Rinforzo" settings: sounds on or off, and the paths of the yes and no sounds and faces.
    ''' </summary>
    Public Class ctrlImpostaRinforzo
        Inherits UserControl

        Private ReadOnly CasellaSuoni As New CheckBox With {.Text = "Suoni di rinforzo attivi", .AutoSize = True, .Location = New Point(20, 20)}
        Private ReadOnly CasellaSuonoSi As TextBox = AggiungiRiga("Suono per la risposta esatta (.wav)", 0)
        Private ReadOnly CasellaSuonoNo As TextBox = AggiungiRiga("Suono per la risposta errata (.wav)", 1)
        Private ReadOnly CasellaImmagineSi As TextBox = AggiungiRiga("Immagine per la risposta esatta", 2)
        Private ReadOnly CasellaImmagineNo As TextBox = AggiungiRiga("Immagine per la risposta errata", 3)

        Public Sub New()
            Controls.Add(CasellaSuoni)
        End Sub

        Private Function AggiungiRiga(ByVal Descrizione As String, ByVal Riga As Integer) As TextBox
            Controls.Add(New Label With {.Text = Descrizione, .AutoSize = True, .Location = New Point(20, 70 + Riga * 60)})
            Dim Casella As New TextBox With {.Location = New Point(20, 90 + Riga * 60), .Width = 500}
            Controls.Add(Casella)
            Return Casella
        End Function

        Public Property SuoniAttivi As Boolean
            Get
                Return CasellaSuoni.Checked
            End Get
            Set(ByVal value As Boolean)
                CasellaSuoni.Checked = value
            End Set
        End Property

        Public Property NomeSuonoSi As String
            Get
                Return CasellaSuonoSi.Text
            End Get
            Set(ByVal value As String)
                CasellaSuonoSi.Text = value
            End Set
        End Property

        Public Property NomeSuonoNo As String
            Get
                Return CasellaSuonoNo.Text
            End Get
            Set(ByVal value As String)
                CasellaSuonoNo.Text = value
            End Set
        End Property

        Public Property NomeImmagineSi As String
            Get
                Return CasellaImmagineSi.Text
            End Get
            Set(ByVal value As String)
                CasellaImmagineSi.Text = value
            End Set
        End Property

        Public Property NomeImmagineNo As String
            Get
                Return CasellaImmagineNo.Text
            End Get
            Set(ByVal value As String)
                CasellaImmagineNo.Text = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The "Modalità input" settings: the input type, the scanning interval in quarter seconds, the
    ''' custom cursor and the click mode.
    ''' </summary>
    Public Class ctrlImpostaScansione
        Inherits UserControl

        Public Enum EnumTipoInput
            amNormale = 0
            amDoppia = 1
            amInvertita = 2
            amInvertitaDoppia = 3
        End Enum

        Private ReadOnly Scelte As RadioButton() = {
            New RadioButton With {.Text = "Mouse", .Checked = True},
            New RadioButton With {.Text = "Spazio sposta, Invio conferma"},
            New RadioButton With {.Text = "Scansione automatica, Spazio conferma"},
            New RadioButton With {.Text = "Frecce spostano, Invio conferma"}}
        Private ReadOnly Intervallo As New NumericUpDown With {.Minimum = 1, .Maximum = 40, .Location = New Point(260, 170), .Width = 60}
        Private ReadOnly CasellaCursore As New CheckBox With {.Text = "Cursore personalizzato", .AutoSize = True, .Location = New Point(20, 210)}
        Private ReadOnly CasellaClic As New CheckBox With {.Text = "Con il mouse, clic invece di trascinare", .AutoSize = True, .Location = New Point(20, 250)}
        Private ClicVisibile As Boolean = True

        Public Sub New()
            Controls.Add(New Label With {.Text = "Tipo di input", .AutoSize = True, .Location = New Point(20, 10)})
            For Numero As Integer = 0 To Scelte.Length - 1
                Scelte(Numero).Location = New Point(20, 35 + Numero * 30)
                Scelte(Numero).AutoSize = True
                Controls.Add(Scelte(Numero))
            Next
            Controls.Add(New Label With {.Text = "Intervallo di scansione (quarti di secondo)", .AutoSize = True, .Location = New Point(20, 172)})
            Controls.AddRange(New Control() {Intervallo, CasellaCursore, CasellaClic})
        End Sub

        Public Property TipoInput As EnumTipoInput
            Get
                Return CType(Array.FindIndex(Scelte, Function(Scelta) Scelta.Checked), EnumTipoInput)
            End Get
            Set(ByVal value As EnumTipoInput)
                Scelte(value).Checked = True
            End Set
        End Property

        Public Property IntervalloScansione As Integer
            Get
                Return CInt(Intervallo.Value)
            End Get
            Set(ByVal value As Integer)
                Intervallo.Value = Math.Max(Intervallo.Minimum, Math.Min(Intervallo.Maximum, value))
            End Set
        End Property

        Public Property UtilizzaCursorePersonalizzato As Boolean
            Get
                Return CasellaCursore.Checked
            End Get
            Set(ByVal value As Boolean)
                CasellaCursore.Checked = value
            End Set
        End Property

        Public Property UtilizzaClic As Boolean
            Get
                Return CasellaClic.Checked
            End Get
            Set(ByVal value As Boolean)
                CasellaClic.Checked = value
            End Set
        End Property

        ''' <summary>
        ''' Shows or hides the click mode box.
        ''' </summary>
        Public Property VisualizzaControlloPerClic As Boolean
            Get
                Return ClicVisibile
            End Get
            Set(ByVal value As Boolean)
                ClicVisibile = value
                CasellaClic.Visible = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The counts of right and wrong answers side by side, with a face for the last answer.
    ''' </summary>
    Public Class ctrlEsattiErratiOrizzontale
        Inherits UserControl

        Private ReadOnly Faccia As New PictureBox With {.Name = "PictureBoxFaccia", .SizeMode = PictureBoxSizeMode.Zoom, .Dock = DockStyle.Left, .Width = 80, .Visible = False}
        Private ReadOnly EtichettaEsatti As New Label With {.Name = "LabelEsatti", .AutoSize = True, .Location = New Point(90, 8)}
        Private ReadOnly EtichettaErrati As New Label With {.Name = "LabelErrati", .AutoSize = True, .Location = New Point(90, 44)}
        Private ImmagineSi, ImmagineNo As Image
        Private Esatti, Errati As Integer
        Private TestoEsatti As String = "Esatti"
        Private TestoErrati As String = "Errati"
        Private Dimensione As Integer = 10

        Public Sub New()
            Controls.AddRange(New Control() {Faccia, EtichettaEsatti, EtichettaErrati})
            DimensioneFont = Dimensione
        End Sub

        Public Property ColoreEtichette As Color
            Get
                Return EtichettaEsatti.ForeColor
            End Get
            Set(ByVal value As Color)
                EtichettaEsatti.ForeColor = value
                EtichettaErrati.ForeColor = value
            End Set
        End Property

        Public Property DimensioneFont As Integer
            Get
                Return Dimensione
            End Get
            Set(ByVal value As Integer)
                Dimensione = value
                EtichettaEsatti.Font = New Font("Verdana", value, FontStyle.Bold)
                EtichettaErrati.Font = EtichettaEsatti.Font
                Aggiorna()
            End Set
        End Property

        Public Property StringaEsatti As String
            Get
                Return TestoEsatti
            End Get
            Set(ByVal value As String)
                TestoEsatti = value
                Aggiorna()
            End Set
        End Property

        Public Property StringaErrati As String
            Get
                Return TestoErrati
            End Get
            Set(ByVal value As String)
                TestoErrati = value
                Aggiorna()
            End Set
        End Property

        ''' <summary>
        ''' Loads the yes and no faces from these paths; an empty or absent path gives no face.
        ''' </summary>
        Public Sub ImpostaImmagini(ByVal NomeImmagineSi As String, ByVal NomeImmagineNo As String)
            ImmagineSi = CaricaImmagine(NomeImmagineSi)
            ImmagineNo = CaricaImmagine(NomeImmagineNo)
        End Sub

        Private Shared Function CaricaImmagine(ByVal NomeFile As String) As Image
            If Not IO.File.Exists(NomeFile) Then Return Nothing
            Return Image.FromFile(NomeFile)
        End Function

        Public Sub Esatto()
            Esatti += 1
            MostraFaccia(ImmagineSi)
        End Sub

        Public Sub Errato()
            Errati += 1
            MostraFaccia(ImmagineNo)
        End Sub

        Public Sub NessunaFaccia()
            MostraFaccia(Nothing)
        End Sub

        Public Sub Azzera()
            Esatti = 0
            Errati = 0
            MostraFaccia(Nothing)
        End Sub

        Private Sub MostraFaccia(ByVal Immagine As Image)
            Faccia.Image = Immagine
            Faccia.Visible = Immagine IsNot Nothing
            Aggiorna()
        End Sub

        Private Sub Aggiorna()
            EtichettaEsatti.Text = TestoEsatti & " " & Esatti
            EtichettaErrati.Text = TestoErrati & " " & Errati
        End Sub
    End Class
End Namespace
