<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCommonOptions
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucCommonOptions))
        Me.grpLanguage = New System.Windows.Forms.GroupBox()
        Me.rbGerman = New System.Windows.Forms.RadioButton()
        Me.rbEnglish = New System.Windows.Forms.RadioButton()
        Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpLanguage.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLanguage
        '
        resources.ApplyResources(Me.grpLanguage, "grpLanguage")
        Me.grpLanguage.BackColor = System.Drawing.Color.Transparent
        Me.grpLanguage.Controls.Add(Me.rbGerman)
        Me.grpLanguage.Controls.Add(Me.rbEnglish)
        Me.grpLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpLanguage.Name = "grpLanguage"
        Me.grpLanguage.TabStop = False
        '
        'rbGerman
        '
        resources.ApplyResources(Me.rbGerman, "rbGerman")
        Me.rbGerman.AutoSize = True
        Me.rbGerman.Location = New System.Drawing.Point(12, 20)
        Me.rbGerman.Name = "rbGerman"
        Me.rbGerman.TabIndex = 0
        Me.ttForm.SetToolTip(Me.rbGerman, resources.GetString("rbGerman.ToolTip"))
        Me.rbGerman.UseVisualStyleBackColor = True
        '
        'rbEnglish
        '
        resources.ApplyResources(Me.rbEnglish, "rbEnglish")
        Me.rbEnglish.AutoSize = True
        Me.rbEnglish.Location = New System.Drawing.Point(120, 20)
        Me.rbEnglish.Name = "rbEnglish"
        Me.rbEnglish.TabIndex = 1
        Me.ttForm.SetToolTip(Me.rbEnglish, resources.GetString("rbEnglish.ToolTip"))
        Me.rbEnglish.UseVisualStyleBackColor = True
        '
        'ucCommonOptions
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.grpLanguage)
        Me.Name = "ucCommonOptions"
        Me.Size = New System.Drawing.Size(240, 52)
        Me.grpLanguage.ResumeLayout(False)
        Me.grpLanguage.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpLanguage As GroupBox
    Friend WithEvents rbGerman As RadioButton
    Friend WithEvents rbEnglish As RadioButton
    Friend WithEvents ttForm As ToolTip
End Class
