' Runs an info dialog that sets its caption from the global title text, translates its controls
' and then builds one of two layouts depending on CurrLang. When CurrLang is 1 it hides several
' labels, halves the width and clears tooltips. For any other value it picks a newsletter name,
' image and two link targets from the host application's name. The click handlers later open the
' URLs that Load stored in the controls' Tag properties, so those links only work after Load has
' filled them in.
Imports TelsaVel.modMsgBoxExInpBoxEx

Public Class frmKTKInfo

    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

    Private Sub frmKTKInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
' Any failing statement below is skipped and Load carries on with the next one, so one bad setting
' never stops the dialog from opening.
On Error Resume Next

' The title is split at its last space: the part before it becomes the caption with doubled
' ampersands undone. For example, "A && B 2.1" gives "A & B". If there is no space, Left gets -1
' and raises an error, which is skipped, so the caption stays unchanged.
Me.Text = Replace(Strings.Left(txtTitel, InStrRev(txtTitel, " ") - 1), "&&", "&")
' The word after the last space, "2.1" in that example, goes into the extra text, followed by the
' build and the bitness text.
Me.TextExtra = Mid(txtTitel, InStrRev(txtTitel, " ") + 1) & GetBuild() & gstrOffBitness

TranslateControls(Me.Controls, ttForm)

btnShowOrder.Text = IIf(CurrLang = 0, "Pro-Version bestellen", "Order Pro version")

btnHelp.Visible = HasHelp


Dim strAppName As String

Dim strWeeklyName As String
Dim strURL As String

' The BestellDOC setting is read first, and BestellURL is used only when BestellDOC is empty.
strURL = GetSetting(txtApp, txtSect, "BestellDOC", "")
If strURL = "" Then strURL = GetSetting(txtApp, txtSect, "BestellURL", "")
btnShowOrder.Visible = strURL <> "" Or True

lblProdukt.Text = txtProgName
lblCR.Text = CStr(Year(Now)) & " © DranoNia Publishing, Karl Muster"

' Only the value 1 selects this branch; every other CurrLang value falls through to the Else
' branch.
If CurrLang = 1 Then ' English version

    lblKatAnforderung.Visible = False
    lblProg.Text = "Programing & Documentation" & vbNewLine & "Hans Beispiel, Anna Muster" & vbNewLine & "Max Mustermann"
    lblAdr.Text = "DranoNia Publishing, Karl Muster" & vbNewLine & "D-12345 Musterstadt" & vbNewLine & "Fax: +49-1234-567890"
    lblTTD.Visible = False
    lblSytaTix.Visible = False

    btnHelp.Text = "Help"

    ' Width / 2 is a Double and is rounded back to an Integer, so 601 becomes 300 because .5
    ' rounds to even.
    Width = Width / 2

    Dim ctl As Control
    ' This loop walks only the form's direct children, so controls nested inside containers keep
    ' their tooltips.
    For Each ctl In Controls
        ttForm.SetToolTip(ctl, "")
    Next ' ctl

Else ' German version

    strAppName = GetApplicationName()

    ' Unknown host names keep strAppName as it is but get the generic newsletter name.
    Select Case strAppName
        Case "Outlook"
            strWeeklyName = "Outlook Weekly"
        Case "Word"
            strWeeklyName = "Word Weekly"
        Case "Excel"
            strWeeklyName = "Excel Weekly"
        Case "Access"
            strWeeklyName = "Access Weekly"
        Case Else
            strWeeklyName = "Office-Insider"
    End Select

    strWeeklyName = "DranoNia " & strWeeklyName
    lblWerbung.Text = "Nutzen Sie " & strAppName & " in Zukunft noch effektiver: " & strWeeklyName & " bietet jede Woche nützliche Tipps und Problem-lösungen rund um alle aktuellen " & strAppName & "-Versionen. Sie erhalten den Newsletter kostenlos per E-Mail zugeschickt und können individuelle Fragen zu Microsoft " & strAppName & " direkt an die Redaktion richten."

    ' Select Case
    Select Case strAppName

        Case "Outlook"
            imgWeekly0.Image = imgWeekly1.Image
            imgWeekly0.Tag = "http://www.dranonia.example/newsletter/outlook-weekly.newsletter.php"
            urlToolsKatalog.Tag = "http://www.plugin-galerie.example/katalog#outlook"

        Case "Word"
            imgWeekly0.Image = imgWeekly2.Image
            imgWeekly0.Tag = "http://www.dranonia.example/newsletter/word-weekly.newsletter.php"
            urlToolsKatalog.Tag = "http://www.plugin-galerie.example/katalog#word"

        Case "Excel"
            imgWeekly0.Image = imgWeekly3.Image
            imgWeekly0.Tag = "http://www.dranonia.example/newsletter/excel-weekly.newsletter.php"
            urlToolsKatalog.Tag = "http://www.plugin-galerie.example/katalog#excel"

        Case "Access"
            imgWeekly0.Image = imgWeekly4.Image
            imgWeekly0.Tag = "http://www.dranonia.example/newsletter/access-weekly.newsletter.php"
            urlToolsKatalog.Tag = "http://www.plugin-galerie.example/katalog#access"

        Case "Office"
            imgWeekly0.Image = imgWeekly5.Image
            imgWeekly0.Tag = "http://www.dranonia.example/newsletter/office-insider.newsletter.php"
            urlToolsKatalog.Tag = "http://www.plugin-galerie.example/katalog"

    End Select

    ttForm.SetToolTip(imgWeekly0, " Weitere Informationen zu " & strWeeklyName & "...")
    ttForm.SetToolTip(urlAbo, " Klicken Sie hier, um das kostenlose " & strWeeklyName & "-Abo zu bestellen...")
    ' The subscribe link reuses the image's target, so both open the same page.
    urlAbo.Tag = imgWeekly0.Tag

    lblTools.Text = "Weitere " & strAppName & "-Tools " & vbNewLine & "von DranoNia Publishing:"
    urlToolsKatalog.Text = strAppName & "-Katalog"
    ttForm.SetToolTip(urlToolsKatalog, " Klicken Sie hier, um unseren " & strAppName & "-Katalog anzuzeigen...")

    ' The label is stacked 5 pixels below the image and the link 5 pixels below the label; an
    ' image at top 10 with height 80 puts the label at 95.
    lblWerbung.Top = imgWeekly0.Top + imgWeekly0.Height + 5
    urlAbo.Top = lblWerbung.Top + lblWerbung.Height + 5
End If

End Sub

Private Sub btndone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
Me.Close()
End Sub

Private Sub btnShowOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowOrder.Click
ShowOrder()
End Sub

Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
ShowHelp()
End Sub

Private Sub lblSytaTix_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSytaTix.LinkClicked
runURL("http://www.plugin-galerie.example/katalog", ProcessWindowStyle.Maximized, False)
End Sub

Private Sub llInfoMail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llInfoMail.LinkClicked
Dim str As String
' The mail subject follows the language: CurrLang 0 gets the German text and any other value gets
' the English one.
str = IIf(CurrLang = 0, "Kataloganforderung...", "Infos...")
runURL("mailto:katalog@dranonia.example?Subject=" & str, ProcessWindowStyle.Maximized, False)
End Sub

Private Sub picLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.Click
runURL("http://www.dranonia.example", ProcessWindowStyle.Maximized, False)
End Sub

Private Sub urlAbo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles urlAbo.LinkClicked
runURL(urlAbo.Tag, ProcessWindowStyle.Maximized, False)
End Sub

Private Sub llServiceMail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llServiceMail.LinkClicked
' In Outlook no mailto link is opened. A return value of 1 means the first button was chosen,
' which copies the service address to the clipboard.
If GetApplicationName() = "Outlook" Then

    If MsgBoxEx("Funktion kann in Outlook aus technischen Gründen nicht genutzt werden. Bitte rufen Sie die Funktion 'Neue Nachricht' auf und adressieren Sie die Nachricht an 'kundenservice@dranonia.example'...", {"Adresse in Zwischenablage", "OK"}, eIcons.vbInfo, 1, 2, False, "", "", "", -1, -1, 0, Nothing) = 1 Then My.Computer.Clipboard.SetText("kundenservice@dranonia.example")

Else
    runURL("mailto:kundenservice@dranonia.example", ProcessWindowStyle.Maximized, False)
End If

End Sub

Private Sub urlToolsKatalog_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles urlToolsKatalog.LinkClicked
runURL(urlToolsKatalog.Tag, ProcessWindowStyle.Maximized, False)
End Sub

Private Sub imgWeekly0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles imgWeekly0.Click
' This reads urlAbo.Tag, which Load made equal to the image's Tag in the Else branch. After the
' CurrLang 1 branch, Load has set neither Tag.
runURL(urlAbo.Tag, ProcessWindowStyle.Maximized, False)
End Sub
End Class
