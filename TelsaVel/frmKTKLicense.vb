' Shows the program's license state and lets the user replace the license file. Load sets up the
' window, then UpdateLICInfos fills the license labels and hides or shows controls by license
' type. After that, FillList loads the active-user list from the shared LICChecker and refreshes
' the LEDs. btnReadLicense_Click backs up the current license file, copies a chosen file over it,
' and restores the backup if loading the new file returns -4. The form shares the global LICInfos,
' LICChecker and CurrLang with the rest of the program, and it sets NoTimerCheck while a license
' file is being swapped.
Imports System.IO

Public Class frmKTKLicense
    Private Sub pnlMain_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlMain.Paint
    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub frmKTKLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With On Error Resume Next, a failing step here is skipped and loading continues with the
        ' next statement.
        On Error Resume Next
        Dim liMult As Single, liWidth As Single
        CheckForIllegalCrossThreadCalls = False
        modKrypton.SetFormOptics(Me, pnlMain, Nothing)
        ' Splits the title at its last space: a title "Foo Bar 2.0" gives the caption "Foo Bar"
        ' and the extra text "2.0". If there is no space, the Left call fails and is skipped,
        ' while Mid returns the whole title.
        Me.Text = Strings.Left(txtTitel, InStrRev(txtTitel, " ") - 1)
        Me.TextExtra = Mid(txtTitel, InStrRev(txtTitel, " ") + 1)

        TranslateControls(Me.Controls, ttForm)

        lblCUAU.Text = ""
        imgLEDGreen.Image = ilLEDs.Images("Grün")

        imgFlag_0.Left = imgLEDGreen.Left
        imgFlag_1.Left = imgLEDGreen.Left

        ' Splits the space left after the fixed third column between the first two columns. A list
        ' width of 420 gives 400 - 120 = 280, so the widths are 140, 140 and 120. FillList later
        ' resizes the third column to fit its content.
        liWidth = (lvActive.Width - 20)
        liMult = 120
        With lvActive
            .Columns(0).Width = (liWidth - liMult) \ 2
            .Columns(1).Width = (liWidth - liMult) \ 2
            .Columns(2).Width = CInt(liMult)
        End With
        lblDomain.Text = NetworkDomainName()
        lblLicense.Text = "?????"
        lblReg.Text = "?????"
        Dim strPath As String = FindLICFile()
        ' A missing license file path becomes "???" so the tooltip still gets a value.
        If strPath = "" Then strPath = "???"
        With ttForm
            .SetToolTip(lblLF, "OBVATO_OL-AUTOMOVE.lic")
            .SetToolTip(lblLICPath, PathOnly(strPath))
            .SetToolTip(lblCUAU, AppDataPath())
            .SetToolTip(lblDomain, "OlAutoMove")
        End With
        ' License info is applied before FillList because FillList ends by refreshing the LEDs,
        ' whose visibility UpdateLICInfos sets.
        Me.UpdateLICInfos()

        FillList()
        DoEvents()
    End Sub
    ''' <summary>
    ''' Lets code outside the form refill the active-user list.
    ''' </summary>
    Sub UpdateDialog()
        FillList()
    End Sub
    ''' <summary>
    ''' Clears the list, then adds one row per checker message: user name, computer name, and logon
    ''' time in "dd.MM.yyyy HH:mm" form. With three entries the header reads "Currently active
    ''' (3):".
    ''' </summary>
    Private Sub FillList()
        Dim liLp As Integer, liLV As ListViewItem
        Dim itmList As Collection = Nothing
        On Error Resume Next
        lvActive.Items.Clear()
        ' With no checker, or a collection of zero entries, it returns right after clearing, so
        ' the header and LEDs keep their earlier state.
        If LICChecker Is Nothing Then Exit Sub
        If Not (LICChecker.Messages Is Nothing) Then itmList = LICChecker.Messages
        If itmList.Count = 0 Then Exit Sub
        For liLp = 1 To itmList.Count
            liLV = New ListViewItem
            With liLV
                .Text = itmList.Item(liLp).strUserName
                .SubItems.Add(itmList.Item(liLp).strCompName)
                .SubItems.Add(Format(itmList.Item(liLp).dtLoggedOn, "dd.MM.yyyy HH:mm"))
            End With
            lvActive.Items.Add(liLV)
        Next
        lvActive.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.ColumnContent)
        lblActUser.Text = IIf(CurrLang = 0, "Aktive Anwender", "Currently active") & " (" & CStr(itmList.Count) & "):"
        Me.UpdateLEDs()
    End Sub
    ''' <summary>
    ''' Each LED shows its colour image when the checker's matching flag is set and the grey image
    ''' otherwise. The image keys are the colour names used in ilLEDs.
    ''' </summary>
    Private Sub UpdateLEDs()
        On Error Resume Next
        With LICChecker
            imgLEDGreen.Image = IIf(.LEDGreen, ilLEDs.Images("Grün"), ilLEDs.Images("Grau"))
            imgLEDYellow.Image = IIf(.LEDYellow, ilLEDs.Images("Gelb"), ilLEDs.Images("Grau"))
            imgLEDBlue.Image = IIf(.LEDBlue, ilLEDs.Images("Blau"), ilLEDs.Images("Grau"))
            imgLEDRed.Image = IIf(.LEDRed, ilLEDs.Images("Rot"), ilLEDs.Images("Grau"))
            imgLEDLila.Image = IIf(.LEDLila, ilLEDs.Images("Lila"), ilLEDs.Images("Grau"))
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds every license label, visibility flag and button caption from LICInfos and CurrLang.
    ''' It is run after loading, after a license import and after a language switch.
    ''' </summary>
    Private Sub UpdateLICInfos()
        Dim strPath As String, lngWDT As Single, intRetVal As String = ""
        On Error Resume Next
        ' Shows "AU" only when an install path is stored and an AllUsersInstall.txt file exists
        ' there. Otherwise it shows "CU".
        strPath = GetSetting(txtApp, txtSect, "InstallPath", "")
        If strPath <> "" Then
            strPath = AddSlash(strPath) & "AllUsersInstall.txt"
            If File.Exists(strPath) Then intRetVal = "1"
        Else
            intRetVal = "0"
        End If
        lblCUAU.Text = IIf(intRetVal = "1", "AU", "CU")
        ttForm.SetToolTip(lblCUAU, AppDataPath)
        ttForm.SetToolTip(lblLICPath, LICFilePath)
        lngWDT = Line1.Width
        ' A license type of -1 is the first-start installation state. In that state the user list,
        ' LEDs and domain are hidden, and the registration area is used for setup instructions.
        lblActUser.Visible = (LICInfos.intLicType <> -1)
        lvActive.Visible = (LICInfos.intLicType <> -1)
        imgLEDGreen.Visible = (LICInfos.intLicType <> -1)
        imgLEDYellow.Visible = (LICInfos.intLicType <> -1)
        imgLEDBlue.Visible = (LICInfos.intLicType <> -1)
        imgLEDRed.Visible = (LICInfos.intLicType <> -1)
        imgLEDLila.Visible = (LICInfos.intLicType <> -1)
        lblDomain.Visible = (LICInfos.intLicType <> -1)
        ' In the installation state the two registration labels get twice the width of Line1, to
        ' fill the room left by the hidden controls.
        lblReg.Width = IIf(LICInfos.intLicType = -1, lngWDT * 2, lngWDT)
        lblRegTXT.Width = IIf(LICInfos.intLicType = -1, lngWDT * 2, lngWDT)
        ' Only the flag for the other language is shown, and only in the installation state: flag
        ' 0 appears when English (1) is active, flag 1 when German (0) is active.
        imgFlag_0.Visible = (LICInfos.intLicType = -1) And (CurrLang = 1)
        imgFlag_1.Visible = (LICInfos.intLicType = -1) And (CurrLang = 0)

        ' The button says Cancel during installation, because closing then leaves the setup
        ' unfinished. Otherwise it says Close.
        btnDone.Text = IIf(LICInfos.intLicType <> -1, _
                    IIf(CurrLang = 0, "Schließen", "Close"), _
                    IIf(CurrLang = 0, "Abbrechen", "Cancel"))
        lblRegTXT.Text = IIf(LICInfos.intLicType = -1, _
                    IIf(CurrLang = 0, "Hinweis zum weiteren Vorgehen:", "Notes on further steps:"), _
                    IIf(CurrLang = 0, "Registriert für:", "Registered to:"))

        btnOrder.Text = IIf(CurrLang = 0, "Pro-Version bestellen", "Order Pro version")
        ' strPath is reused here. The order button is shown only when an order document or an
        ' order URL is stored in the settings.
        strPath = GetSetting(txtApp, txtSect, "BestellDOC", "")
        If strPath = "" Then strPath = GetSetting(txtApp, txtSect, "BestellURL", "")
        btnOrder.Visible = (strPath <> "")

        ' Maps the license type code to a label. Every case except -1 then shows the registration
        ' details through GetRegInfos.
        Select Case LICInfos.intLicType
            Case -1
                lblLicense.Text = "Installation"
                If CurrLang = 0 Then
                    strPath = "Dies ist der erste Aufruf des Add-Ins 'DranoNia AutoMove'." & vbCrLf & vbCrLf & "Zunächst ist die notwendige Lizenzdatei einzubinden, die Sie per E-Mail erhalten und " & _
                                "auf Ihrer Festplatte gespeichert haben. Klicken Sie nun auf 'Lizenzdatei einlesen', um diese Datei zu lokalisieren." & vbCrLf & _
                                vbCrLf & "Sollte Ihnen diese Datei (OBVATO_OL-AUTOMOVE.lic) nicht vorliegen oder ist sie noch nicht auf der Festplatte gespeichert, klicken Sie jetzt auf " & _
                                "'Abbrechen' und stellen Sie die Verfügbarkeit der Datei sicher. Die Installation wird dann beim nächsten Start von " & GetApplicationName() & " fortgesetzt..."
                Else
                    strPath = "This is the first start of 'DranoNia AutoMove'." & vbCrLf & vbCrLf & "In the first step it's necessary to read the requiered license file you've got by email " & _
                                "and that you've saved to your harddisk. Click on 'Read license file' now to locate this file." & vbCrLf & _
                                vbCrLf & "If this file (OBVATO_OL-AUTOMOVE.lic) isn't available right now click on 'Cancel' and make it available on your harddisk. The installation will continoue next time you start " & GetApplicationName() & "..."
                End If
                lblReg.Text = strPath
                Beep()
            Case 0
                lblLicense.Text = IIf(CurrLang = 0, "Test-Version", "Evaluation version")
                Call GetRegInfos()
            Case 251
                lblLicense.Text = IIf(CurrLang = 0, "Light-Version", "Light Version")
                Call GetRegInfos()
            Case 252
                lblLicense.Text = IIf(CurrLang = 0, "3er-Lizenz Gratistools", "3 user gratis tools")
                Call GetRegInfos()
            Case 253
                lblLicense.Text = IIf(CurrLang = 0, "Entwickler-Lizenz", "Developer license")
                Call GetRegInfos()
            Case 254
                lblLicense.Text = IIf(CurrLang = 0, "Support-Lizenz", "Support license")
                Call GetRegInfos()
            Case 255
                lblLicense.Text = IIf(CurrLang = 0, "Enterprise-Lizenz", "Enterprise license")
                Call GetRegInfos()
            Case 256
                lblLicense.Text = IIf(CurrLang = 0, "Individual-Version", "Individual version")
                Call GetRegInfos()
            Case 1
                lblLicense.Text = IIf(CurrLang = 0, "Einzelplatzlizenz", "Single user license")
                Call GetRegInfos()
            Case Else
                ' Any other code is read as a user count: 5 gives "5 user license/Network".
                lblLicense.Text = CStr(LICInfos.intLicType) & IIf(CurrLang = 0, "er-Lizenz/Netzwerk", " user license/Network")
                Call GetRegInfos()
        End Select

    End Sub
    ''' <summary>
    ''' A licensed type shows name, company, street, city and serial number. Type 0 (evaluation)
    ''' shows the remaining test time instead of the serial number.
    ''' </summary>
    Private Sub GetRegInfos()
        Dim strAusl As String
        On Error Resume Next
        If LICInfos.intLicType <> 0 Then
            lblReg.Text = Trim(LICInfos.strUserName) & _
                vbNewLine & Trim(LICInfos.strUserCompany) & _
                vbNewLine & Trim(LICInfos.strUserStreet) & _
                vbNewLine & vbNewLine & Trim(LICInfos.strUserCity) & _
                vbNewLine & vbNewLine & Trim(LICInfos.strSerNum)
        Else
            ' Zero or negative days left count as expired. Twelve days left gives "12 day(s)
            ' evaluation time left".
            If LICInfos.intDaysLeft <= 0 Then
                strAusl = IIf(CurrLang = 0, "Testphase abgelaufen", "Evaluation period expired")
            Else
                strAusl = IIf(CurrLang = 0, "Noch " & CStr(LICInfos.intDaysLeft) & " Tag(e) Testzeit", CStr(LICInfos.intDaysLeft) & " day(s) evaluation time left")
                ' The expiry date is added only when it is non-empty and does not start with "??".
                If (Not (LICInfos.strExpires = "")) And (Not (Strings.Left(LICInfos.strExpires, 2) = "??")) Then
                    strAusl = strAusl & vbNewLine & IIf(CurrLang = 0, " (Ablauf am ", " (Expires on ") & LICInfos.strExpires & ")"
                End If
            End If
            lblReg.Text = Trim(LICInfos.strUserName) & vbNewLine & Trim(LICInfos.strUserCompany) & vbNewLine & _
                Trim(LICInfos.strUserStreet) & vbNewLine & Trim(LICInfos.strUserCity) & vbNewLine & vbNewLine & strAusl & "..."
        End If
    End Sub

    ''' <summary>
    ''' Replaces the license file in the app data folder. It first checks that the folder is
    ''' writable, then backs up the existing file, copies the chosen file in and reloads the
    ''' license. Every path after the writability test ends at Finito, which resets NoTimerCheck and
    ''' refreshes the display.
    ''' </summary>
    Private Sub btnReadLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadLicense.Click
        On Error Resume Next
        Dim strAppDataPath As String = AppDataPath()
        Dim stuFileOk As Boolean, strNewLic As String, strSave As String, strBackup As String
        Dim strPrompt As String, strFilter As String, itmRetVal As Object, strOld As String
        Dim shtRetVal As Short

        ' Terminal server sessions are refused before anything is written, so NoTimerCheck is
        ' never set on that path.
        If SystemInformation.TerminalServerSession Then
            MsgBoxError(IIf(CurrLang = 0, "Funktion in dieser Umgebung nicht verfügbar, bitte Administrator bei Lizenzierungsproblemen kontaktieren...", "Function not available in this environment, please contact administrator when having licensing problems..."), "", "")
            Exit Sub
        End If

        ' Writing and deleting a temporary file tests write access to the app data folder. If the
        ' file cannot be created, the import stops.
        Dim strTestFile As String = strAppDataPath & "tmp.txt"
        SaveTextFile("test", strTestFile, Nothing)
        If Not File.Exists(strTestFile) Then
            Beep()
            MsgBox(IIf(CurrLang = 0, "Sie verfügen nicht über die erforderlichen Zugriffsrechte, bitte Administrator für den Autausch der Lizenzdatei kontaktieren...", "You don't have sufficient access rights, please contact administrator to change the license..."))
            GoTo Finito
        Else
            File.Delete(strTestFile)
        End If

        ' Set for the time the license file is being swapped, and cleared again at Finito.
        NoTimerCheck = True
        ' Records whether the form was in the installation state before the import. The
        ' confirmation message is shown only when it was not.
        stuFileOk = (LICInfos.intLicType = -1)
        strOld = ""
        strSave = strAppDataPath & "OBVATO_OL-AUTOMOVE.lic"
        ' Dir returns an empty string when no license file exists yet. In that case no backup is
        ' made and strOld stays empty.
        If Dir(strSave) = "" Then
            WriteLOG("ReadLIC/No LIC found: " & strSave)
            strSave = ""
        Else
            WriteLOG("LIC found: " & strSave)
            ' Confirmation is asked only for single-user, network or enterprise versions. Other
            ' versions are replaced without asking.
            If SingleUserVers Or NetVers Or EnterpriseVers Then
                strPrompt = IIf(CurrLang = 0, "Möchten Sie die vorhandene Lizendatei wirklich durch eine andere Lizenzdatei ersetzen?", "Do you really wish to replace the existing license file with another license file?")
                Beep()
                shtRetVal = MsgBox(strPrompt, MsgBoxStyle.YesNo + MsgBoxStyle.Question, txtTitel)
                If shtRetVal = vbNo Then GoTo Finito
            End If
            strBackup = strAppDataPath & "Backup\"
            CreatePathDirs(strBackup)
            ' Builds the backup name from the license base name, a 14-digit timestamp down to the
            ' second, and ".bak". It keeps building until that name is unused, which also covers
            ' two backups made within the same second.
            Do
                strOld = AddSlash(strBackup) & NameOnly("OBVATO_OL-AUTOMOVE.lic") & "-" & Format(Now, "yyyyMMddHHmmss") & ".bak"
            Loop While Dir(strOld) <> ""
            WriteLOG("LIC Backup: " & strSave & " -> " & strOld)
            ' Err is cleared so that, under Resume Next, Err.Number reflects only the copy that
            ' follows.
            Err.Clear()
            File.Copy(strSave, strOld, True)
            If Err.Number <> 0 Then
                strPrompt = IIf(CurrLang = 0, "Fehler beim Anlegen der Sicherungskopie: ", "Error creating the backup file: ")
                Beep()
                MsgBox(strPrompt & vbNewLine & vbNewLine & Err.Description, MsgBoxStyle.Exclamation, txtTitel)
                ' A failed backup stops the import before the existing license file is
                ' overwritten.
                GoTo Finito
            End If
        End If
        If CurrLang = 0 Then
            strPrompt = "Speicherort der Lizenzdatei lokalisieren:"
            strFilter = "Lizenzdateien (*.lic)|*.lic|"
        Else
            strPrompt = "Locate license file:"
            strFilter = "License files (*.lic)|*.lic|"
        End If
        With DlgFileOpen
            .Filter = "Lizenz-Dateien (*.lic)|*.lic"
            .Title = strPrompt
            .ShowDialog()
            strNewLic = .FileName
        End With
        ' An empty file name means the dialog was cancelled.
        If strNewLic = "" Then GoTo Finito

        strSave = strAppDataPath
        CreatePathDirs(strSave)
        strSave = AddSlash(strSave) & "OBVATO_OL-AUTOMOVE.lic"
        WriteLOG("New LIC: " & strNewLic & " -> " & strSave)
        Err.Clear()
        ' Overwrites the license file in the app data folder. A copy error shows a message and
        ' leaves the form open.
        File.Copy(strNewLic, strSave, True)
        If Err.Number <> 0 Then
            strPrompt = IIf(CurrLang = 0, "Fehler beim Einlesen der Lizenzdatei: ", "Error reading the license file: ") & vbNewLine & vbNewLine & strNewLic & vbNewLine & strSave
            Beep()
            MsgBox(strPrompt & vbNewLine & vbNewLine & Err.Description, MsgBoxStyle.Exclamation, txtTitel)
        Else
            ' A result of 0 means the new license loaded. A result of -4 causes the new file to be
            ' deleted and the backup, if there is one, to be copied back and loaded.
            itmRetVal = InitLICInfos(False)
            If (itmRetVal = 0) And (Not stuFileOk) Then
                strPrompt = IIf(CurrLang = 0, "Neue Lizenzdatei wurde eingebunden", "New license file assigned")
                If strOld <> "" Then
                    strPrompt = strPrompt & IIf(CurrLang = 0, " - eine Sicherheitskopie der vorherigen Lizenz finden Sie unter" & _
                                                vbNewLine & vbNewLine & PathOnly(strOld) & vbNewLine & vbNewLine & _
                                                "in der Datei '" & NameOnly(strOld) & "'...", _
                                                " - a backup of the previous license was created in" & vbNewLine & vbNewLine & _
                                                PathOnly(strOld) & vbNewLine & vbNewLine & "as file '" & NameOnly(strOld) & "'...")
                Else
                    strPrompt = strPrompt & "..."
                End If
                MsgBox(strPrompt, MsgBoxStyle.Information, txtTitel)
            ElseIf itmRetVal = -4 Then
                Err.Clear()
                Kill(strAppDataPath & "OBVATO_OL-AUTOMOVE.lic")
                If strOld <> "" Then
                    Err.Clear()
                    FileCopy(strOld, strSave)
                    itmRetVal = InitLICInfos(True)
                    If Err.Number = 0 Then WriteLOG("Old LIC back in place: " & strSave)
                End If
                Err.Clear()
            End If
            ' The form is hidden after any successful copy, whatever the load result was.
            Me.Hide()
        End If
' Common exit: the timer flag is cleared and labels, LEDs and list are rebuilt from the current
' license state.
Finito:
        NoTimerCheck = False
        Call UpdateLICInfos()
        Call FillList()
    End Sub
    Private Sub btnOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrder.Click
        Call ShowOrder()
    End Sub
    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
        Me.Close()
    End Sub
    Private Sub imgFlag_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgFlag_0.Click
        SwitchLanguage(0)
    End Sub
    Private Sub imgFlag_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgFlag_1.Click
        SwitchLanguage(1)
    End Sub
    ''' <summary>
    ''' Stores the chosen language in the settings, rebuilds the title with a license suffix,
    ''' translates the controls again and refreshes the license labels.
    ''' </summary>
    Sub SwitchLanguage(ByVal SwitchToWhich As Integer)
        On Error Resume Next
        CurrLang = SwitchToWhich
        SaveSetting(txtApp, txtSect, "CurrLang", CStr(SwitchToWhich))
        GetTitleText()
        Me.Text = txtTitel & IIf(CurrLang = 0, " · Lizenz", " · License")
        TranslateControls(Me.Controls, ttForm)
        Call UpdateLICInfos()
    End Sub
    Private Sub lblReg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReg.DoubleClick
        ' A double-click while holding Ctrl and Shift shows the stored install date.
        If My.Computer.Keyboard.CtrlKeyDown And My.Computer.Keyboard.ShiftKeyDown Then MsgBox(LICInfos.strInstDate)
    End Sub
    Private Sub lblDomain_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblDomain.Paint

    End Sub
    Private Sub lblDomain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDomain.Click
        Try
        Catch exc As Exception
            MsgBox(exc.Message)
        End Try
    End Sub
End Class
