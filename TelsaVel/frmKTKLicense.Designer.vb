<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKTKLicense
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKTKLicense))
        Me.pnlMain = New ComponentFactory.Krypton.Toolkit.KryptonPanel
        Me.lblLF = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.btnOrder = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnReadLicense = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnDone = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.lblLICPath = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblCUAU = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblDomain = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblActUser = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lvActive = New System.Windows.Forms.ListView
        Me.chUser = New System.Windows.Forms.ColumnHeader
        Me.chMachine = New System.Windows.Forms.ColumnHeader
        Me.chLogedOn = New System.Windows.Forms.ColumnHeader
        Me.imgFlag_1 = New System.Windows.Forms.PictureBox
        Me.imgFlag_0 = New System.Windows.Forms.PictureBox
        Me.imgLEDLila = New System.Windows.Forms.PictureBox
        Me.imgLEDRed = New System.Windows.Forms.PictureBox
        Me.imgLEDBlue = New System.Windows.Forms.PictureBox
        Me.imgLEDYellow = New System.Windows.Forms.PictureBox
        Me.imgLEDGreen = New System.Windows.Forms.PictureBox
        Me.lblReg = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
        Me.Line1 = New System.Windows.Forms.Label
        Me.lblRegTXT = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblLicense = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.ilLEDs = New System.Windows.Forms.ImageList(Me.components)
        Me.DlgFileOpen = New System.Windows.Forms.OpenFileDialog
        Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.imgFlag_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgFlag_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLEDLila, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLEDRed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLEDBlue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLEDYellow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLEDGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.lblLF)
        Me.pnlMain.Controls.Add(Me.btnOrder)
        Me.pnlMain.Controls.Add(Me.btnReadLicense)
        Me.pnlMain.Controls.Add(Me.btnDone)
        Me.pnlMain.Controls.Add(Me.lblLICPath)
        Me.pnlMain.Controls.Add(Me.lblCUAU)
        Me.pnlMain.Controls.Add(Me.lblDomain)
        Me.pnlMain.Controls.Add(Me.lblActUser)
        Me.pnlMain.Controls.Add(Me.lvActive)
        Me.pnlMain.Controls.Add(Me.imgFlag_1)
        Me.pnlMain.Controls.Add(Me.imgFlag_0)
        Me.pnlMain.Controls.Add(Me.imgLEDLila)
        Me.pnlMain.Controls.Add(Me.imgLEDRed)
        Me.pnlMain.Controls.Add(Me.imgLEDBlue)
        Me.pnlMain.Controls.Add(Me.imgLEDYellow)
        Me.pnlMain.Controls.Add(Me.imgLEDGreen)
        Me.pnlMain.Controls.Add(Me.lblReg)
        Me.pnlMain.Controls.Add(Me.Line1)
        Me.pnlMain.Controls.Add(Me.lblRegTXT)
        Me.pnlMain.Controls.Add(Me.lblLicense)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(16)
        Me.pnlMain.Size = New System.Drawing.Size(744, 332)
        Me.pnlMain.StateCommon.Color2 = System.Drawing.Color.White
        Me.pnlMain.StateCommon.ColorAngle = -90.0!
        Me.pnlMain.StateCommon.ColorStyle = ComponentFactory.Krypton.Toolkit.PaletteColorStyle.Solid
        Me.pnlMain.TabIndex = 0
        '
        'lblLF
        '
        Me.lblLF.Location = New System.Drawing.Point(629, 248)
        Me.lblLF.Name = "lblLF"
        Me.lblLF.Size = New System.Drawing.Size(22, 17)
        Me.lblLF.StateCommon.ShortText.Color1 = System.Drawing.Color.Gray
        Me.lblLF.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLF.TabIndex = 40
        Me.lblLF.Values.Text = "LF"
        '
        'btnOrder
        '
        Me.btnOrder.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOrder.Location = New System.Drawing.Point(163, 290)
        Me.btnOrder.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnOrder.Name = "btnOrder"
        Me.btnOrder.Size = New System.Drawing.Size(100, 30)
        Me.btnOrder.TabIndex = 38
        Me.btnOrder.Tag = "Bestellung|Bestellformular anzeigen...|Order|Open order form..."
        Me.ttForm.SetToolTip(Me.btnOrder, "Bestellformular aufrufen...")
        Me.btnOrder.Values.Text = "Bestellung"
        '
        'btnReadLicense
        '
        Me.btnReadLicense.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnReadLicense.Location = New System.Drawing.Point(11, 290)
        Me.btnReadLicense.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnReadLicense.Name = "btnReadLicense"
        Me.btnReadLicense.Size = New System.Drawing.Size(137, 30)
        Me.btnReadLicense.TabIndex = 37
        Me.btnReadLicense.Tag = "Lizenzdatei einlesen|Neue Lizenzdatei auswählen...|Read license file|Choose anothe" & _
            "r lic file..."
        Me.ttForm.SetToolTip(Me.btnReadLicense, "Neue Lizenzdatei auswählen...")
        Me.btnReadLicense.Values.Text = "Lizenzdatei einlesen"
        '
        'btnDone
        '
        Me.btnDone.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDone.Location = New System.Drawing.Point(633, 290)
        Me.btnDone.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(100, 30)
        Me.btnDone.TabIndex = 36
        Me.btnDone.Tag = "Schließen|Zurück...|Close|Return..."
        Me.ttForm.SetToolTip(Me.btnDone, "Dialog schließen, zurück...")
        Me.btnDone.Values.Text = "Schließen"
        '
        'lblLICPath
        '
        Me.lblLICPath.Location = New System.Drawing.Point(662, 248)
        Me.lblLICPath.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.lblLICPath.Name = "lblLICPath"
        Me.lblLICPath.Size = New System.Drawing.Size(22, 17)
        Me.lblLICPath.StateCommon.ShortText.Color1 = System.Drawing.Color.Gray
        Me.lblLICPath.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLICPath.TabIndex = 35
        Me.lblLICPath.Values.Text = "LP"
        '
        'lblCUAU
        '
        Me.lblCUAU.Location = New System.Drawing.Point(695, 248)
        Me.lblCUAU.Name = "lblCUAU"
        Me.lblCUAU.Size = New System.Drawing.Size(24, 17)
        Me.lblCUAU.StateCommon.ShortText.Color1 = System.Drawing.Color.Gray
        Me.lblCUAU.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCUAU.TabIndex = 34
        Me.lblCUAU.Values.Text = "CU"
        '
        'lblDomain
        '
        Me.lblDomain.AutoSize = False
        Me.lblDomain.Location = New System.Drawing.Point(322, 248)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.Size = New System.Drawing.Size(286, 20)
        Me.lblDomain.StateCommon.ShortText.Color1 = System.Drawing.Color.Gray
        Me.lblDomain.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomain.StateCommon.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Center
        Me.lblDomain.TabIndex = 33
        Me.lblDomain.Values.Text = "lblDomain"
        '
        'lblActUser
        '
        Me.lblActUser.Location = New System.Drawing.Point(322, 30)
        Me.lblActUser.Name = "lblActUser"
        Me.lblActUser.Size = New System.Drawing.Size(107, 17)
        Me.lblActUser.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActUser.TabIndex = 32
        Me.lblActUser.Values.Text = "Aktuelle Anwender:"
        '
        'lvActive
        '
        Me.lvActive.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lvActive.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chUser, Me.chMachine, Me.chLogedOn})
        Me.lvActive.FullRowSelect = True
        Me.lvActive.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvActive.HideSelection = False
        Me.lvActive.Location = New System.Drawing.Point(322, 52)
        Me.lvActive.MultiSelect = False
        Me.lvActive.Name = "lvActive"
        Me.lvActive.ShowGroups = False
        Me.lvActive.Size = New System.Drawing.Size(410, 190)
        Me.lvActive.TabIndex = 31
        Me.lvActive.UseCompatibleStateImageBehavior = False
        Me.lvActive.View = System.Windows.Forms.View.Details
        '
        'chUser
        '
        Me.chUser.Text = "User"
        Me.chUser.Width = 120
        '
        'chMachine
        '
        Me.chMachine.Text = "Machine"
        Me.chMachine.Width = 120
        '
        'chLogedOn
        '
        Me.chLogedOn.Text = "LogedOn"
        Me.chLogedOn.Width = 130
        '
        'imgFlag_1
        '
        Me.imgFlag_1.Image = CType(resources.GetObject("imgFlag_1.Image"), System.Drawing.Image)
        Me.imgFlag_1.Location = New System.Drawing.Point(526, 19)
        Me.imgFlag_1.Name = "imgFlag_1"
        Me.imgFlag_1.Size = New System.Drawing.Size(30, 24)
        Me.imgFlag_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgFlag_1.TabIndex = 30
        Me.imgFlag_1.TabStop = False
        Me.ttForm.SetToolTip(Me.imgFlag_1, " Switch to english language...")
        '
        'imgFlag_0
        '
        Me.imgFlag_0.Image = CType(resources.GetObject("imgFlag_0.Image"), System.Drawing.Image)
        Me.imgFlag_0.Location = New System.Drawing.Point(490, 19)
        Me.imgFlag_0.Name = "imgFlag_0"
        Me.imgFlag_0.Size = New System.Drawing.Size(30, 24)
        Me.imgFlag_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgFlag_0.TabIndex = 29
        Me.imgFlag_0.TabStop = False
        Me.ttForm.SetToolTip(Me.imgFlag_0, " Auf deutsche Sprache umschalten...")
        '
        'imgLEDLila
        '
        Me.imgLEDLila.Image = CType(resources.GetObject("imgLEDLila.Image"), System.Drawing.Image)
        Me.imgLEDLila.Location = New System.Drawing.Point(718, 38)
        Me.imgLEDLila.Name = "imgLEDLila"
        Me.imgLEDLila.Size = New System.Drawing.Size(8, 8)
        Me.imgLEDLila.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgLEDLila.TabIndex = 27
        Me.imgLEDLila.TabStop = False
        Me.imgLEDLila.Tag = "|WTS/Citrix...||WTS/Citrix..."
        '
        'imgLEDRed
        '
        Me.imgLEDRed.Image = CType(resources.GetObject("imgLEDRed.Image"), System.Drawing.Image)
        Me.imgLEDRed.Location = New System.Drawing.Point(704, 38)
        Me.imgLEDRed.Name = "imgLEDRed"
        Me.imgLEDRed.Size = New System.Drawing.Size(8, 8)
        Me.imgLEDRed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgLEDRed.TabIndex = 26
        Me.imgLEDRed.TabStop = False
        Me.imgLEDRed.Tag = "|Ungültige Lizenz oder Demo-Version...||Illegal license or evaluation version..."
        '
        'imgLEDBlue
        '
        Me.imgLEDBlue.Image = CType(resources.GetObject("imgLEDBlue.Image"), System.Drawing.Image)
        Me.imgLEDBlue.Location = New System.Drawing.Point(690, 38)
        Me.imgLEDBlue.Name = "imgLEDBlue"
        Me.imgLEDBlue.Size = New System.Drawing.Size(8, 8)
        Me.imgLEDBlue.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgLEDBlue.TabIndex = 25
        Me.imgLEDBlue.TabStop = False
        Me.imgLEDBlue.Tag = "|Netzwerkverbindung verloren...||Network connection lost..."
        '
        'imgLEDYellow
        '
        Me.imgLEDYellow.Image = CType(resources.GetObject("imgLEDYellow.Image"), System.Drawing.Image)
        Me.imgLEDYellow.Location = New System.Drawing.Point(676, 38)
        Me.imgLEDYellow.Name = "imgLEDYellow"
        Me.imgLEDYellow.Size = New System.Drawing.Size(8, 8)
        Me.imgLEDYellow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgLEDYellow.TabIndex = 24
        Me.imgLEDYellow.TabStop = False
        Me.imgLEDYellow.Tag = "|Netzwerk gestört...||Network instable..."
        '
        'imgLEDGreen
        '
        Me.imgLEDGreen.Image = CType(resources.GetObject("imgLEDGreen.Image"), System.Drawing.Image)
        Me.imgLEDGreen.Location = New System.Drawing.Point(662, 38)
        Me.imgLEDGreen.Name = "imgLEDGreen"
        Me.imgLEDGreen.Size = New System.Drawing.Size(8, 8)
        Me.imgLEDGreen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgLEDGreen.TabIndex = 23
        Me.imgLEDGreen.TabStop = False
        Me.imgLEDGreen.Tag = "|Alles klar...||General state OK..."
        '
        'lblReg
        '
        Me.lblReg.AutoSize = False
        Me.lblReg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblReg.Location = New System.Drawing.Point(28, 96)
        Me.lblReg.Margin = New System.Windows.Forms.Padding(3, 16, 3, 0)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(260, 144)
        Me.lblReg.StateCommon.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReg.StateCommon.TextColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblReg.Text = "Testphase abgelaufen..."
        '
        'Line1
        '
        Me.Line1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Line1.Location = New System.Drawing.Point(28, 80)
        Me.Line1.Name = "Line1"
        Me.Line1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Line1.Size = New System.Drawing.Size(260, 3)
        Me.Line1.TabIndex = 19
        Me.Line1.Visible = False
        '
        'lblRegTXT
        '
        Me.lblRegTXT.Location = New System.Drawing.Point(28, 59)
        Me.lblRegTXT.Name = "lblRegTXT"
        Me.lblRegTXT.Size = New System.Drawing.Size(103, 18)
        Me.lblRegTXT.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegTXT.TabIndex = 1
        Me.lblRegTXT.Values.Text = "Registriert für:"
        '
        'lblLicense
        '
        Me.lblLicense.Location = New System.Drawing.Point(19, 19)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.Size = New System.Drawing.Size(229, 28)
        Me.lblLicense.StateCommon.ShortText.Color1 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLicense.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicense.TabIndex = 0
        Me.lblLicense.Values.Text = "5er-Lizenz Gratistools"
        '
        'ilLEDs
        '
        Me.ilLEDs.ImageStream = CType(resources.GetObject("ilLEDs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilLEDs.TransparentColor = System.Drawing.Color.Transparent
        Me.ilLEDs.Images.SetKeyName(0, "Gelb")
        Me.ilLEDs.Images.SetKeyName(1, "Blau")
        Me.ilLEDs.Images.SetKeyName(2, "Grün")
        Me.ilLEDs.Images.SetKeyName(3, "Lila")
        Me.ilLEDs.Images.SetKeyName(4, "Rot")
        Me.ilLEDs.Images.SetKeyName(5, "Grau")
        Me.ilLEDs.Images.SetKeyName(6, "key.ico")
        '
        'DlgFileOpen
        '
        Me.DlgFileOpen.Title = "Lizenzdatei einlesen:"
        '
        'frmKTKLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnDone
        Me.ClientSize = New System.Drawing.Size(744, 332)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKTKLicense"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.StateCommon.Header.Content.ShortText.Prefix = ComponentFactory.Krypton.Toolkit.PaletteTextHotkeyPrefix.None
        Me.Text = "Lizenz:"
        Me.TextExtra = "vX.xx"
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.imgFlag_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgFlag_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLEDLila, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLEDRed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLEDBlue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLEDYellow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLEDGreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents lblLicense As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblRegTXT As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Line1 As System.Windows.Forms.Label
    Friend WithEvents lblReg As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents imgFlag_1 As System.Windows.Forms.PictureBox
    Friend WithEvents imgFlag_0 As System.Windows.Forms.PictureBox
    Friend WithEvents imgLEDLila As System.Windows.Forms.PictureBox
    Friend WithEvents imgLEDRed As System.Windows.Forms.PictureBox
    Friend WithEvents imgLEDBlue As System.Windows.Forms.PictureBox
    Friend WithEvents imgLEDYellow As System.Windows.Forms.PictureBox
    Friend WithEvents imgLEDGreen As System.Windows.Forms.PictureBox
    Friend WithEvents lblActUser As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lvActive As System.Windows.Forms.ListView
    Friend WithEvents chUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents chMachine As System.Windows.Forms.ColumnHeader
    Friend WithEvents chLogedOn As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblDomain As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblLICPath As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblCUAU As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnDone As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents ttForm As System.Windows.Forms.ToolTip
    Friend WithEvents ilLEDs As System.Windows.Forms.ImageList
    Friend WithEvents DlgFileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnReadLicense As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnOrder As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lblLF As ComponentFactory.Krypton.Toolkit.KryptonLabel
End Class
