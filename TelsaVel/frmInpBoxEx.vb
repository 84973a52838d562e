''' <summary>
''' The form behind modMsgBoxExInpBoxEx.InpBoxEx. InpBoxEx sets the texts and stacks the controls;
''' the answer is left in Tag: the typed text after OK, "" after Cancel, Esc or the window's X.
''' </summary>
Public Class frmInpBoxEx

    Public Sub New()
        InitializeComponent()

        InitBoxIcons(ilIcons, picInfo)
        ' InpBoxEx sets the OK text, not this one.
        If CurrLang <> 0 Then btnCancel.Text = "Cancel"
    End Sub

    Private Sub frmInpBoxEx_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Tag = ""
        ' InpBoxEx placed the buttons last, below the other controls.
        Me.ClientSize = New Size(Me.ClientSize.Width, btnOK.Bottom + 12)
        If Me.StartPosition = FormStartPosition.CenterScreen Then Me.CenterToScreen()
        txtInput.SelectAll()
    End Sub

    ''' <summary>
    ''' The prompt keeps its width (InpBoxEx gives it to txtInput) and grows downwards.
    ''' </summary>
    Private Sub lblPrompt_TextChanged(sender As Object, e As EventArgs) Handles lblPrompt.TextChanged, lblPrompt.FontChanged
        lblPrompt.Height = lblPrompt.GetPreferredSize(New Size(lblPrompt.Width, 0)).Height
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Tag = txtInput.Text
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Tag = ""
        Me.Close()
    End Sub

    Private Sub picInfo_Click(sender As Object, e As EventArgs) Handles picInfo.Click
        MsgBox(CStr(picInfo.Tag), MsgBoxStyle.Information, Me.Text)
    End Sub

End Class
