''' <summary>
''' One test per job of the add-in, run the way the user runs it: the host stand-in connects AddinModule and
''' the ribbon controls are clicked; dialogs are answered by the test.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Starting the add-in in a fresh TestEnv must leave the standard folders plus AutoMove-Tests
    ''' on disk. It must store that folder as DefaultFolder, set FirstStart to "0" and hold exactly
    ''' one rule. Closing the explorer window must then reset gobjRDO and LICChecker to Nothing.
    ''' </summary>
    <Fact>
    Public Sub StartupCreatesFoldersAndSampleRule_ShutdownResets()
        Using env As New TestEnv
            env.Start()
            ' FolderDir maps a folder of the default store to a directory under Root, so a folder
            ' that exists in the store is checked as a directory on disk.
            For Each strFolder In {"Inbox", "Outbox", "Drafts", "Sent Items", "Deleted Items", "AutoMove-Tests"}
                Assert.True(Directory.Exists(env.FolderDir(strFolder)), strFolder)
            Next
            Assert.Equal("\\Personal Folders\AutoMove-Tests", GetSetting("DranoNia", "OlAutoMove", "DefaultFolder", ""))
            Assert.Equal("0", GetSetting("DranoNia", "OlAutoMove", "FirstStart", ""))
            ' The rule table is 1-based: TestEnv.Rule and the asserts here leave index 0 unused,
            ' so arrRecs(1) is the first rule.
            Assert.Equal(1, cntRecs)
            Assert.Equal("Beispiel", MyTrim(arrRecs(1).strDescr))
            Assert.Equal("\\Personal Folders\AutoMove-Tests", MyTrim(arrRecs(1).strFolderPath))
            ' The caption is German because the TestEnv constructor sets CurrLang to 0 and
            ' LangCode to de-DE.
            Assert.Equal("Automatisch ablegen", env.Ribbon("rbtnFileAutoEXPL").Caption)
            Assert.Equal("\\Personal Folders\Inbox", gobjRDOInbox.FolderPath)
            ' Closing the host window is the shutdown path here; the two asserts that follow
            ' expect the add-in's globals to be Nothing afterwards.
            env.Window.Close()
            Assert.Null(gobjRDO)
            Assert.Null(LICChecker)
        End Using
    End Sub

    ''' <summary>
    ''' One rule is added next to the sample rule. a.eml's address contains "kunde.example", matched
    ''' although the rule says "KUNDE.example", and goes to Kunden. b.eml misses the new rule and
    ''' lands in AutoMove-Tests, the folder of the sample rule. c.eml matches nothing, raises one
    ''' box naming its address, and stays in Inbox after the box is answered with button 3.
    ''' </summary>
    <Fact>
    Public Sub FileAutomatically_MovesMatchingMails_CancelLeavesTheRest()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            Directory.CreateDirectory(env.FolderDir("Kunden"))
            ' Rule only extends the in-memory table and saves nothing, so the rule exists just for
            ' this test's click.
            TestEnv.Rule("Kunde", "KUNDE.example", "Kunden")
            Dim seen As New List(Of String)
            ' Exactly one box is expected: seen.Single() at the end fails if none or a second
            ' prompt is recorded.
            env.AnswerBox(3, seen)
            ' The selection is set on the host's active explorer, which the ribbon button reads
            ' when clicked.
            env.Selected(env.Mail("Inbox", "a.eml", "Max Kunde <max@kunde.example>"),
                         env.Mail("Inbox", "b.eml", "Shop <kundenservice@vendor.example>"),
                         env.Mail("Inbox", "c.eml", "Fremd <nobody@else.example>"))
            env.Click("rsbtnEXPL")
            Assert.True(env.MailIn("Kunden", "a.eml"))
            Assert.True(env.MailIn("AutoMove-Tests", "b.eml"))
            Assert.True(env.MailIn("Inbox", "c.eml"))
            Assert.Contains("nobody@else.example", seen.Single())
        End Using
    End Sub

    ''' <summary>
    ''' With DefaultFolder preset to Drafts, the folder picker must open with Drafts preselected,
    ''' which seen records before the pick. Choosing Kunden must then move the mail there.
    ''' </summary>
    <Fact>
    Public Sub FileManually_MovesToPickedFolder_PickerStartsAtDefaultFolder()
        Using env As New TestEnv
            ' Written before Start so startup reads them. With the fresh settings of the first
            ' test, startup sets DefaultFolder to AutoMove-Tests instead.
            SaveSetting("DranoNia", "OlAutoMove", "FirstStart", "0")
            SaveSetting("DranoNia", "OlAutoMove", "DefaultFolder", "\\Personal Folders\Drafts")
            env.Start()
            env.Licensed()
            Directory.CreateDirectory(env.FolderDir("Kunden"))
            Dim seen As New List(Of String)
            env.AnswerPick("\\Personal Folders\Kunden", seen)
            env.Selected(env.Mail("Inbox", "a.eml", "Max Kunde <max@kunde.example>"))
            env.Click("rbtnFileManuEXPL")
            Assert.True(env.MailIn("Kunden", "a.eml"))
            Assert.Equal("\\Personal Folders\Drafts", seen.Single())
        End Using
    End Sub

    ''' <summary>
    ''' Creating a rule from a mail offers "Mails von" plus the sender's display name as the
    ''' description, which seen records before it is overwritten. The rule then keeps only the
    ''' address as sender and is saved so that a reload finds it.
    ''' </summary>
    <Fact>
    Public Sub CreateRule_AsksDescription_SavesSortedRule_FilesMail()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            Directory.CreateDirectory(env.FolderDir("Kunden"))
            Dim seen As New List(Of String)
            ' Three answers are queued in the order the dialogs appear (input, folder picker,
            ' box). The queue only tests its head, so a different order would leave dialogs
            ' unanswered.
            env.AnswerInput("Aaa Kunde", seen)
            env.AnswerPick("\\Personal Folders\Kunden")
            env.AnswerBox(1)
            env.Selected(env.Mail("Inbox", "a.eml", "Max Kunde <max@kunde.example>"))
            env.Click("rbtnAddDefEXPL")
            Assert.Equal("Mails von Max Kunde", seen.Single())
            Assert.True(env.MailIn("Kunden", "a.eml"))
            ' The in-memory count is cleared before LoadData, as every reload in these tests does,
            ' so the two rules asserted next come from the data file.
            cntRecs = 0
            LoadData()
            Assert.Equal(2, cntRecs)
            ' "Aaa Kunde" is arrRecs(1) because it sorts before the sample rule "Beispiel".
            Assert.Equal("Aaa Kunde", MyTrim(arrRecs(1).strDescr))
            Assert.Equal("max@kunde.example", MyTrim(arrRecs(1).strSender))
            Assert.Equal("\\Personal Folders\Kunden", MyTrim(arrRecs(1).strFolderPath))
        End Using
    End Sub

    ''' <summary>
    ''' The rules pane is edited through its own controls, and every change must reach the data file
    ''' without pressing Done. The changes are: adding "Neu", giving it a sender, unchecking it, and
    ''' deleting the sample rule.
    ''' </summary>
    <Fact>
    Public Sub RulesPane_AddCheckEditDelete_PersistInDataFile()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            env.Click("rbtnEditDefs")
            Dim pane As adxFormAutoMove = CurrTP
            Assert.NotNull(pane)
            Assert.True(pane.Visible)
            ' The pane sits two parent levels below the window's pnlPane control.
            Assert.Same(env.Window.Controls.Find("pnlPane", True)(0), pane.Parent.Parent)
            env.AnswerInput("Neu")
            pane.btnAddDef.PerformClick()
            ' The list shows rules in description order, so the new rule follows "Beispiel".
            Assert.Equal({"Beispiel", "Neu"}, pane.lvDefs.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
            pane.txtSender.Text = "neu@example.com"
            ' Unchecking a list item is what clears the rule's Activated flag, asserted after the
            ' reload.
            pane.lvDefs.Items(1).Checked = False
            pane.lvDefs.Items(0).Selected = True
            ' With "Beispiel" selected, the folder label's tooltip shows that rule's full folder
            ' path.
            Assert.Equal("\\Personal Folders\AutoMove-Tests", pane.ttForm.GetToolTip(pane.lblFolder))
            env.AnswerBox(1)
            ' Deleting while "Beispiel" is selected leaves only "Neu", which becomes arrRecs(1)
            ' after the reload.
            pane.btnDelDef.PerformClick()
            ' Marks the first-V6 run as done so LoadData keeps the stored Activated flags; the
            ' DataFile test shows a first load turning every rule on.
            SaveSetting("DranoNia", "OlAutoMove", "FirstV6Run", "0")
            cntRecs = 0
            LoadData()
            Assert.Equal(1, cntRecs)
            Assert.Equal("Neu", MyTrim(arrRecs(1).strDescr))
            Assert.Equal("neu@example.com", MyTrim(arrRecs(1).strSender))
            Assert.False(arrRecs(1).Activated)
        End Using
    End Sub

End Class

''' <summary>
''' Jobs reached through dialogs or module functions; several tests here create the objects they
''' need directly instead of calling Start.
''' </summary>
Public Class DialogAndServiceJobTests

    ''' <summary>
    ''' Options must open even without a licence. The licence dialog comes first and is closed with
    ''' Done, then frmMain appears. Its sound, default-folder and language choices must land in the
    ''' settings, in gstrDefFolder and in the ribbon and window captions.
    ''' </summary>
    <Fact>
    Public Sub Options_OpensDespiteNoLicence_SavesSoundAndDefaultFolder_EnglishSwitchesRibbon()
        Using env As New TestEnv
            env.Start()
            ' The preset default folder is overwritten by the folder picked in frmMain, as the
            ' DefaultFolder assert shows.
            SaveSetting("DranoNia", "OlAutoMove", "DefaultFolder", "\\Personal Folders\Weg")
            env.Answer(Of frmKTKLicense)(Sub(f) f.btnDone.PerformClick())
            env.Answer(Of frmMain)(Sub(f)
                                       f.cbNoSound.Checked = True
                                       ' The picker answer is queued from inside frmMain's action,
                                       ' so it enters the queue only after frmMain was taken off
                                       ' it. It then matches the picker that the link click opens.
                                       env.AnswerPick("\\Personal Folders\Drafts")
                                       TestEnv.ClickLink(f.lblDefFolder)
                                       f.ucCommOptions.rbEnglish.Checked = True
                                   End Sub)
            env.Click("rbtnOptions")
            ' Zero leftovers shows that both the licence dialog and frmMain were shown and
            ' answered in queue order.
            Assert.Equal(0, env.Unanswered)
            Assert.Equal("1", GetSetting("DranoNia", "OlAutoMove", "NoSound", ""))
            Assert.Equal("\\Personal Folders\Drafts", GetSetting("DranoNia", "OlAutoMove", "DefaultFolder", ""))
            Assert.Equal("\\Personal Folders\Drafts", gstrDefFolder)
            Assert.Equal("en-US", GetSetting("DranoNia", "OlAutoMove", "LangCode", ""))
            Assert.Equal("File automatically", env.Ribbon("rbtnFileAutoEXPL").Caption)
            Assert.Equal("File automatically", env.Window.Controls.Find("rsbtnEXPL", True).First().Text.Trim())
        End Using
    End Sub

    ''' <summary>
    ''' With licence type 0 the info dialog's title carries the edition text, the build, the host
    ''' name and version, and the bitness. Clicking the service-mail link raises a box and puts the
    ''' address on the clipboard.
    ''' </summary>
    <Fact>
    Public Sub Info_ShowsEditionBuildHostAndBitness()
        Using env As New TestEnv
            env.Start()
            env.Licensed(0)
            Dim strTitle As String = ""
            env.Answer(Of frmInfo)(Sub(f)
                                       strTitle = f.Text
                                       ' Queued inside frmInfo's action, so the box raised by the
                                       ' link click is next in line.
                                       env.AnswerBox(1)
                                       TestEnv.ClickLink(f.llServiceMail)
                                       f.btnDone.PerformClick()
                                   End Sub)
            env.Click("rbtnInfo")
            Assert.Equal("kundenservice@publisher.example", Clipboard.GetText())
            Assert.StartsWith("AutoMove/Testversion Build ", strTitle)
            Assert.Contains("| Outlook 2016/", strTitle)
            Assert.EndsWith(" Bit", strTitle)
        End Using
    End Sub

    <Fact>
    Public Sub Help_OpensHelpPage()
        Using env As New TestEnv
            env.Start()
            ' DoProto is switched on because the help job's URL is checked through its log line,
            ' not by watching a browser.
            DoProto = True
            env.Click("rbtnHelp")
            Assert.Contains("runURL: http://www.publisher.example/hilfe/ol-automove", TestEnv.LogText())
        End Using
    End Sub

    ''' <summary>
    ''' Without Licensed the constructor's licence type -1 stays. Filing must stop at the licence
    ''' dialog, which shows "Installation" and first-start text, and the mail must remain in Inbox.
    ''' </summary>
    <Fact>
    Public Sub LicenceGate_StopsFilingAtFirstStartDialog()
        Using env As New TestEnv
            env.Start()
            Dim strLicense As String = "", strReg As String = ""
            env.Answer(Of frmKTKLicense)(Sub(f)
                                             strLicense = f.lblLicense.Text
                                             strReg = f.lblReg.Text
                                             f.btnDone.PerformClick()
                                         End Sub)
            env.Selected(env.Mail("Inbox", "a.eml", "Shop <kundenservice@vendor.example>"))
            env.Click("rbtnFileAutoEXPL")
            Assert.Equal("Installation", strLicense)
            Assert.Contains("erste Aufruf", strReg)
            Assert.True(env.MailIn("Inbox", "a.eml"))
        End Using
    End Sub

    ''' <summary>
    ''' The checker is built directly, without Start. It starts with one message for the current
    ''' user, whose name is stored upper-cased. The timer is shortened to 50 ms and started by
    ''' clearing LICCheckerStopped, then the test waits until the blue LED is on.
    ''' </summary>
    <Fact>
    Public Sub LicenceChecker_TimerRuns_MailslotsFailUnderMonoAndLedsShowIt()
        Using env As New TestEnv
            Dim chk As New clsLICCheck
            Assert.Equal(1, chk.Messages.Count)
            Assert.Equal(UCase(Environment.UserName), chk.Messages(1).strUserName)
            chk.tmrCheck.Interval = 50
            chk.LICCheckerStopped = False
            ' WaitFor returns after its timeout even when the condition never held, so the
            ' Assert.True that follows is what fails in that case.
            TestEnv.WaitFor(Function() chk.LEDBlue)
            chk.LICCheckerStopped = True
            Assert.True(chk.LEDBlue)
        End Using
    End Sub

    ''' <summary>
    ''' The newsletter control is hosted in a plain form. An address without "@" must raise exactly
    ''' one message box, and a valid address must raise none.
    ''' </summary>
    <Fact>
    Public Sub Newsletter_InvalidAddressIsRefused_ValidOneIsSent()
        Using env As New TestEnv
            Dim frm As New Form
            Dim uc As New ucNewsletterAbo
            frm.Controls.Add(uc)
            frm.Show()
            Assert.Contains("Outlook", uc.lblWeekly.Text)
            Dim lstBoxes As New List(Of String)
            ' The built-in message box is matched by its type name, since it is not one of the
            ' add-in's own forms.
            env.AnswerWhere(Function(f) f.GetType().Name.Contains("MessageBox"), Sub(f)
                                                                                      lstBoxes.Add(f.Text)
                                                                                      f.Close()
                                                                                  End Sub)
            uc.txtEMailWeekly.Text = "kein-name"
            uc.btnWeeklyOrder.PerformClick()
            Assert.Single(lstBoxes)
            uc.txtEMailWeekly.Text = "leser@example.com"
            uc.btnWeeklyOrder.PerformClick()
            Assert.Single(lstBoxes)
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' MsgBoxEx returns the number of the clicked button, and the cancel button yields 3 for this
    ''' call. With no answer queued and TimeOutSeconds 1, the box closes itself and returns 2. The
    ''' don't-show check plus button 1 yields 257.
    ''' </summary>
    <Fact>
    Public Sub MessageAndInputBoxes_ReturnClickedButtonOrText()
        Using env As New TestEnv
            env.AnswerBox(2)
            Assert.Equal(2, MsgBoxEx("Frage?", {"Eins", "Zwei", "Drei"}, eIcons.vbQuestion, 1, 3))
            env.Answer(Of frmMsgBoxEx)(Sub(f) CType(f.CancelButton, Button).PerformClick())
            Assert.Equal(3, MsgBoxEx("Frage?", {"Eins", "Zwei", "Drei"}, eIcons.vbQuestion, 1, 3))
            Assert.Equal(2, MsgBoxEx("Zeit", {"Eins", "Zwei"}, eIcons.vbInfo, 2, 0, TimeOutSeconds:=1))
            env.Answer(Of frmMsgBoxEx)(Sub(f)
                                           f.cbDontShow.Checked = True
                                           CType(f.Controls("btn1"), Button).PerformClick()
                                       End Sub)
            Assert.Equal(257, MsgBoxEx("Box", {"OK"}, eIcons.vbInfo, 0, 0, True, "", "", "Nicht mehr zeigen"))
            env.AnswerBox(1)
            ' Button 1 of the yes/no box makes MsgBoxJN return True.
            Assert.True(MsgBoxJN("Ja?"))
            env.AnswerInput("Eingabe")
            Assert.Equal("Eingabe", InpBoxEx("Text:"))
            ' Cancel returns "" even though a preset text "Vorgabe" was passed.
            env.Answer(Of frmInpBoxEx)(Sub(f) f.btnCancel.PerformClick())
            Assert.Equal("", InpBoxEx("Text:", "Titel", "Vorgabe"))
        End Using
    End Sub

    ''' <summary>
    ''' With DoProto on, a line is written with " - " before the text. With it off, only lines
    ''' starting with "!" are written. With DoProto on, writing "del" empties the log.
    ''' </summary>
    <Fact>
    Public Sub Log_WritesWithDoProto_ErrorLinesAlways_DelClears()
        Using env As New TestEnv
            DoProto = True
            WriteLOG("eins")
            Assert.Contains(" - eins", TestEnv.LogText())
            DoProto = False
            WriteLOG("zwei")
            WriteLOG("! drei")
            Dim strLog As String = TestEnv.LogText()
            Assert.DoesNotContain("zwei", strLog)
            Assert.Contains(" - ! drei", strLog)
            DoProto = True
            WriteLOG("del")
            Assert.Equal("", TestEnv.LogText())
        End Using
    End Sub

    ''' <summary>
    ''' LogOnSession with these arguments opens a session on the test store, which LogOffSession
    ''' logs off and reports True. The parameterless LogOnSession returns a session that
    ''' LogOffSession does not log off. It reports False, yet both calls set the passed variable to
    ''' Nothing.
    ''' </summary>
    <Fact>
    Public Sub Session_LogOnOpensStore_LogOffOnlyForOwnSessions()
        Using env As New TestEnv
            Dim objSession As Redemption.RDOSession = OutlookUtilities.LogOnSession(Nothing, Nothing, True, False)
            Assert.Equal("\\Personal Folders\Inbox", CType(objSession.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderInbox), Redemption.RDOFolder2).FolderPath)
            Assert.True(OutlookUtilities.LogOffSession(objSession))
            Assert.Null(objSession)
            Dim objShared As Redemption.RDOSession = OutlookUtilities.LogOnSession()
            Assert.False(OutlookUtilities.LogOffSession(objShared))
            Assert.Null(objShared)
        End Using
    End Sub

End Class
