''' <summary>
''' The form behind modMsgBoxExInpBoxEx.MsgBoxEx. MsgBoxEx sets the texts, shows and places the
''' buttons btn1..btn4 and reads the result from Tag after the dialog closes: the 1-based button
''' number, plus 256 when the visible checkbox is ticked, and 0 when the box is closed otherwise.
''' </summary>
Public Class frmMsgBoxEx

    Public Sub New()
        InitializeComponent()

        InitBoxIcons(ilIcons, picInfo)
        ' MsgBoxEx sets the title only when one is passed.
        Me.Text = txtTitel
    End Sub

    Private Sub frmMsgBoxEx_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Closing with the window's X (or Esc without CancelButton) answers 0.
        Me.Tag = 0
    End Sub

    ''' <summary>
    ''' Visible is only reliable once the form is shown, so the size is fitted here: buttons that
    ''' MsgBoxEx placed left of the margin are moved right, and the form grows to hold the prompt,
    ''' the checkbox and the button row.
    ''' </summary>
    Private Sub frmMsgBoxEx_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim btn As Control
        Dim n As Integer
        Dim intMinLeft As Integer = Integer.MaxValue
        Dim intRight As Integer = lblPrompt.Right
        Dim intBottom As Integer = lblPrompt.Bottom
        Dim intMargin As Integer = IIf(picInfo.Visible, picInfo.Right, 0) + 16

        On Error Resume Next

        For n = 1 To 4
            btn = Me.Controls("btn" & n)
            If btn.Visible Then intMinLeft = Math.Min(intMinLeft, btn.Left)
        Next
        For n = 1 To 4
            btn = Me.Controls("btn" & n)
            If btn.Visible Then
                If intMinLeft < intMargin Then btn.Left = btn.Left + intMargin - intMinLeft
                intRight = Math.Max(intRight, btn.Right)
                intBottom = Math.Max(intBottom, btn.Bottom)
            End If
        Next
        If cbDontShow.Visible Then intRight = Math.Max(intRight, cbDontShow.Right)
        If picInfo.Visible Then intBottom = Math.Max(intBottom, picInfo.Bottom)

        Me.ClientSize = New Size(Math.Max(Me.ClientSize.Width, intRight + 12), intBottom + 12)
        If Me.StartPosition = FormStartPosition.CenterScreen Then Me.CenterToScreen()

        If Me.AcceptButton IsNot Nothing Then CType(Me.AcceptButton, Control).Focus()

        ' MsgBoxEx gives the time-out in whole seconds; the timer's default of 100 ms means none.
        If tmrAutoClose.Interval >= 1000 Then tmrAutoClose.Start()
    End Sub

    ''' <summary>
    ''' The prompt wraps at its MaximumSize width and grows downwards, so MsgBoxEx can stack the
    ''' checkbox and the buttons below it by its Height.
    ''' </summary>
    Private Sub lblPrompt_TextChanged(sender As Object, e As EventArgs) Handles lblPrompt.TextChanged, lblPrompt.FontChanged
        lblPrompt.Size = lblPrompt.GetPreferredSize(New Size(lblPrompt.MaximumSize.Width, 0))
    End Sub

    ''' <summary>
    ''' The buttons grow with their caption, so MsgBoxEx can place them by their Width.
    ''' </summary>
    Private Sub btn_TextChanged(sender As Object, e As EventArgs) Handles btn1.TextChanged, btn2.TextChanged, btn3.TextChanged, btn4.TextChanged
        sender.Width = Math.Max(75, TextRenderer.MeasureText(sender.Text, sender.Font).Width + 16)
    End Sub

    Private Sub btn_Click(sender As Object, e As EventArgs) Handles btn1.Click, btn2.Click, btn3.Click, btn4.Click
        Dim n As Integer = CInt(Mid(sender.Name, 4))

        If cbDontShow.Visible And cbDontShow.Checked Then n = n + 256
        Me.Tag = n
        Me.Close()
    End Sub

    Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
        If keyData = Keys.Escape AndAlso Me.CancelButton Is Nothing Then
            Me.Tag = 0
            Me.Close()
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' Time-out: the box closes as if the default button (or button 1 without one) was chosen.
    ''' </summary>
    Private Sub tmrAutoClose_Tick(sender As Object, e As EventArgs) Handles tmrAutoClose.Tick
        tmrAutoClose.Stop()
        If Me.AcceptButton IsNot Nothing Then
            Me.Tag = CInt(Mid(CType(Me.AcceptButton, Control).Name, 4))
        Else
            Me.Tag = 1
        End If
        Me.Close()
    End Sub

    Private Sub picInfo_Click(sender As Object, e As EventArgs) Handles picInfo.Click
        MsgBox(CStr(picInfo.Tag), MsgBoxStyle.Information, Me.Text)
    End Sub

End Class
