<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKTKInfo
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
      Me.components = New System.ComponentModel.Container()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKTKInfo))
      Me.pnlMain = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
      Me.btnHelp = New ComponentFactory.Krypton.Toolkit.KryptonButton()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.llServiceMail = New System.Windows.Forms.LinkLabel()
      Me.ilIcons = New System.Windows.Forms.ImageList(Me.components)
      Me.urlToolsKatalog = New System.Windows.Forms.LinkLabel()
      Me.lblTools = New System.Windows.Forms.Label()
      Me.urlAbo = New System.Windows.Forms.LinkLabel()
      Me.lblWerbung = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
      Me.imgWeekly0 = New System.Windows.Forms.PictureBox()
      Me.lblSytaTix = New System.Windows.Forms.LinkLabel()
      Me.lblTTD = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
      Me.llInfoMail = New System.Windows.Forms.LinkLabel()
      Me.lblAdr = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
      Me.picLogo = New System.Windows.Forms.PictureBox()
      Me.lblKatAnforderung = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
      Me.lblProg = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
      Me.lblCR = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
      Me.lblProdukt = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
      Me.imgWeekly5 = New System.Windows.Forms.PictureBox()
      Me.btnShowOrder = New ComponentFactory.Krypton.Toolkit.KryptonButton()
      Me.imgWeekly3 = New System.Windows.Forms.PictureBox()
      Me.imgWeekly2 = New System.Windows.Forms.PictureBox()
      Me.btnDone = New ComponentFactory.Krypton.Toolkit.KryptonButton()
      Me.imgWeekly1 = New System.Windows.Forms.PictureBox()
      Me.imgWeekly4 = New System.Windows.Forms.PictureBox()
      Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
      CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.pnlMain.SuspendLayout()
      CType(Me.imgWeekly0, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.imgWeekly5, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.imgWeekly3, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.imgWeekly2, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.imgWeekly1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.imgWeekly4, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'pnlMain
      '
      Me.pnlMain.Controls.Add(Me.btnHelp)
      Me.pnlMain.Controls.Add(Me.Label1)
      Me.pnlMain.Controls.Add(Me.llServiceMail)
      Me.pnlMain.Controls.Add(Me.urlToolsKatalog)
      Me.pnlMain.Controls.Add(Me.lblTools)
      Me.pnlMain.Controls.Add(Me.urlAbo)
      Me.pnlMain.Controls.Add(Me.lblWerbung)
      Me.pnlMain.Controls.Add(Me.imgWeekly0)
      Me.pnlMain.Controls.Add(Me.lblSytaTix)
      Me.pnlMain.Controls.Add(Me.lblTTD)
      Me.pnlMain.Controls.Add(Me.llInfoMail)
      Me.pnlMain.Controls.Add(Me.lblAdr)
      Me.pnlMain.Controls.Add(Me.picLogo)
      Me.pnlMain.Controls.Add(Me.lblKatAnforderung)
      Me.pnlMain.Controls.Add(Me.lblProg)
      Me.pnlMain.Controls.Add(Me.lblCR)
      Me.pnlMain.Controls.Add(Me.lblProdukt)
      Me.pnlMain.Controls.Add(Me.imgWeekly5)
      Me.pnlMain.Controls.Add(Me.btnShowOrder)
      Me.pnlMain.Controls.Add(Me.imgWeekly3)
      Me.pnlMain.Controls.Add(Me.imgWeekly2)
      Me.pnlMain.Controls.Add(Me.btnDone)
      Me.pnlMain.Controls.Add(Me.imgWeekly1)
      Me.pnlMain.Controls.Add(Me.imgWeekly4)
      Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
      Me.pnlMain.Location = New System.Drawing.Point(0, 0)
      Me.pnlMain.Name = "pnlMain"
      Me.pnlMain.Padding = New System.Windows.Forms.Padding(16)
      Me.pnlMain.Size = New System.Drawing.Size(724, 422)
      Me.pnlMain.StateCommon.Color2 = System.Drawing.Color.White
      Me.pnlMain.StateCommon.ColorAngle = -135.0!
      Me.pnlMain.StateCommon.ColorStyle = CType(18, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
      Me.pnlMain.TabIndex = 0
      '
      'btnHelp
      '
      Me.btnHelp.Location = New System.Drawing.Point(536, 380)
      Me.btnHelp.Name = "btnHelp"
      Me.btnHelp.Size = New System.Drawing.Size(72, 30)
      Me.btnHelp.TabIndex = 128
      Me.btnHelp.Tag = "Hilfe|Hilfe zum Add-In anzeigen|Help|Show help for add in"
      Me.ttForm.SetToolTip(Me.btnHelp, "Klicken Sie hier, um Hilfe zum Add-In anzuzeigen...")
      Me.btnHelp.Values.Image = CType(resources.GetObject("btnHelp.Values.Image"), System.Drawing.Image)
      Me.btnHelp.Values.Text = "Hilfe"
      '
      'Label1
      '
      Me.Label1.BackColor = System.Drawing.Color.Transparent
      Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Label1.Location = New System.Drawing.Point(360, 308)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(353, 22)
      Me.Label1.TabIndex = 59
      Me.Label1.Text = "Fragen, Probleme?"
      Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
      Me.Label1.UseMnemonic = False
      '
      'llServiceMail
      '
      Me.llServiceMail.BackColor = System.Drawing.Color.Transparent
      Me.llServiceMail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.llServiceMail.ImageKey = "Mail"
      Me.llServiceMail.ImageList = Me.ilIcons
      Me.llServiceMail.Location = New System.Drawing.Point(461, 331)
      Me.llServiceMail.Name = "llServiceMail"
      Me.llServiceMail.Size = New System.Drawing.Size(202, 20)
      Me.llServiceMail.TabIndex = 58
      Me.llServiceMail.TabStop = True
      Me.llServiceMail.Tag = "kundenservice@dranonia.example|Klicken Sie hier, um eine E-Mail an den Kundenservice " & _
          "zu schreiben...|kundenservice@dranonia.example|Click to write a mail to service..."
      Me.llServiceMail.Text = "kundenservice@dranonia.example"
      Me.llServiceMail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.llServiceMail.UseMnemonic = False
      '
      'ilIcons
      '
      Me.ilIcons.ImageStream = CType(resources.GetObject("ilIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
      Me.ilIcons.TransparentColor = System.Drawing.Color.Fuchsia
      Me.ilIcons.Images.SetKeyName(0, "Mail")
      Me.ilIcons.Images.SetKeyName(1, "Help")
      Me.ilIcons.Images.SetKeyName(2, "Info")
      '
      'urlToolsKatalog
      '
      Me.urlToolsKatalog.BackColor = System.Drawing.Color.Transparent
      Me.urlToolsKatalog.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.urlToolsKatalog.Location = New System.Drawing.Point(464, 266)
      Me.urlToolsKatalog.Name = "urlToolsKatalog"
      Me.urlToolsKatalog.Size = New System.Drawing.Size(240, 25)
      Me.urlToolsKatalog.TabIndex = 57
      Me.urlToolsKatalog.TabStop = True
      Me.urlToolsKatalog.Text = "Outlook-Katalog"
      Me.urlToolsKatalog.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'lblTools
      '
      Me.lblTools.BackColor = System.Drawing.Color.Transparent
      Me.lblTools.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblTools.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblTools.Location = New System.Drawing.Point(461, 228)
      Me.lblTools.Name = "lblTools"
      Me.lblTools.Size = New System.Drawing.Size(244, 38)
      Me.lblTools.TabIndex = 56
      Me.lblTools.Text = "Weitere Outlook-Tools von DranoNia Publishing:"
      Me.lblTools.TextAlign = System.Drawing.ContentAlignment.TopCenter
      Me.lblTools.UseMnemonic = False
      '
      'urlAbo
      '
      Me.urlAbo.BackColor = System.Drawing.Color.Transparent
      Me.urlAbo.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.urlAbo.Location = New System.Drawing.Point(421, 160)
      Me.urlAbo.Name = "urlAbo"
      Me.urlAbo.Size = New System.Drawing.Size(283, 25)
      Me.urlAbo.TabIndex = 55
      Me.urlAbo.TabStop = True
      Me.urlAbo.Text = "Kostenloses Abo anfordern"
      Me.urlAbo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'lblWerbung
      '
      Me.lblWerbung.AutoSize = False
      Me.lblWerbung.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblWerbung.ForeColor = System.Drawing.Color.Black
      Me.lblWerbung.Location = New System.Drawing.Point(396, 58)
      Me.lblWerbung.Name = "lblWerbung"
      Me.lblWerbung.Size = New System.Drawing.Size(317, 102)
      Me.lblWerbung.StateCommon.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblWerbung.StateCommon.TextColor = System.Drawing.Color.Black
      Me.lblWerbung.Text = "lblWerbung"
      '
      'imgWeekly0
      '
      Me.imgWeekly0.Cursor = System.Windows.Forms.Cursors.Hand
      Me.imgWeekly0.Image = CType(resources.GetObject("imgWeekly0.Image"), System.Drawing.Image)
      Me.imgWeekly0.Location = New System.Drawing.Point(386, 19)
      Me.imgWeekly0.Name = "imgWeekly0"
      Me.imgWeekly0.Size = New System.Drawing.Size(100, 33)
      Me.imgWeekly0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
      Me.imgWeekly0.TabIndex = 52
      Me.imgWeekly0.TabStop = False
      '
      'lblSytaTix
      '
      Me.lblSytaTix.BackColor = System.Drawing.Color.Transparent
      Me.lblSytaTix.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblSytaTix.Location = New System.Drawing.Point(15, 326)
      Me.lblSytaTix.Name = "lblSytaTix"
      Me.lblSytaTix.Size = New System.Drawing.Size(350, 25)
      Me.lblSytaTix.TabIndex = 51
      Me.lblSytaTix.TabStop = True
      Me.lblSytaTix.Tag = "Plugin-Galerie-Gesamtkatalog|Katalog aufrufen...|Plugin-Galerie Catalog|Show catalog..."
      Me.lblSytaTix.Text = "Plugin-Galerie-Gesamtkatalog"
      Me.lblSytaTix.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'lblTTD
      '
      Me.lblTTD.AutoSize = False
      Me.lblTTD.Location = New System.Drawing.Point(19, 305)
      Me.lblTTD.Margin = New System.Windows.Forms.Padding(3, 32, 3, 3)
      Me.lblTTD.Name = "lblTTD"
      Me.lblTTD.Size = New System.Drawing.Size(346, 18)
      Me.lblTTD.StateCommon.ShortText.Color1 = System.Drawing.Color.Black
      Me.lblTTD.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblTTD.StateCommon.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Center
      Me.lblTTD.TabIndex = 50
      Me.lblTTD.Values.Text = "Tools, Tipps && Downloads:"
      '
      'llInfoMail
      '
      Me.llInfoMail.BackColor = System.Drawing.Color.Transparent
      Me.llInfoMail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.llInfoMail.ImageKey = "Mail"
      Me.llInfoMail.ImageList = Me.ilIcons
      Me.llInfoMail.Location = New System.Drawing.Point(111, 253)
      Me.llInfoMail.Name = "llInfoMail"
      Me.llInfoMail.Size = New System.Drawing.Size(165, 20)
      Me.llInfoMail.TabIndex = 49
      Me.llInfoMail.TabStop = True
      Me.llInfoMail.Tag = "katalog@dranonia.example|Katalog anfordern...|katalog@dranonia.example|Get catalog..."
      Me.llInfoMail.Text = "katalog@dranonia.example"
      Me.llInfoMail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.llInfoMail.UseMnemonic = False
      '
      'lblAdr
      '
      Me.lblAdr.AutoSize = False
      Me.lblAdr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblAdr.ForeColor = System.Drawing.Color.Black
      Me.lblAdr.Location = New System.Drawing.Point(19, 195)
      Me.lblAdr.Name = "lblAdr"
      Me.lblAdr.Size = New System.Drawing.Size(346, 58)
      Me.lblAdr.StateCommon.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblAdr.StateCommon.TextColor = System.Drawing.Color.Black
      Me.lblAdr.Text = "DranoNia Publishing, Karl Muster" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Musterstraße 1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "12345 Musterstadt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fax: 01234-567890"
      Me.lblAdr.TextAlign = System.Drawing.ContentAlignment.TopCenter
      '
      'picLogo
      '
      Me.picLogo.Cursor = System.Windows.Forms.Cursors.Hand
      Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
      Me.picLogo.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.picLogo.Location = New System.Drawing.Point(130, 160)
      Me.picLogo.Name = "picLogo"
      Me.picLogo.Size = New System.Drawing.Size(122, 32)
      Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
      Me.picLogo.TabIndex = 47
      Me.picLogo.TabStop = False
      Me.picLogo.Tag = "|Besuchen Sie uns im Internet...||Visit our homepage..."
      '
      'lblKatAnforderung
      '
      Me.lblKatAnforderung.AutoSize = False
      Me.lblKatAnforderung.Location = New System.Drawing.Point(19, 136)
      Me.lblKatAnforderung.Margin = New System.Windows.Forms.Padding(3, 20, 3, 3)
      Me.lblKatAnforderung.Name = "lblKatAnforderung"
      Me.lblKatAnforderung.Size = New System.Drawing.Size(346, 18)
      Me.lblKatAnforderung.StateCommon.ShortText.Color1 = System.Drawing.Color.Black
      Me.lblKatAnforderung.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblKatAnforderung.StateCommon.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Center
      Me.lblKatAnforderung.TabIndex = 46
      Me.lblKatAnforderung.Values.Text = "Fordern Sie unseren kostenlosen Katalog an:"
      '
      'lblProg
      '
      Me.lblProg.AutoSize = False
      Me.lblProg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblProg.ForeColor = System.Drawing.Color.Gray
      Me.lblProg.Location = New System.Drawing.Point(19, 78)
      Me.lblProg.Margin = New System.Windows.Forms.Padding(3, 16, 3, 0)
      Me.lblProg.Name = "lblProg"
      Me.lblProg.Size = New System.Drawing.Size(346, 48)
      Me.lblProg.StateCommon.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblProg.StateCommon.TextColor = System.Drawing.Color.Gray
      Me.lblProg.Text = "Programmierung & Dokumentation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hans Beispiel, Anna Muster," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Max Mustermann"
      Me.lblProg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.lblProg.UseMnemonic = False
      '
      'lblCR
      '
      Me.lblCR.AutoSize = False
      Me.lblCR.Location = New System.Drawing.Point(19, 53)
      Me.lblCR.Name = "lblCR"
      Me.lblCR.Size = New System.Drawing.Size(346, 20)
      Me.lblCR.StateCommon.ShortText.Color1 = System.Drawing.Color.Gray
      Me.lblCR.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblCR.StateCommon.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Center
      Me.lblCR.TabIndex = 42
      Me.lblCR.Values.Text = "2011 © by DranoNia Publishing, Karl Muster"
      '
      'lblProdukt
      '
      Me.lblProdukt.AutoSize = False
      Me.lblProdukt.Location = New System.Drawing.Point(19, 19)
      Me.lblProdukt.Name = "lblProdukt"
      Me.lblProdukt.Size = New System.Drawing.Size(346, 33)
      Me.lblProdukt.StateCommon.ShortText.Color1 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
      Me.lblProdukt.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblProdukt.StateCommon.ShortText.Prefix = ComponentFactory.Krypton.Toolkit.PaletteTextHotkeyPrefix.None
      Me.lblProdukt.StateCommon.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Center
      Me.lblProdukt.TabIndex = 41
      Me.lblProdukt.Values.Text = "DranoNia Mailverteiler v1.00"
      '
      'imgWeekly5
      '
      Me.imgWeekly5.Cursor = System.Windows.Forms.Cursors.Hand
      Me.imgWeekly5.Image = CType(resources.GetObject("imgWeekly5.Image"), System.Drawing.Image)
      Me.imgWeekly5.Location = New System.Drawing.Point(451, 455)
      Me.imgWeekly5.Name = "imgWeekly5"
      Me.imgWeekly5.Size = New System.Drawing.Size(104, 42)
      Me.imgWeekly5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
      Me.imgWeekly5.TabIndex = 40
      Me.imgWeekly5.TabStop = False
      Me.imgWeekly5.Visible = False
      '
      'btnShowOrder
      '
      Me.btnShowOrder.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnShowOrder.Location = New System.Drawing.Point(11, 380)
      Me.btnShowOrder.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.btnShowOrder.Name = "btnShowOrder"
      Me.btnShowOrder.Size = New System.Drawing.Size(138, 30)
      Me.btnShowOrder.TabIndex = 39
      Me.btnShowOrder.Tag = "Vollversion bestellen||Order full version|"
      Me.btnShowOrder.Values.Text = "Vollversion bestellen"
      '
      'imgWeekly3
      '
      Me.imgWeekly3.Cursor = System.Windows.Forms.Cursors.Hand
      Me.imgWeekly3.Image = CType(resources.GetObject("imgWeekly3.Image"), System.Drawing.Image)
      Me.imgWeekly3.Location = New System.Drawing.Point(235, 456)
      Me.imgWeekly3.Name = "imgWeekly3"
      Me.imgWeekly3.Size = New System.Drawing.Size(104, 47)
      Me.imgWeekly3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
      Me.imgWeekly3.TabIndex = 39
      Me.imgWeekly3.TabStop = False
      Me.imgWeekly3.Visible = False
      '
      'imgWeekly2
      '
      Me.imgWeekly2.Cursor = System.Windows.Forms.Cursors.Hand
      Me.imgWeekly2.Image = CType(resources.GetObject("imgWeekly2.Image"), System.Drawing.Image)
      Me.imgWeekly2.Location = New System.Drawing.Point(129, 455)
      Me.imgWeekly2.Name = "imgWeekly2"
      Me.imgWeekly2.Size = New System.Drawing.Size(100, 44)
      Me.imgWeekly2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
      Me.imgWeekly2.TabIndex = 38
      Me.imgWeekly2.TabStop = False
      Me.imgWeekly2.Visible = False
      '
      'btnDone
      '
      Me.btnDone.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnDone.Location = New System.Drawing.Point(613, 380)
      Me.btnDone.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
      Me.btnDone.Name = "btnDone"
      Me.btnDone.Size = New System.Drawing.Size(100, 30)
      Me.btnDone.TabIndex = 37
      Me.btnDone.Tag = "Schließen|Zurück...|Close|Return..."
      Me.ttForm.SetToolTip(Me.btnDone, "Dialog schließen, zurück...")
      Me.btnDone.Values.Text = "Schließen"
      '
      'imgWeekly1
      '
      Me.imgWeekly1.Cursor = System.Windows.Forms.Cursors.Hand
      Me.imgWeekly1.Image = CType(resources.GetObject("imgWeekly1.Image"), System.Drawing.Image)
      Me.imgWeekly1.Location = New System.Drawing.Point(19, 455)
      Me.imgWeekly1.Name = "imgWeekly1"
      Me.imgWeekly1.Size = New System.Drawing.Size(104, 34)
      Me.imgWeekly1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
      Me.imgWeekly1.TabIndex = 37
      Me.imgWeekly1.TabStop = False
      Me.imgWeekly1.Visible = False
      '
      'imgWeekly4
      '
      Me.imgWeekly4.Cursor = System.Windows.Forms.Cursors.Hand
      Me.imgWeekly4.Image = CType(resources.GetObject("imgWeekly4.Image"), System.Drawing.Image)
      Me.imgWeekly4.Location = New System.Drawing.Point(345, 456)
      Me.imgWeekly4.Name = "imgWeekly4"
      Me.imgWeekly4.Size = New System.Drawing.Size(100, 33)
      Me.imgWeekly4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
      Me.imgWeekly4.TabIndex = 36
      Me.imgWeekly4.TabStop = False
      Me.imgWeekly4.Visible = False
      '
      'frmKTKInfo
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.CancelButton = Me.btnDone
      Me.ClientSize = New System.Drawing.Size(724, 422)
      Me.Controls.Add(Me.pnlMain)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmKTKInfo"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.StateCommon.Header.Content.ShortText.Prefix = ComponentFactory.Krypton.Toolkit.PaletteTextHotkeyPrefix.None
      Me.Text = "Info:"
      Me.TextExtra = ""
      CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
      Me.pnlMain.ResumeLayout(False)
      Me.pnlMain.PerformLayout()
      CType(Me.imgWeekly0, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.imgWeekly5, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.imgWeekly3, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.imgWeekly2, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.imgWeekly1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.imgWeekly4, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents btnDone As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents ttForm As System.Windows.Forms.ToolTip
    Friend WithEvents btnShowOrder As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents ilIcons As System.Windows.Forms.ImageList
    Friend WithEvents imgWeekly5 As System.Windows.Forms.PictureBox
    Friend WithEvents imgWeekly3 As System.Windows.Forms.PictureBox
    Friend WithEvents imgWeekly2 As System.Windows.Forms.PictureBox
    Friend WithEvents imgWeekly1 As System.Windows.Forms.PictureBox
    Friend WithEvents imgWeekly4 As System.Windows.Forms.PictureBox
    Friend WithEvents lblProdukt As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblCR As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblProg As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents lblKatAnforderung As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblAdr As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents llInfoMail As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTTD As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblSytaTix As System.Windows.Forms.LinkLabel
    Friend WithEvents imgWeekly0 As System.Windows.Forms.PictureBox
    Friend WithEvents lblWerbung As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents urlAbo As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents llServiceMail As System.Windows.Forms.LinkLabel
    Friend WithEvents urlToolsKatalog As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTools As System.Windows.Forms.Label
    Friend WithEvents btnHelp As ComponentFactory.Krypton.Toolkit.KryptonButton
End Class
