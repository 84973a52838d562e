' Fills an about dialog with the edition, build, host application and product text, then opens web
' pages, help, the order page or mail from its links and buttons. Callers can set an overriding
' product name and version through InitDialog, which must run before the form loads, because Load
' reads those fields. The constructor sets the UI culture first, so the designer resources load in
' the chosen language. Most captions choose German when CurrLang is 0 and English otherwise.
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Public Class frmInfo

    Private Sub frmInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any failing step is skipped and the rest of the setup still runs, so a bad setting only
        ' blanks one part of the dialog.
        On Error Resume Next

        modWinForms.SetFormOptics(Me, False, Nothing, False)

        Dim strVersion As String
        Dim strProg As String
        Dim strAppName As String
        Dim iVersion As Integer
        Dim OffName As String

        strAppName = GetApplicationName()
        iVersion = GetApplicationVersion()
        ' Choose is 1-based on iVersion - 8: 9 gives "2000" and 16 gives "2016". 13 maps to the
        ' empty entry, and a value outside 9 to 18 yields Nothing, which joins as an empty string.
        strProg = GetApplicationName() & " " & Choose(iVersion - 8, "2000", "2002", "2003", "2007", "", "2010", "2013", "2016", "2019", "365")

        strVersion = IIf(CurrLang = 0, "AutoMove", "AutoMove")

        OffName = strVersion

        ' Only the first flag that is set adds its edition suffix. The InStr test keeps "/Pro"
        ' from being added twice.
        If LightVers Then
            OffName = OffName & "/Light"
        ElseIf DemoVers Then
            OffName = OffName & "/Testversion"
        ElseIf GratisVers Then
            OffName = OffName & IIf(CurrLang = 0, "/Gratis", "/Free")
        ElseIf EnterpriseVers Then
            OffName = OffName & "/Enterprise"
        ElseIf InStr(OffName, "/Pro") = 0 Then
            OffName = OffName & "/Pro"
        End If

        If NetVers Then
            OffName = OffName & " (N)"
        ElseIf SingleUserVers Then
            OffName = OffName & IIf(CurrLang = 0, " (E)", " (S)")
        End If

        ' The doubled ampersand is turned back into a single one for the title bar, and " Bit" is
        ' appended only when the bitness text lacks it.
        Me.Text = Replace(OffName, "&&", "&") & " " & GetBuild() & " | " & strProg &
                gstrOffBitness & IIf(gstrOffBitness.Contains("Bit"), "", " Bit")
        llServiceMail.Image = ilIcons.Images("MailEdit")

        btnShowOrder.Text = IIf(CurrLang = 0, "Pro-Version bestellen", "Order Pro version")

        btnHelp.Visible = HasHelp
        lblProg.Visible = HasHelp
        lblCR.Top = IIf(HasHelp, lblCR.Top, lblProg.Top)

        ' strVersion is reused here: the order document setting is preferred, with the order URL
        ' as fallback. Either one being non-empty shows the order button.
        strVersion = GetSetting(txtApp, txtSect, "BestellDOC", "")
        If strVersion = "" Then strVersion = GetSetting(txtApp, txtSect, "BestellURL", "")
        btnShowOrder.Visible = HasWebSite Or (strVersion <> "")

        ' For names containing "App", the "for <host>" line is left out.
        If txtProgName.Contains("App") Then
            lblProdukt.Text = "DranoNia " & IIf(useProductName <> "", useProductName, txtProgName) & vbCrLf & IIf(useProductVersion <> "", useProductVersion, txtVers)
        Else
            lblProdukt.Text = "DranoNia " & IIf(useProductName <> "", useProductName, txtProgName) & vbCrLf & IIf(CurrLang = 0, "für ", "for ") _
                         & strAppName & " " & IIf(useProductVersion <> "", useProductVersion, txtVers)
        End If
        lblCR.Text = Year(Now) & " © DranoNia Publishing, Jane Doe"
        lblTools.Text = IIf(CurrLang = 0, "Weitere ", "More ") &
                              strAppName & IIf(CurrLang = 0, "-Tools:", " tools:")
        urlToolsKatalog.Text = strAppName & IIf(CurrLang = 0, "-Katalog", " catalog")

        ttForm.SetToolTip(urlToolsKatalog, IIf(CurrLang = 0, " Klicken Sie hier, um unseren " & strAppName & "-Katalog anzuzeigen",
            " Click here to visit our catalog with " & strAppName & " tools"))

    End Sub

    ''' <summary>
    ''' These stay empty unless InitDialog sets them, and the product label falls back to
    ''' txtProgName and txtVers.
    ''' </summary>
    Dim useProductName As String = ""
    Dim useProductVersion As String = ""

    ''' <summary>
    ''' Empty arguments leave earlier values unchanged, so this cannot clear an override.
    ''' </summary>
    Public Sub InitDialog(ByVal strProductName As String, ByVal strProductVersion As String)
        If strProductName <> "" Then useProductName = strProductName
        If strProductVersion <> "" Then useProductVersion = strProductVersion

    End Sub
    Public Sub New()
        ' Set before InitializeComponent, so the localized designer resources are chosen for
        ' LangCode.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LangCode)

        InitializeComponent()

    End Sub

    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
        Me.Close()
    End Sub


    Private Sub btnShowOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowOrder.Click
        ShowOrder()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub lblAddInWorld_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAddInWorld.LinkClicked
        runURL("http://www.addin-catalog.example/katalog", ProcessWindowStyle.Maximized, False)
    End Sub

    Private Sub lblAdr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAdr.Click
        runURL("http://www.publisher.example", ProcessWindowStyle.Maximized, False)
    End Sub

    Private Sub llServiceMail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llServiceMail.LinkClicked
        ' With this host, the mail link cannot open a new message, so the user is told to address
        ' one by hand. Choosing the first button copies the service address to the clipboard.
        If GetApplicationName() = "Outlook" Then
            Dim iRes As Integer = MsgBoxEx("Funktion kann in Outlook aus technischen Gründen nicht genutzt werden. Bitte rufen Sie die Funktion '" _
                       & "Neue Nachricht' auf und adressieren Sie die Nachricht an 'kundenservice@publisher.example'...",
                       New Object() {"Adresse in Zwischenablage", "OK"}, eIcons.vbInfo, 1, 2, False, "", "", "", -1, -1, 0, Nothing, False, False, False)
            If iRes = 1 Then My.Computer.Clipboard.SetText("kundenservice@publisher.example")
        Else : runURL("mailto:kundenservice@publisher.example", ProcessWindowStyle.Normal, False)
        End If
    End Sub

    Private Sub urlToolsKatalog_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles urlToolsKatalog.LinkClicked
        ' The lower-cased host name is added as a page anchor, so the catalog opens at that
        ' application's section.
        runURL("http://www.addin-catalog.example/katalog#" & LCase(GetApplicationName()), ProcessWindowStyle.Maximized, False)
    End Sub

End Class
