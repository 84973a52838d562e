Imports System.Text.RegularExpressions

Public Class ucNewsletterAbo
    ''' <summary>
    ''' Holds the newsletter page address that InitDialog picks; the picture click opens it and the
    ''' order button's tooltip shows it, so InitDialog must run first, as the Load handler ensures.
    ''' </summary>
    Dim strURL As String = ""
    Private Sub ucNewsletterAbo_Load(sender As Object, e As EventArgs) Handles Me.Load
        InitDialog()
    End Sub

    Public Sub InitDialog()
        ' With this in effect, a failing step, such as a missing resource, is skipped and the
        ' remaining layout and tooltips are still applied.
        On Error Resume Next

        Dim AppName As String = GetApplicationName()

        ' InStr gives the position of the name in the pipe-separated list, or 0 when it is absent;
        ' for example "Excel" is found at 8, giving ".../excel-weekly.newsletter.php", while an
        ' unlisted host falls back to the Office Insider page.
        Select Case InStr("Access|Excel|Outlook|Word", AppName)
            Case 0
                strURL = "http://www.newsletter-portal.example/newsletter/office-insider.newsletter.php"
            Case Else
                strURL = "http://www.newsletter-portal.example/newsletter/" & AppName.ToLower() & "-weekly.newsletter.php"
        End Select

        ' Unlike the URL choice above, this needs an exact name match; anything else shows the
        ' Office Insider image.
        Select Case AppName
            Case "Access"
                picWeekly.Image = My.Resources.ucNewsletterAboRes.ucNewsletterAboRes.AccessWeekly
            Case "Excel"
                picWeekly.Image = My.Resources.ucNewsletterAboRes.ucNewsletterAboRes.ExcelWeekly
            Case "Outlook"
                picWeekly.Image = My.Resources.ucNewsletterAboRes.ucNewsletterAboRes.OutlookWeekly
            Case "Word"
                picWeekly.Image = My.Resources.ucNewsletterAboRes.ucNewsletterAboRes.WordWeekly
            Case Else
                picWeekly.Image = My.Resources.ucNewsletterAboRes.ucNewsletterAboRes.OfficeInsider
        End Select
        ' The controls are stacked top to bottom with 6-pixel gaps, each placed from the bounds of
        ' the one before, so this order must be kept; the control's height then ends just below
        ' the text box.
        picWeekly.Top = 20
        lblWeekly.Top = picWeekly.Bounds.Bottom + 6
        lblWeekly.Left = picWeekly.Left

        txtEMailWeekly.Top = lblWeekly.Bounds.Bottom + 6
        txtEMailWeekly.Left = lblWeekly.Left
        btnWeeklyOrder.Top = txtEMailWeekly.Top
        btnWeeklyOrder.Left = txtEMailWeekly.Bounds.Right + 6
        Me.Height = txtEMailWeekly.Bounds.Bottom + 6

        lblWeekly.Text = String.Format(My.Resources.ucNewsletterAboRes.ucNewsletterAboRes.txtNewsletterLabel, AppName)
        ' The text box starts with prompt text, and the focus handlers below switch it between
        ' black while editing and gray otherwise.
        txtEMailWeekly.Text = My.Resources.ucNewsletterAboRes.ucNewsletterAboRes.txtYourEMailAddr

        ttForm.SetToolTip(picWeekly,
          My.Resources.ucNewsletterAboRes.ucNewsletterAboRes.MoreInfosTT)

        ttForm.SetToolTip(txtEMailWeekly,
          String.Format(My.Resources.ucNewsletterAboRes.ucNewsletterAboRes.EnterEMailAddrTT, AppName))

        ttForm.SetToolTip(btnWeeklyOrder,
          String.Format(My.Resources.ucNewsletterAboRes.ucNewsletterAboRes.NewsletterUrlTT, strURL))

        DoEvents()
    End Sub

    Private Sub picWeekly_Click(sender As Object, e As EventArgs) Handles picWeekly.Click
        runURL(strURL, ProcessWindowStyle.Maximized, False)
    End Sub

    Private Sub txtEMailWeekly_TextChanged(sender As Object, e As EventArgs) Handles txtEMailWeekly.TextChanged
    End Sub

    Private Sub txtEMailWeekly_GotFocus(sender As Object, e As EventArgs) Handles txtEMailWeekly.GotFocus
        txtEMailWeekly.ForeColor = Color.Black
    End Sub

    Private Sub txtEMailWeekly_LostFocus(sender As Object, e As EventArgs) Handles txtEMailWeekly.LostFocus
        txtEMailWeekly.ForeColor = Color.Gray
    End Sub

    Private Sub btnWeeklyOrder_Click(sender As Object, e As EventArgs) Handles btnWeeklyOrder.Click
        ' Appending "" turns a Nothing text into an empty string before matching.
        Dim EMailAddr As String = txtEMailWeekly.Text & ""
        Dim ps As New ProcessStartInfo
        On Error Resume Next
        DoEvents()
        Cursor.Current = Cursors.WaitCursor
        DoEvents()
        If Not Regex.IsMatch(EMailAddr, "^([0-9a-zA-Z]([-\.\w]*[0-9a-zA-Z])*@([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,9})$") Then
            MsgBox(String.Format(My.Resources.ucNewsletterAboRes.ucNewsletterAboRes.ErrInvalidEMail, EMailAddr), MsgBoxStyle.Exclamation, txtTitel)
            Exit Sub
        End If

        With ps
            .Verb = "open"
            .WindowStyle = ProcessWindowStyle.Maximized

            .FileName = "https://subscribe.newsletter-portal.example/?source=add-in&target=" &
                GetApplicationName().ToLower() &
                "-weekly&email=" & EMailAddr

            ' Shell execution hands the URL to the system's default handler for the "open" verb.
            .UseShellExecute = True
        End With

        Process.Start(ps)
        DoEvents()
        Cursor.Current = Cursors.Default
        DoEvents()

    End Sub
End Class
