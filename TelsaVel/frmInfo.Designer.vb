<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfo))
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.llServiceMail = New System.Windows.Forms.LinkLabel()
        Me.urlToolsKatalog = New System.Windows.Forms.LinkLabel()
        Me.lblTools = New System.Windows.Forms.Label()
        Me.lblAddInWorld = New System.Windows.Forms.LinkLabel()
        Me.lblTTD = New System.Windows.Forms.Label()
        Me.lblAdr = New System.Windows.Forms.Label()
        Me.lblProg = New System.Windows.Forms.Label()
        Me.lblCR = New System.Windows.Forms.Label()
        Me.lblProdukt = New System.Windows.Forms.Label()
        Me.btnShowOrder = New System.Windows.Forms.Button()
        Me.btnDone = New System.Windows.Forms.Button()
        Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
        Me.ilIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Tag = ""
        Me.ttForm.SetToolTip(Me.btnHelp, resources.GetString("btnHelp.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        Me.Label1.UseMnemonic = False
        '
        'llServiceMail
        '
        resources.ApplyResources(Me.llServiceMail, "llServiceMail")
        Me.llServiceMail.BackColor = System.Drawing.Color.Transparent
        Me.llServiceMail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.llServiceMail.Name = "llServiceMail"
        Me.llServiceMail.TabStop = True
        Me.llServiceMail.Tag = ""
        Me.ttForm.SetToolTip(Me.llServiceMail, resources.GetString("llServiceMail.ToolTip"))
        Me.llServiceMail.UseMnemonic = False
        '
        'urlToolsKatalog
        '
        resources.ApplyResources(Me.urlToolsKatalog, "urlToolsKatalog")
        Me.urlToolsKatalog.BackColor = System.Drawing.Color.Transparent
        Me.urlToolsKatalog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.urlToolsKatalog.Name = "urlToolsKatalog"
        Me.urlToolsKatalog.TabStop = True
        Me.ttForm.SetToolTip(Me.urlToolsKatalog, resources.GetString("urlToolsKatalog.ToolTip"))
        '
        'lblTools
        '
        resources.ApplyResources(Me.lblTools, "lblTools")
        Me.lblTools.BackColor = System.Drawing.Color.Transparent
        Me.lblTools.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTools.Name = "lblTools"
        Me.lblTools.UseMnemonic = False
        '
        'lblAddInWorld
        '
        resources.ApplyResources(Me.lblAddInWorld, "lblAddInWorld")
        Me.lblAddInWorld.BackColor = System.Drawing.Color.Transparent
        Me.lblAddInWorld.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAddInWorld.Name = "lblAddInWorld"
        Me.lblAddInWorld.TabStop = True
        Me.lblAddInWorld.Tag = ""
        Me.ttForm.SetToolTip(Me.lblAddInWorld, resources.GetString("lblAddInWorld.ToolTip"))
        '
        'lblTTD
        '
        resources.ApplyResources(Me.lblTTD, "lblTTD")
        Me.lblTTD.Name = "lblTTD"
        '
        'lblAdr
        '
        resources.ApplyResources(Me.lblAdr, "lblAdr")
        Me.lblAdr.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAdr.ForeColor = System.Drawing.Color.Black
        Me.lblAdr.Name = "lblAdr"
        '
        'lblProg
        '
        resources.ApplyResources(Me.lblProg, "lblProg")
        Me.lblProg.ForeColor = System.Drawing.Color.Gray
        Me.lblProg.Name = "lblProg"
        Me.lblProg.UseMnemonic = False
        '
        'lblCR
        '
        resources.ApplyResources(Me.lblCR, "lblCR")
        Me.lblCR.Name = "lblCR"
        '
        'lblProdukt
        '
        resources.ApplyResources(Me.lblProdukt, "lblProdukt")
        Me.lblProdukt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProdukt.Name = "lblProdukt"
        Me.lblProdukt.UseMnemonic = False
        '
        'btnShowOrder
        '
        resources.ApplyResources(Me.btnShowOrder, "btnShowOrder")
        Me.btnShowOrder.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnShowOrder.Name = "btnShowOrder"
        Me.btnShowOrder.Tag = ""
        '
        'btnDone
        '
        resources.ApplyResources(Me.btnDone, "btnDone")
        Me.btnDone.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Tag = ""
        Me.ttForm.SetToolTip(Me.btnDone, resources.GetString("btnDone.ToolTip"))
        '
        'ilIcons
        '
        Me.ilIcons.ImageStream = CType(resources.GetObject("ilIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.ilIcons.Images.SetKeyName(0, "MailEdit")
        '
        'frmInfo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnDone
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblProdukt)
        Me.Controls.Add(Me.llServiceMail)
        Me.Controls.Add(Me.btnDone)
        Me.Controls.Add(Me.urlToolsKatalog)
        Me.Controls.Add(Me.btnShowOrder)
        Me.Controls.Add(Me.lblTools)
        Me.Controls.Add(Me.lblCR)
        Me.Controls.Add(Me.lblProg)
        Me.Controls.Add(Me.lblAddInWorld)
        Me.Controls.Add(Me.lblAdr)
        Me.Controls.Add(Me.lblTTD)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnDone As System.Windows.Forms.Button
    Friend WithEvents ttForm As System.Windows.Forms.ToolTip
    Friend WithEvents btnShowOrder As System.Windows.Forms.Button
    Friend WithEvents lblProdukt As System.Windows.Forms.Label
    Friend WithEvents lblCR As System.Windows.Forms.Label
    Friend WithEvents lblProg As System.Windows.Forms.Label
    Friend WithEvents lblAdr As System.Windows.Forms.Label
    Friend WithEvents lblTTD As System.Windows.Forms.Label
    Friend WithEvents lblAddInWorld As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents llServiceMail As System.Windows.Forms.LinkLabel
    Friend WithEvents urlToolsKatalog As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTools As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ilIcons As System.Windows.Forms.ImageList
End Class
