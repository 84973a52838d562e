''' <summary>
''' One test per job of the add-in, run the way the user runs it: the host stand-in connects AddinModule and
''' the ribbon controls are clicked; dialogs are answered by the test.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub StartupCreatesFoldersAndSampleRule_ShutdownResets()
        Using env As New TestEnv
            env.Start()
            For Each strFolder In {"Inbox", "Outbox", "Drafts", "Sent Items", "Deleted Items", "AutoMove-Tests"}
                Assert.True(Directory.Exists(env.FolderDir(strFolder)), strFolder)
            Next
            Assert.Equal("\\Personal Folders\AutoMove-Tests", GetSetting("DranoNia", "OlAutoMove", "DefaultFolder", ""))
            Assert.Equal("0", GetSetting("DranoNia", "OlAutoMove", "FirstStart", ""))
            Assert.Equal(1, cntRecs)
            Assert.Equal("Beispiel", MyTrim(arrRecs(1).strDescr))
            Assert.Equal("\\Personal Folders\AutoMove-Tests", MyTrim(arrRecs(1).strFolderPath))
            Assert.Equal("Automatisch ablegen", env.Ribbon("rbtnFileAutoEXPL").Caption)
            Assert.Equal("\\Personal Folders\Inbox", gobjRDOInbox.FolderPath)
            env.Window.Close()
            Assert.Null(gobjRDO)
            Assert.Null(LICChecker)
        End Using
    End Sub

    <Fact>
    Public Sub FileAutomatically_MovesMatchingMails_CancelLeavesTheRest()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            Directory.CreateDirectory(env.FolderDir("Kunden"))
            TestEnv.Rule("Kunde", "KUNDE.example", "Kunden")
            Dim seen As New List(Of String)
            env.AnswerBox(3, seen)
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

    <Fact>
    Public Sub FileManually_MovesToPickedFolder_PickerStartsAtDefaultFolder()
        Using env As New TestEnv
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

    <Fact>
    Public Sub CreateRule_AsksDescription_SavesSortedRule_FilesMail()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            Directory.CreateDirectory(env.FolderDir("Kunden"))
            Dim seen As New List(Of String)
            env.AnswerInput("Aaa Kunde", seen)
            env.AnswerPick("\\Personal Folders\Kunden")
            env.AnswerBox(1)
            env.Selected(env.Mail("Inbox", "a.eml", "Max Kunde <max@kunde.example>"))
            env.Click("rbtnAddDefEXPL")
            Assert.Equal("Mails von Max Kunde", seen.Single())
            Assert.True(env.MailIn("Kunden", "a.eml"))
            cntRecs = 0
            LoadData()
            Assert.Equal(2, cntRecs)
            Assert.Equal("Aaa Kunde", MyTrim(arrRecs(1).strDescr))
            Assert.Equal("max@kunde.example", MyTrim(arrRecs(1).strSender))
            Assert.Equal("\\Personal Folders\Kunden", MyTrim(arrRecs(1).strFolderPath))
        End Using
    End Sub

    <Fact>
    Public Sub RulesPane_AddCheckEditDelete_PersistInDataFile()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            env.Click("rbtnEditDefs")
            Dim pane As adxFormAutoMove = CurrTP
            Assert.NotNull(pane)
            Assert.True(pane.Visible)
            Assert.Same(env.Window.Controls.Find("pnlPane", True)(0), pane.Parent.Parent)
            env.AnswerInput("Neu")
            pane.btnAddDef.PerformClick()
            Assert.Equal({"Beispiel", "Neu"}, pane.lvDefs.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
            pane.txtSender.Text = "neu@example.com"
            pane.lvDefs.Items(1).Checked = False
            pane.lvDefs.Items(0).Selected = True
            Assert.Equal("\\Personal Folders\AutoMove-Tests", pane.ttForm.GetToolTip(pane.lblFolder))
            env.AnswerBox(1)
            pane.btnDelDef.PerformClick()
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
