<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConfigura
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormConfigura))
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.EsciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WinFormResizer1 = New FengariSystem.Windows.Forms.WinFormResizer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CtrlImpostaRinforzo1 = New LibIvana.ctrlImpostaRinforzo()
        Me.TabPageModInput = New System.Windows.Forms.TabPage()
        Me.CtrlImpostaScansione1 = New LibIvana.ctrlImpostaScansione()
        Me.MainMenu1.SuspendLayout()
        CType(Me.WinFormResizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPageModInput.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EsciToolStripMenuItem})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(888, 28)
        Me.MainMenu1.TabIndex = 31
        '
        'EsciToolStripMenuItem
        '
        Me.EsciToolStripMenuItem.Name = "EsciToolStripMenuItem"
        Me.EsciToolStripMenuItem.Size = New System.Drawing.Size(46, 24)
        Me.EsciToolStripMenuItem.Text = "&Esci"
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
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPageModInput)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 28)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(888, 632)
        Me.TabControl1.TabIndex = 34
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CtrlImpostaRinforzo1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(880, 603)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Rinforzo"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CtrlImpostaRinforzo1
        '
        Me.CtrlImpostaRinforzo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrlImpostaRinforzo1.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrlImpostaRinforzo1.Location = New System.Drawing.Point(3, 3)
        Me.CtrlImpostaRinforzo1.Name = "CtrlImpostaRinforzo1"
        Me.CtrlImpostaRinforzo1.NomeImmagineNo = ""
        Me.CtrlImpostaRinforzo1.NomeImmagineSi = ""
        Me.CtrlImpostaRinforzo1.NomeSuonoNo = ""
        Me.CtrlImpostaRinforzo1.NomeSuonoSi = ""
        Me.CtrlImpostaRinforzo1.Size = New System.Drawing.Size(874, 597)
        Me.CtrlImpostaRinforzo1.SuoniAttivi = True
        Me.CtrlImpostaRinforzo1.TabIndex = 0
        '
        'TabPageModInput
        '
        Me.TabPageModInput.Controls.Add(Me.CtrlImpostaScansione1)
        Me.TabPageModInput.Location = New System.Drawing.Point(4, 25)
        Me.TabPageModInput.Name = "TabPageModInput"
        Me.TabPageModInput.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageModInput.Size = New System.Drawing.Size(880, 603)
        Me.TabPageModInput.TabIndex = 8
        Me.TabPageModInput.Text = "Modalità input"
        Me.TabPageModInput.UseVisualStyleBackColor = True
        '
        'CtrlImpostaScansione1
        '
        Me.CtrlImpostaScansione1.BackColor = System.Drawing.Color.Transparent
        Me.CtrlImpostaScansione1.IntervalloScansione = 4
        Me.CtrlImpostaScansione1.Location = New System.Drawing.Point(66, 78)
        Me.CtrlImpostaScansione1.Name = "CtrlImpostaScansione1"
        Me.CtrlImpostaScansione1.Size = New System.Drawing.Size(533, 369)
        Me.CtrlImpostaScansione1.TabIndex = 0
        Me.CtrlImpostaScansione1.TipoInput = LibIvana.ctrlImpostaScansione.EnumTipoInput.amNormale
        Me.CtrlImpostaScansione1.UtilizzaClic = False
        Me.CtrlImpostaScansione1.UtilizzaCursorePersonalizzato = True
        Me.CtrlImpostaScansione1.VisualizzaControlloPerClic = False
        '
        'FormConfigura
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(888, 660)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(2, 27)
        Me.Name = "FormConfigura"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "tri"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.WinFormResizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPageModInput.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EsciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WinFormResizer1 As FengariSystem.Windows.Forms.WinFormResizer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents CtrlImpostaRinforzo1 As LibIvana.ctrlImpostaRinforzo
    Friend WithEvents TabPageModInput As System.Windows.Forms.TabPage
    Friend WithEvents CtrlImpostaScansione1 As LibIvana.ctrlImpostaScansione
End Class
