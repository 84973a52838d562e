<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class adxFormAutoMove
    Inherits AddinExpress.OL.ADXOlForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(adxFormAutoMove))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSender = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lvDefs = New System.Windows.Forms.ListView()
        Me.chDescr = New System.Windows.Forms.ColumnHeader()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.ucOlW = New ucNewsletterAbo()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.btnDone = New System.Windows.Forms.Button()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.grpSettings = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.lblFolder = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAddDef = New System.Windows.Forms.Button()
        Me.btnDelDef = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlpMain.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.grpSettings.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ttForm.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'txtSender
        '
        resources.ApplyResources(Me.txtSender, "txtSender")
        Me.txtSender.Name = "txtSender"
        Me.ttForm.SetToolTip(Me.txtSender, resources.GetString("txtSender.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.ttForm.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'lvDefs
        '
        resources.ApplyResources(Me.lvDefs, "lvDefs")
        Me.lvDefs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvDefs.CheckBoxes = True
        Me.lvDefs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chDescr})
        Me.lvDefs.FullRowSelect = True
        Me.lvDefs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvDefs.HideSelection = False
        Me.lvDefs.Name = "lvDefs"
        Me.ttForm.SetToolTip(Me.lvDefs, resources.GetString("lvDefs.ToolTip"))
        Me.lvDefs.UseCompatibleStateImageBehavior = False
        Me.lvDefs.View = System.Windows.Forms.View.Details
        '
        'chDescr
        '
        resources.ApplyResources(Me.chDescr, "chDescr")
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ttForm.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'tlpMain
        '
        resources.ApplyResources(Me.tlpMain, "tlpMain")
        Me.tlpMain.Controls.Add(Me.ucOlW, 0, 2)
        Me.tlpMain.Controls.Add(Me.pnlButtons, 0, 1)
        Me.tlpMain.Controls.Add(Me.pnlTop, 0, 0)
        Me.tlpMain.Name = "tlpMain"
        Me.ttForm.SetToolTip(Me.tlpMain, resources.GetString("tlpMain.ToolTip"))
        '
        'ucOlW
        '
        resources.ApplyResources(Me.ucOlW, "ucOlW")
        Me.ucOlW.Name = "ucOlW"
        Me.ttForm.SetToolTip(Me.ucOlW, resources.GetString("ucOlW.ToolTip"))
        '
        'pnlButtons
        '
        resources.ApplyResources(Me.pnlButtons, "pnlButtons")
        Me.pnlButtons.Controls.Add(Me.btnOptions)
        Me.pnlButtons.Controls.Add(Me.btnDone)
        Me.pnlButtons.Name = "pnlButtons"
        Me.ttForm.SetToolTip(Me.pnlButtons, resources.GetString("pnlButtons.ToolTip"))
        '
        'btnOptions
        '
        resources.ApplyResources(Me.btnOptions, "btnOptions")
        Me.btnOptions.Name = "btnOptions"
        Me.ttForm.SetToolTip(Me.btnOptions, resources.GetString("btnOptions.ToolTip"))
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'btnDone
        '
        resources.ApplyResources(Me.btnDone, "btnDone")
        Me.btnDone.Name = "btnDone"
        Me.ttForm.SetToolTip(Me.btnDone, resources.GetString("btnDone.ToolTip"))
        Me.btnDone.UseVisualStyleBackColor = True
        '
        'pnlTop
        '
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.Controls.Add(Me.grpSettings)
        Me.pnlTop.Controls.Add(Me.Label3)
        Me.pnlTop.Controls.Add(Me.btnAddDef)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.btnDelDef)
        Me.pnlTop.Controls.Add(Me.lvDefs)
        Me.pnlTop.Controls.Add(Me.PictureBox2)
        Me.pnlTop.Name = "pnlTop"
        Me.ttForm.SetToolTip(Me.pnlTop, resources.GetString("pnlTop.ToolTip"))
        '
        'grpSettings
        '
        resources.ApplyResources(Me.grpSettings, "grpSettings")
        Me.grpSettings.Controls.Add(Me.Label5)
        Me.grpSettings.Controls.Add(Me.txtDescr)
        Me.grpSettings.Controls.Add(Me.Label4)
        Me.grpSettings.Controls.Add(Me.txtSender)
        Me.grpSettings.Controls.Add(Me.lblFolder)
        Me.grpSettings.Controls.Add(Me.Label2)
        Me.grpSettings.Name = "grpSettings"
        Me.grpSettings.TabStop = False
        Me.ttForm.SetToolTip(Me.grpSettings, resources.GetString("grpSettings.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.ttForm.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'txtDescr
        '
        resources.ApplyResources(Me.txtDescr, "txtDescr")
        Me.txtDescr.Name = "txtDescr"
        Me.ttForm.SetToolTip(Me.txtDescr, resources.GetString("txtDescr.ToolTip"))
        '
        'lblFolder
        '
        resources.ApplyResources(Me.lblFolder, "lblFolder")
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.TabStop = True
        Me.ttForm.SetToolTip(Me.lblFolder, resources.GetString("lblFolder.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.ttForm.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'btnAddDef
        '
        resources.ApplyResources(Me.btnAddDef, "btnAddDef")
        Me.btnAddDef.Name = "btnAddDef"
        Me.ttForm.SetToolTip(Me.btnAddDef, resources.GetString("btnAddDef.ToolTip"))
        Me.btnAddDef.UseVisualStyleBackColor = True
        '
        'btnDelDef
        '
        resources.ApplyResources(Me.btnDelDef, "btnDelDef")
        Me.btnDelDef.Name = "btnDelDef"
        Me.ttForm.SetToolTip(Me.btnDelDef, resources.GetString("btnDelDef.ToolTip"))
        Me.btnDelDef.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.ttForm.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'adxFormAutoMove
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.tlpMain)
        Me.Name = "adxFormAutoMove"
        Me.ttForm.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.grpSettings.ResumeLayout(False)
        Me.grpSettings.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ucOlW As ucNewsletterAbo
    Friend WithEvents ttForm As System.Windows.Forms.ToolTip
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnDone As System.Windows.Forms.Button
    Friend WithEvents lvDefs As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtSender As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents btnAddDef As System.Windows.Forms.Button
    Friend WithEvents btnDelDef As System.Windows.Forms.Button
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblFolder As System.Windows.Forms.LinkLabel
    Friend WithEvents chDescr As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpSettings As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
End Class
