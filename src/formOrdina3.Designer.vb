<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formOrdina3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formOrdina3))
        Dim TextShadower1 As gCursorLib.TextShadower = New gCursorLib.TextShadower()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuEsci = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGrigio = New System.Windows.Forms.ToolStripMenuItem()
        Me.WinFormResizer1 = New FengariSystem.Windows.Forms.WinFormResizer(Me.components)
        Me.CtrlEsattiErratiOrizzontale1 = New LibIvana.ctrlEsattiErratiOrizzontale()
        Me.PulsanteAvanti = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TimerScansione = New System.Windows.Forms.Timer(Me.components)
        Me.CtrlHookTastiera1 = New libTastiere.ctrlHookTastiera()
        Me.PictureBoxFerma0 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxFerma1 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxFerma2 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxMobile0 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxMobile1 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxMobile2 = New System.Windows.Forms.PictureBox()
        Me.GCursorPicBox = New gCursorLib.gCursor(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBoxScansione = New System.Windows.Forms.PictureBox()
        Me.PanelSwf = New System.Windows.Forms.Panel()
        Me.AxShockwaveFlash1 = New AxShockwaveFlashObjects.AxShockwaveFlash()
        Me.MainMenu1.SuspendLayout()
        CType(Me.WinFormResizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFerma0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFerma1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFerma2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxMobile0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxMobile1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxMobile2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxScansione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSwf.SuspendLayout()
        CType(Me.AxShockwaveFlash1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEsci})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(960, 28)
        Me.MainMenu1.TabIndex = 42
        '
        'mnuEsci
        '
        Me.mnuEsci.Name = "mnuEsci"
        Me.mnuEsci.Size = New System.Drawing.Size(46, 24)
        Me.mnuEsci.Text = "&Esci"
        '
        'mnuCol
        '
        Me.mnuCol.Name = "mnuCol"
        Me.mnuCol.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCol.Size = New System.Drawing.Size(227, 24)
        Me.mnuCol.Text = "Colori"
        '
        'mnuGrigio
        '
        Me.mnuGrigio.Name = "mnuGrigio"
        Me.mnuGrigio.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuGrigio.Size = New System.Drawing.Size(227, 24)
        Me.mnuGrigio.Text = "Scala di grigi"
        '
        'WinFormResizer1
        '
        Me.WinFormResizer1.Name = "WinFormResizer1"
        Me.WinFormResizer1.ReferenceDpi = 120
        Me.WinFormResizer1.ReferenceHeight = 900
        Me.WinFormResizer1.ReferenceWidth = 1440
        Me.WinFormResizer1.SaveTargetBounds = False
        Me.WinFormResizer1.Target = Me
        '
        'CtrlEsattiErratiOrizzontale1
        '
        Me.CtrlEsattiErratiOrizzontale1.BackColor = System.Drawing.Color.Transparent
        Me.CtrlEsattiErratiOrizzontale1.ColoreEtichette = System.Drawing.Color.Black
        Me.CtrlEsattiErratiOrizzontale1.DimensioneFont = 10
        Me.CtrlEsattiErratiOrizzontale1.Location = New System.Drawing.Point(8, 613)
        Me.CtrlEsattiErratiOrizzontale1.Name = "CtrlEsattiErratiOrizzontale1"
        Me.CtrlEsattiErratiOrizzontale1.Size = New System.Drawing.Size(251, 82)
        Me.CtrlEsattiErratiOrizzontale1.StringaErrati = "Errati"
        Me.CtrlEsattiErratiOrizzontale1.StringaEsatti = "Esatti"
        Me.CtrlEsattiErratiOrizzontale1.TabIndex = 43
        '
        'PulsanteAvanti
        '
        Me.PulsanteAvanti.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PulsanteAvanti.Image = CType(resources.GetObject("PulsanteAvanti.Image"), System.Drawing.Image)
        Me.PulsanteAvanti.Location = New System.Drawing.Point(847, 626)
        Me.PulsanteAvanti.Name = "PulsanteAvanti"
        Me.PulsanteAvanti.Size = New System.Drawing.Size(101, 68)
        Me.PulsanteAvanti.TabIndex = 81
        Me.ToolTip1.SetToolTip(Me.PulsanteAvanti, "Avanti")
        Me.PulsanteAvanti.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(298, 623)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(368, 69)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "Utilizza il pulsante per guardare il video." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Riordina po le immagini."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimerScansione
        '
        '
        'CtrlHookTastiera1
        '
        Me.CtrlHookTastiera1.BackColor = System.Drawing.Color.Transparent
        Me.CtrlHookTastiera1.Location = New System.Drawing.Point(573, 573)
        Me.CtrlHookTastiera1.Name = "CtrlHookTastiera1"
        Me.CtrlHookTastiera1.Size = New System.Drawing.Size(32, 21)
        Me.CtrlHookTastiera1.TabIndex = 86
        '
        'PictureBoxFerma0
        '
        Me.PictureBoxFerma0.BackColor = System.Drawing.Color.White
        Me.PictureBoxFerma0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBoxFerma0.Location = New System.Drawing.Point(31, 44)
        Me.PictureBoxFerma0.Name = "PictureBoxFerma0"
        Me.PictureBoxFerma0.Size = New System.Drawing.Size(250, 210)
        Me.PictureBoxFerma0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxFerma0.TabIndex = 87
        Me.PictureBoxFerma0.TabStop = False
        '
        'PictureBoxFerma1
        '
        Me.PictureBoxFerma1.BackColor = System.Drawing.Color.White
        Me.PictureBoxFerma1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBoxFerma1.Location = New System.Drawing.Point(354, 45)
        Me.PictureBoxFerma1.Name = "PictureBoxFerma1"
        Me.PictureBoxFerma1.Size = New System.Drawing.Size(250, 210)
        Me.PictureBoxFerma1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxFerma1.TabIndex = 88
        Me.PictureBoxFerma1.TabStop = False
        '
        'PictureBoxFerma2
        '
        Me.PictureBoxFerma2.BackColor = System.Drawing.Color.White
        Me.PictureBoxFerma2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBoxFerma2.Location = New System.Drawing.Point(677, 44)
        Me.PictureBoxFerma2.Name = "PictureBoxFerma2"
        Me.PictureBoxFerma2.Size = New System.Drawing.Size(250, 210)
        Me.PictureBoxFerma2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxFerma2.TabIndex = 89
        Me.PictureBoxFerma2.TabStop = False
        '
        'PictureBoxMobile0
        '
        Me.PictureBoxMobile0.BackColor = System.Drawing.Color.White
        Me.PictureBoxMobile0.Location = New System.Drawing.Point(31, 362)
        Me.PictureBoxMobile0.Name = "PictureBoxMobile0"
        Me.PictureBoxMobile0.Size = New System.Drawing.Size(250, 210)
        Me.PictureBoxMobile0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxMobile0.TabIndex = 92
        Me.PictureBoxMobile0.TabStop = False
        '
        'PictureBoxMobile1
        '
        Me.PictureBoxMobile1.BackColor = System.Drawing.Color.White
        Me.PictureBoxMobile1.Location = New System.Drawing.Point(354, 362)
        Me.PictureBoxMobile1.Name = "PictureBoxMobile1"
        Me.PictureBoxMobile1.Size = New System.Drawing.Size(250, 210)
        Me.PictureBoxMobile1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxMobile1.TabIndex = 93
        Me.PictureBoxMobile1.TabStop = False
        '
        'PictureBoxMobile2
        '
        Me.PictureBoxMobile2.BackColor = System.Drawing.Color.White
        Me.PictureBoxMobile2.Location = New System.Drawing.Point(677, 362)
        Me.PictureBoxMobile2.Name = "PictureBoxMobile2"
        Me.PictureBoxMobile2.Size = New System.Drawing.Size(250, 210)
        Me.PictureBoxMobile2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxMobile2.TabIndex = 94
        Me.PictureBoxMobile2.TabStop = False
        '
        'GCursorPicBox
        '
        Me.GCursorPicBox.gBlackBitBack = False
        Me.GCursorPicBox.gBoxShadow = True
        Me.GCursorPicBox.gCursorImage = CType(resources.GetObject("GCursorPicBox.gCursorImage"), System.Drawing.Bitmap)
        Me.GCursorPicBox.gEffect = gCursorLib.gCursor.eEffect.None
        Me.GCursorPicBox.gFont = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.GCursorPicBox.gHotSpot = System.Drawing.ContentAlignment.MiddleRight
        Me.GCursorPicBox.gIBTransp = 80
        Me.GCursorPicBox.gImage = CType(resources.GetObject("GCursorPicBox.gImage"), System.Drawing.Bitmap)
        Me.GCursorPicBox.gImageBorderColor = System.Drawing.Color.Black
        Me.GCursorPicBox.gImageBox = New System.Drawing.Size(75, 56)
        Me.GCursorPicBox.gImageBoxColor = System.Drawing.Color.White
        Me.GCursorPicBox.gITransp = 0
        Me.GCursorPicBox.gScrolling = gCursorLib.gCursor.eScrolling.None
        Me.GCursorPicBox.gShowImageBox = False
        Me.GCursorPicBox.gShowTextBox = False
        Me.GCursorPicBox.gTBTransp = 80
        Me.GCursorPicBox.gText = "Example Text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Second Line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Third Line"
        Me.GCursorPicBox.gTextAlignment = System.Drawing.ContentAlignment.TopCenter
        Me.GCursorPicBox.gTextAutoFit = gCursorLib.gCursor.eTextAutoFit.None
        Me.GCursorPicBox.gTextBorderColor = System.Drawing.Color.Red
        Me.GCursorPicBox.gTextBox = New System.Drawing.Size(100, 30)
        Me.GCursorPicBox.gTextBoxColor = System.Drawing.Color.Blue
        Me.GCursorPicBox.gTextColor = System.Drawing.Color.Blue
        Me.GCursorPicBox.gTextFade = gCursorLib.gCursor.eTextFade.None
        Me.GCursorPicBox.gTextMultiline = False
        Me.GCursorPicBox.gTextShadow = False
        Me.GCursorPicBox.gTextShadowColor = System.Drawing.Color.Black
        TextShadower1.Alignment = System.Drawing.ContentAlignment.MiddleCenter
        TextShadower1.Blur = 1.0!
        TextShadower1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        TextShadower1.Offset = CType(resources.GetObject("TextShadower1.Offset"), System.Drawing.PointF)
        TextShadower1.Padding = New System.Windows.Forms.Padding(0)
        TextShadower1.ShadowColor = System.Drawing.Color.Black
        TextShadower1.ShadowTransp = 128
        TextShadower1.Text = "Drop Shadow"
        TextShadower1.TextColor = System.Drawing.Color.Blue
        Me.GCursorPicBox.gTextShadower = TextShadower1
        Me.GCursorPicBox.gTTransp = 0
        Me.GCursorPicBox.gType = gCursorLib.gCursor.eType.CursorImageName
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'PictureBoxScansione
        '
        Me.PictureBoxScansione.BackColor = System.Drawing.Color.Gold
        Me.PictureBoxScansione.Location = New System.Drawing.Point(12, 31)
        Me.PictureBoxScansione.Name = "PictureBoxScansione"
        Me.PictureBoxScansione.Size = New System.Drawing.Size(291, 245)
        Me.PictureBoxScansione.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxScansione.TabIndex = 98
        Me.PictureBoxScansione.TabStop = False
        Me.PictureBoxScansione.Visible = False
        '
        'PanelSwf
        '
        Me.PanelSwf.BackColor = System.Drawing.Color.SteelBlue
        Me.PanelSwf.Controls.Add(Me.AxShockwaveFlash1)
        Me.PanelSwf.Location = New System.Drawing.Point(8, 261)
        Me.PanelSwf.Name = "PanelSwf"
        Me.PanelSwf.Size = New System.Drawing.Size(940, 359)
        Me.PanelSwf.TabIndex = 100
        Me.PanelSwf.Visible = False
        '
        'AxShockwaveFlash1
        '
        Me.AxShockwaveFlash1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxShockwaveFlash1.Enabled = True
        Me.AxShockwaveFlash1.Location = New System.Drawing.Point(0, 0)
        Me.AxShockwaveFlash1.Name = "AxShockwaveFlash1"
        Me.AxShockwaveFlash1.OcxState = CType(resources.GetObject("AxShockwaveFlash1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxShockwaveFlash1.Size = New System.Drawing.Size(940, 359)
        Me.AxShockwaveFlash1.TabIndex = 0
        '
        'formOrdina3
        '
        Me.AllowDrop = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(960, 720)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelSwf)
        Me.Controls.Add(Me.PictureBoxMobile2)
        Me.Controls.Add(Me.PictureBoxMobile1)
        Me.Controls.Add(Me.PictureBoxMobile0)
        Me.Controls.Add(Me.PictureBoxFerma2)
        Me.Controls.Add(Me.PictureBoxFerma1)
        Me.Controls.Add(Me.PictureBoxFerma0)
        Me.Controls.Add(Me.CtrlHookTastiera1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PulsanteAvanti)
        Me.Controls.Add(Me.CtrlEsattiErratiOrizzontale1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.PictureBoxScansione)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(10, 35)
        Me.Name = "formOrdina3"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.WinFormResizer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFerma0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFerma1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFerma2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxMobile0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxMobile1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxMobile2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxScansione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSwf.ResumeLayout(False)
        CType(Me.AxShockwaveFlash1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents mnuEsci As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCol As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGrigio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WinFormResizer1 As FengariSystem.Windows.Forms.WinFormResizer
    Friend WithEvents CtrlEsattiErratiOrizzontale1 As LibIvana.ctrlEsattiErratiOrizzontale
    Friend WithEvents PulsanteAvanti As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TimerScansione As System.Windows.Forms.Timer
    Friend WithEvents CtrlHookTastiera1 As libTastiere.ctrlHookTastiera
    Friend WithEvents PictureBoxMobile2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxMobile1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxMobile0 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxFerma2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxFerma1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxFerma0 As System.Windows.Forms.PictureBox
    Friend WithEvents GCursorPicBox As gCursorLib.gCursor
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBoxScansione As System.Windows.Forms.PictureBox
    Friend WithEvents PanelSwf As System.Windows.Forms.Panel
    Friend WithEvents AxShockwaveFlash1 As AxShockwaveFlashObjects.AxShockwaveFlash

End Class
