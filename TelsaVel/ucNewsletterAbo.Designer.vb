<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucNewsletterAbo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucNewsletterAbo))
        Me.btnWeeklyOrder = New System.Windows.Forms.Button()
        Me.txtEMailWeekly = New System.Windows.Forms.TextBox()
        Me.lblWeekly = New System.Windows.Forms.Label()
        Me.picWeekly = New System.Windows.Forms.PictureBox()
        Me.ttForm = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.picWeekly, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnWeeklyOrder
        '
        resources.ApplyResources(Me.btnWeeklyOrder, "btnWeeklyOrder")
        Me.btnWeeklyOrder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnWeeklyOrder.Name = "btnWeeklyOrder"
        Me.ttForm.SetToolTip(Me.btnWeeklyOrder, resources.GetString("btnWeeklyOrder.ToolTip"))
        Me.btnWeeklyOrder.UseVisualStyleBackColor = True
        '
        'txtEMailWeekly
        '
        resources.ApplyResources(Me.txtEMailWeekly, "txtEMailWeekly")
        Me.txtEMailWeekly.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEMailWeekly.ForeColor = System.Drawing.Color.Gray
        Me.txtEMailWeekly.Name = "txtEMailWeekly"
        Me.ttForm.SetToolTip(Me.txtEMailWeekly, resources.GetString("txtEMailWeekly.ToolTip"))
        '
        'lblWeekly
        '
        resources.ApplyResources(Me.lblWeekly, "lblWeekly")
        Me.lblWeekly.Name = "lblWeekly"
        Me.ttForm.SetToolTip(Me.lblWeekly, resources.GetString("lblWeekly.ToolTip"))
        '
        'picWeekly
        '
        resources.ApplyResources(Me.picWeekly, "picWeekly")
        Me.picWeekly.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picWeekly.Image = My.Resources.ucNewsletterAboRes.ucNewsletterAboRes.ExcelWeekly
        Me.picWeekly.Name = "picWeekly"
        Me.picWeekly.TabStop = False
        Me.ttForm.SetToolTip(Me.picWeekly, resources.GetString("picWeekly.ToolTip"))
        '
        'ucNewsletterAbo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.picWeekly)
        Me.Controls.Add(Me.btnWeeklyOrder)
        Me.Controls.Add(Me.txtEMailWeekly)
        Me.Controls.Add(Me.lblWeekly)
        Me.Name = "ucNewsletterAbo"
        Me.ttForm.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.picWeekly, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnWeeklyOrder As Button
    Friend WithEvents txtEMailWeekly As TextBox
    Friend WithEvents lblWeekly As Label
    Friend WithEvents picWeekly As PictureBox
    Friend WithEvents ttForm As ToolTip
End Class
