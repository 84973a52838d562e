<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ttForm As ToolTip
    Friend WithEvents picLogo As PictureBox
    Friend WithEvents btnHelp As Button
    Friend WithEvents btnInfo As Button
    Friend WithEvents btnLicense As Button
    Friend WithEvents btnDone As Button
    Friend WithEvents regMain As TabControl
    Friend WithEvents pgOptions As TabPage
    Friend WithEvents grpMisc As GroupBox
    Friend WithEvents ucCommOptions As ucCommonOptions
    Friend WithEvents lblDefFolderTXT As Label
    Friend WithEvents lblDefFolder As LinkLabel
    Friend WithEvents cbNoSound As CheckBox

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.btnLicense = New System.Windows.Forms.Button()
        Me.btnDone = New System.Windows.Forms.Button()
        Me.cbNoSound = New System.Windows.Forms.CheckBox()
        Me.regMain = New System.Windows.Forms.TabControl()
        Me.pgOptions = New System.Windows.Forms.TabPage()
        Me.grpMisc = New System.Windows.Forms.GroupBox()
        Me.lblDefFolder = New System.Windows.Forms.LinkLabel()
        Me.lblDefFolderTXT = New System.Windows.Forms.Label()
        Me.ucCommOptions = New TelsaVel.ucCommonOptions()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.regMain.SuspendLayout()
        Me.pgOptions.SuspendLayout()
        Me.grpMisc.SuspendLayout()
        Me.SuspendLayout()
        '
        'picLogo
        '
        resources.ApplyResources(Me.picLogo, "picLogo")
        Me.picLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picLogo.Name = "picLogo"
        Me.picLogo.TabStop = False
        Me.picLogo.Tag = ""
        Me.ttForm.SetToolTip(Me.picLogo, resources.GetString("picLogo.ToolTip"))
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        Me.ttForm.SetToolTip(Me.btnHelp, resources.GetString("btnHelp.ToolTip"))
        '
        'btnInfo
        '
        resources.ApplyResources(Me.btnInfo, "btnInfo")
        Me.btnInfo.Name = "btnInfo"
        Me.ttForm.SetToolTip(Me.btnInfo, resources.GetString("btnInfo.ToolTip"))
        '
        'btnLicense
        '
        resources.ApplyResources(Me.btnLicense, "btnLicense")
        Me.btnLicense.Name = "btnLicense"
        Me.ttForm.SetToolTip(Me.btnLicense, resources.GetString("btnLicense.ToolTip"))
        '
        'btnDone
        '
        resources.ApplyResources(Me.btnDone, "btnDone")
        Me.btnDone.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Tag = ""
        Me.ttForm.SetToolTip(Me.btnDone, resources.GetString("btnDone.ToolTip"))
        '
        'cbNoSound
        '
        resources.ApplyResources(Me.cbNoSound, "cbNoSound")
        Me.cbNoSound.Name = "cbNoSound"
        Me.ttForm.SetToolTip(Me.cbNoSound, resources.GetString("cbNoSound.ToolTip"))
        Me.cbNoSound.UseVisualStyleBackColor = True
        '
        'regMain
        '
        resources.ApplyResources(Me.regMain, "regMain")
        Me.regMain.Controls.Add(Me.pgOptions)
        Me.regMain.Name = "regMain"
        Me.regMain.SelectedIndex = 0
        Me.ttForm.SetToolTip(Me.regMain, resources.GetString("regMain.ToolTip"))
        '
        'pgOptions
        '
        resources.ApplyResources(Me.pgOptions, "pgOptions")
        Me.pgOptions.Controls.Add(Me.grpMisc)
        Me.pgOptions.Controls.Add(Me.ucCommOptions)
        Me.pgOptions.Name = "pgOptions"
        Me.ttForm.SetToolTip(Me.pgOptions, resources.GetString("pgOptions.ToolTip"))
        Me.pgOptions.UseVisualStyleBackColor = True
        '
        'grpMisc
        '
        resources.ApplyResources(Me.grpMisc, "grpMisc")
        Me.grpMisc.Controls.Add(Me.cbNoSound)
        Me.grpMisc.Controls.Add(Me.lblDefFolder)
        Me.grpMisc.Controls.Add(Me.lblDefFolderTXT)
        Me.grpMisc.Name = "grpMisc"
        Me.grpMisc.TabStop = False
        Me.ttForm.SetToolTip(Me.grpMisc, resources.GetString("grpMisc.ToolTip"))
        '
        'lblDefFolder
        '
        resources.ApplyResources(Me.lblDefFolder, "lblDefFolder")
        Me.lblDefFolder.Name = "lblDefFolder"
        Me.lblDefFolder.TabStop = True
        Me.ttForm.SetToolTip(Me.lblDefFolder, resources.GetString("lblDefFolder.ToolTip"))
        '
        'lblDefFolderTXT
        '
        resources.ApplyResources(Me.lblDefFolderTXT, "lblDefFolderTXT")
        Me.lblDefFolderTXT.Name = "lblDefFolderTXT"
        Me.ttForm.SetToolTip(Me.lblDefFolderTXT, resources.GetString("lblDefFolderTXT.ToolTip"))
        '
        'ucCommOptions
        '
        resources.ApplyResources(Me.ucCommOptions, "ucCommOptions")
        Me.ucCommOptions.ArrangeVertically = False
        Me.ucCommOptions.BackColor = System.Drawing.Color.Transparent
        Me.ucCommOptions.HideLanguageSettings = False
        Me.ucCommOptions.Name = "ucCommOptions"
        Me.ttForm.SetToolTip(Me.ucCommOptions, resources.GetString("ucCommOptions.ToolTip"))
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.regMain)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnInfo)
        Me.Controls.Add(Me.btnLicense)
        Me.Controls.Add(Me.btnDone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.ShowIcon = False
        Me.ttForm.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.regMain.ResumeLayout(False)
        Me.pgOptions.ResumeLayout(False)
        Me.pgOptions.PerformLayout()
        Me.grpMisc.ResumeLayout(False)
        Me.grpMisc.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
