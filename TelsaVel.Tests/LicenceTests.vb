''' <summary>
''' The licence module, dialog and checker: the states per licence type, the gate, a rejected licence file,
''' the too-few-licences rule per edition and the checker's messages.
''' </summary>
Public Class LicenceTests

    ''' <summary>
    ''' Each case is ((licence type, days left), expected licence label, expected end of the
    ''' registration text). In every case the registration text starts with the user name and the
    ''' active-users list is visible.
    ''' </summary>
    <Fact>
    Public Sub LicenceDialog_ShowsStatePerLicenceType()
        Using env As New TestEnv
            For Each c In {({0, 0}, "Test-Version", "Testphase abgelaufen..."),
                           ({0, 12}, "Test-Version", "Noch 12 Tag(e) Testzeit" & vbNewLine & " (Ablauf am 27.12.2026)..."),
                           ({1, 0}, "Einzelplatzlizenz", vbNewLine & vbNewLine & "SN-4711"),
                           ({5, 0}, "5er-Lizenz/Netzwerk", vbNewLine & vbNewLine & "SN-4711")}
                ' LICInfos is rebuilt per case so no field carries over, and SetLICFlags is rerun
                ' after it, the same pairing TestEnv.Licensed uses.
                LICInfos = New modLicense.stLICInfos With {.intLicType = c.Item1(0), .intDaysLeft = c.Item1(1), .strUserName = "Erika Muster", .strSerNum = "SN-4711", .strExpires = "27.12.2026"}
                SetLICFlags()
                Dim strLicense As String = "", strReg As String = "", blnUsers As Boolean
                env.Answer(Of frmKTKLicense)(Sub(f)
                                                 strLicense = f.lblLicense.Text
                                                 strReg = f.lblReg.Text
                                                 blnUsers = f.lvActive.Visible
                                                 f.btnDone.PerformClick()
                                             End Sub)
                ' ShowLICDialog is modal; the queued answer reads the labels and closes it with
                ' Done.
                ShowLICDialog(Nothing, False)
                Assert.Equal(c.Item2, strLicense)
                Assert.StartsWith("Erika Muster", strReg)
                Assert.EndsWith(c.Item3, strReg)
                Assert.True(blnUsers)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' On first start the flag image is visible. Clicking it must switch the dialog's texts to
    ''' English and store CurrLang "1".
    ''' </summary>
    <Fact>
    Public Sub LicenceDialog_FirstStartFlagSwitchesLanguage()
        Using env As New TestEnv
            Dim strBefore As String = "", strAfter As String = ""
            env.Answer(Of frmKTKLicense)(Sub(f)
                                             strBefore = f.btnDone.Text
                                             Assert.True(f.imgFlag_1.Visible)
                                             ' Control.OnClick is protected, so it is invoked by
                                             ' reflection to raise Click on the image as a mouse
                                             ' click would.
                                             GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.imgFlag_1, {EventArgs.Empty})
                                             strAfter = f.btnDone.Text & "|" & f.lblRegTXT.Text
                                             f.btnDone.PerformClick()
                                         End Sub)
            ShowLICDialog(Nothing, False)
            Assert.Equal("Abbrechen", strBefore)
            Assert.Equal("Cancel|Notes on further steps:", strAfter)
            Assert.Equal("1", GetSetting("DranoNia", "OlAutoMove", "CurrLang", ""))
        End Using
    End Sub

    <Fact>
    Public Sub KryptonInfoDialog_ShowsTextsPerLanguage()
        Using env As New TestEnv
            For Each c In {(0, "Weitere Outlook-Tools "), (1, "Programing & Documentation")}
                CurrLang = c.Item1
                Using f As New frmKTKInfo
                    f.Show()
                    ' Each language case checks a different label, lblTools for 0 and lblProg for
                    ' 1.
                    Assert.StartsWith(c.Item2, If(c.Item1 = 0, f.lblTools.Text, f.lblProg.Text))
                    f.Close()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Each case is (licence type, days left, checker reports too few licences, expected
    ''' CheckLicenses result). The licence dialog is answered only in the True cases, and zero
    ''' leftovers after each call shows that the queued answer was used.
    ''' </summary>
    <Fact>
    Public Sub CheckLicenses_BlocksWithoutLicence_ExpiredTrial_TooFewLicences()
        Using env As New TestEnv
            For Each c In {(-1, 0, False, True), (0, 0, False, True), (0, 3, False, False), (1, 0, False, False), (1, 0, True, True)}
                LICInfos = New modLicense.stLICInfos With {.intLicType = c.Item1, .intDaysLeft = c.Item2}
                SetLICFlags()
                ' The checker is replaced per case; Nothing stands for "no too-few report".
                LICChecker = If(c.Item3, New clsLICCheck With {.TooFewLICs = True}, Nothing)
                If c.Item4 Then env.Answer(Of frmKTKLicense)(Sub(f) f.btnDone.PerformClick())
                Assert.Equal(c.Item4, CheckLicenses())
                Assert.Equal(0, env.Unanswered)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A licence file that InitLICInfos rejects with -4 leaves the licence type at -1. Reading a
    ''' second file through the dialog must raise a box naming LICFile and restore the first file's
    ''' exact content. It must also leave one file in the Backup folder.
    ''' </summary>
    <Fact>
    Public Sub ReadLicenceFile_RejectedFileIsReportedRemovedAndOldOneRestored()
        Using env As New TestEnv
            Dim strLic As String = AppDataPath() & LICFile
            File.WriteAllText(strLic, "LicType=1" & vbLf & "Signature=AAAA" & vbLf)
            Assert.Equal(-4, InitLICInfos(True))
            Assert.Equal(-1, LICInfos.intLicType)
            Dim strNew As String = Path.Combine(env.Root, "neu.lic")
            File.WriteAllText(strNew, "LicType=255" & vbLf & "UserName=Jemand" & vbLf)
            Dim seen As New List(Of String)
            env.Answer(Of frmKTKLicense)(Sub(f) f.btnReadLicense.PerformClick())
            ' The open-file dialog is matched by type name. Its editable combo box (style
            ' DropDown) takes the file name, and its accept button confirms.
            env.AnswerWhere(Function(f) f.GetType().FullName.Contains("CommonDialog"),
                            Sub(f)
                                Dim cb As ComboBox = FindAll(Of ComboBox)(f).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                cb.Text = strNew
                                CType(f.AcceptButton, Button).PerformClick()
                            End Sub)
            env.AnswerBox(1, seen)
            ShowLICDialog(Nothing, False)
            Assert.Equal(0, env.Unanswered)
            Assert.Contains(LICFile, seen.Single())
            Assert.Equal("LicType=1" & vbLf & "Signature=AAAA" & vbLf, File.ReadAllText(strLic))
            Assert.Single(Directory.GetFiles(AppDataPath() & "Backup"))
            Assert.Equal(-1, LICInfos.intLicType)
        End Using
    End Sub

    ''' <summary>
    ''' Depth first: each child yields itself when it is a T, followed by all matches among its own
    ''' children.
    ''' </summary>
    Private Shared Function FindAll(Of T As Control)(ctl As Control) As IEnumerable(Of T)
        Return ctl.Controls.Cast(Of Control)().SelectMany(Function(c) If(TypeOf c Is T, {CType(c, T)}, {}).Concat(FindAll(Of T)(c)))
    End Function

    ''' <summary>
    ''' The checker holds four messages (its own plus U2 to U4), so UsedLICs is 4. Per licence type,
    ''' TooFewLICs and the red LED must agree: with four users, type 3 is too few and type 5 is not.
    ''' </summary>
    <Fact>
    Public Sub LicenceChecker_TooFewLicencesRulePerEdition()
        Using env As New TestEnv
            Dim chk As New clsLICCheck
            For i As Integer = 2 To 4
                chk.Messages.Add(New clsLICMessages With {.strUserName = "U" & i})
            Next
            NoTimerCheck = True
            For Each c In {(-1, True), (251, True), (252, True), (0, True), (253, False), (255, False), (256, False), (5, False), (3, True)}
                LICInfos.intLicType = c.Item1
                SetLICFlags()
                ' The private timer handler is invoked directly with Nothing arguments, so one
                ' check runs synchronously without waiting for the timer.
                GetType(clsLICCheck).GetMethod("tmrCheck_Elapsed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(chk, {Nothing, Nothing})
                Assert.Equal(c.Item2, chk.TooFewLICs)
                Assert.Equal(c.Item2, chk.LEDRed)
            Next
            Assert.Equal(4, chk.UsedLICs)
        End Using
    End Sub

    ''' <summary>
    ''' Messages are NUL-separated fields. The user name is upper-cased and the computer name
    ''' lower-cased, and the last field is split at "|" into action and text. An empty user name
    ''' becomes "???", and a logon action's text is parsed as the logon time.
    ''' </summary>
    <Fact>
    Public Sub LicenceMessage_ParsesUserMachineSlotAndAction()
        ' The logon time is written in German notation, so the thread culture is fixed to de-DE
        ' before parsing.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Dim msg As New clsLICMessages
        ' The trailing empty element makes the joined text end with a NUL.
        msg.ParseMessage(Text.Encoding.Default.GetBytes(Join({"1", "max", "PC1", "SN-1", "msg|Hallo", ""}, vbNullChar)))
        Assert.Equal({"MAX", "pc1", "SN-1", "msg", "Hallo"}, {msg.strUserName, msg.strCompName, msg.strSlotID, msg.strAction, msg.strMessage})
        msg = New clsLICMessages
        msg.ParseMessage(Text.Encoding.Default.GetBytes(Join({"2", "", "pc2", "SN-1", "logon|16.12.2026 10:30:00", ""}, vbNullChar)))
        Assert.Equal({"???", "logon"}, {msg.strUserName, msg.strAction})
        Assert.Equal(New Date(2026, 12, 16, 10, 30, 0), msg.dtLoggedOn)
    End Sub

End Class
