Imports Res = TelsaVel.My.Resources.AddInResources

''' <summary>
''' The rules and branches the filing jobs rest on: selection limits, rule order, refused folders and stores,
''' rule limits and duplicates, the data file, the task pane's checks, the inspector path.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' An empty selection raises ErrorNoItemSelected. One mail more than MaxMails raises
    ''' InfoProMaxMails and moves none of them, which is why 1.eml stays in Inbox.
    ''' </summary>
    <Fact>
    Public Sub FileAuto_NoSelectionIsAnError_MoreThanMaxMailsIsRefusedWhole()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            Dim seen As New List(Of String)
            env.AnswerBox(1, seen)
            env.Selected()
            env.Click("rsbtnEXPL")
            ' MaxMails + 1 mails, named 1.eml upward, all matching the sample rule, so only the
            ' limit keeps them in Inbox.
            env.Selected(Enumerable.Range(1, MaxMails + 1).Select(Function(i) env.Mail("Inbox", i & ".eml", "Shop <kundenservice@vendor.example>")).ToArray())
            env.AnswerBox(2, seen)
            env.Click("rsbtnEXPL")
            Assert.Equal({Res.ErrorNoItemSelected, String.Format(Res.InfoProMaxMails, MaxMails)}, seen)
            Assert.True(env.MailIn("Inbox", "1.eml"))
        End Using
    End Sub

    ''' <summary>
    ''' Rules are tried in description order and the first active match wins, with case ignored. "A"
    ''' matches but is inactive, and "B" (KUNDE) matches before "C" does, so the mail goes to X.
    ''' </summary>
    <Fact>
    Public Sub FileAuto_FirstActiveRuleInDescriptionOrderWins_CaseIgnored()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            ' Clearing the count drops the sample rule from memory, so only these three rules
            ' compete.
            cntRecs = 0
            TestEnv.Rule("C", "max@", "Z")
            TestEnv.Rule("B", "KUNDE", "X")
            TestEnv.Rule("A", "kunde", "Y", False)
            ' QuickSortDefs sorts records 1 to cntRecs in place by description.
            QuickSortDefs(arrRecs, 1, cntRecs)
            Assert.Equal({"A", "B", "C"}, Enumerable.Range(1, 3).Select(Function(i) arrRecs(i).strDescr))
            Directory.CreateDirectory(env.FolderDir("X"))
            env.Selected(env.Mail("Inbox", "a.eml", "Max <max@kunde.example>"))
            env.Click("rsbtnEXPL")
            Assert.True(env.MailIn("X", "a.eml"))
        End Using
    End Sub

    ''' <summary>
    ''' A rule whose folder has no directory in the store must report that folder's name in a box
    ''' and leave the mail in Inbox.
    ''' </summary>
    <Fact>
    Public Sub FileAuto_RuleFolderMissing_ReportsAndKeepsMail()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            cntRecs = 0
            TestEnv.Rule("Weg", "max@", "Gibtsnicht")
            Dim seen As New List(Of String)
            env.AnswerBox(1, seen)
            env.Selected(env.Mail("Inbox", "a.eml", "Max <max@kunde.example>"))
            env.Click("rsbtnEXPL")
            Assert.Contains("Gibtsnicht", seen.Single())
            Assert.True(env.MailIn("Inbox", "a.eml"))
        End Using
    End Sub

    ''' <summary>
    ''' A default folder that cannot be opened is replaced by Res.ChooseFolder in memory and in the
    ''' settings. A non-mail folder (Kalender) is refused with ErrorNoMailfolder. The Inbox of the
    ''' second store, marked through its .storekind file, is refused with InfoProDatastore. The mail
    ''' stays put throughout.
    ''' </summary>
    <Fact>
    Public Sub FileManually_RefusesNonMailFolderAndExchangeStore_ResetsUnopenableDefault()
        Using env As New TestEnv
            SaveSetting("DranoNia", "OlAutoMove", "FirstStart", "0")
            SaveSetting("DranoNia", "OlAutoMove", "DefaultFolder", "\\Personal Folders\Weg")
            env.Start()
            env.Licensed()
            ' Kalender is added through the store's own API with type 1, unlike the mail folders,
            ' which are plain directories.
            gobjRDO.Stores.DefaultStore.IPMRootFolder.Folders.Add("Kalender", 1)
            Directory.CreateDirectory(Path.Combine(env.Root, "store", "Exchange", "Inbox"))
            File.WriteAllText(Path.Combine(env.Root, "store", "Exchange", ".storekind"), "4")
            Dim mail = env.Mail("Inbox", "a.eml", "Max <max@kunde.example>")
            Dim seen As New List(Of String)
            env.AnswerPick("\\Personal Folders\Kalender")
            env.AnswerBox(1, seen)
            env.Selected(mail)
            env.Click("rbtnFileManuEXPL")
            ' Checked after the first click, which already met the unopenable "Weg" default.
            Assert.Equal(Res.ChooseFolder, gstrDefFolder)
            Assert.Equal(Res.ChooseFolder, GetSetting("DranoNia", "OlAutoMove", "DefaultFolder", ""))
            env.AnswerPick("\\Exchange\Inbox")
            env.AnswerBox(2, seen)
            env.Click("rbtnFileManuEXPL")
            Assert.Equal({Res.ErrorNoMailfolder, Res.InfoProDatastore}, seen)
            Assert.True(env.MailIn("Inbox", "a.eml"))
        End Using
    End Sub

    ''' <summary>
    ''' A description that differs from an existing one only in case is refused with
    ''' ErrorActionExists. Once MaxRecs rules exist, a further one is refused with InfoProMaxDefs
    ''' and the count stays at MaxRecs. No folder pick is queued, as both refusals are expected
    ''' before one.
    ''' </summary>
    <Fact>
    Public Sub CreateRule_RefusesDuplicateDescriptionAndMoreThanMaxRecs()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            Dim seen As New List(Of String)
            env.AnswerInput("BEISPIEL")
            env.AnswerBox(1, seen)
            env.Selected(env.Mail("Inbox", "a.eml", "Max <max@kunde.example>"))
            env.Click("rbtnAddDefEXPL")
            ' The loop starts at 2 because the sample rule is already record 1, so it brings
            ' cntRecs to exactly MaxRecs.
            For i As Integer = 2 To MaxRecs
                TestEnv.Rule("R" & i, "r" & i, "Inbox")
            Next
            env.AnswerBox(2, seen)
            env.Click("rbtnAddDefEXPL")
            Assert.Equal({String.Format(Res.ErrorActionExists, "BEISPIEL"), String.Format(Res.InfoProMaxDefs, MaxRecs)}, seen)
            Assert.Equal(MaxRecs, cntRecs)
            Assert.True(env.MailIn("Inbox", "a.eml"))
        End Using
    End Sub

    ''' <summary>
    ''' The first LoadData activates all three stored inactive rules; the second load keeps rule 2
    ''' inactive, so activation happens only once. Saving two records after three shrinks the file
    ''' to two thirds: for example 3 × N bytes become 2 × N, so every record takes the same length.
    ''' </summary>
    <Fact>
    Public Sub DataFile_FirstV6RunActivatesOnce_SaveDataShrinksFile()
        Using env As New TestEnv
            TestEnv.Rule("A", "a", "X", False)
            TestEnv.Rule("B", "b", "Y", False)
            TestEnv.Rule("C", "c", "Z", False)
            SaveData()
            Dim strDat As String = AppDataPath() & DATFile
            Dim lngLen3 As Long = FileLen(strDat)
            cntRecs = 0
            LoadData()
            Assert.True(arrRecs(1).Activated And arrRecs(2).Activated And arrRecs(3).Activated)
            arrRecs(2).Activated = False
            cntRecs = 2
            SaveData()
            Assert.Equal((lngLen3 \ 3) * 2, FileLen(strDat))
            cntRecs = 0
            LoadData()
            Assert.Equal(2, cntRecs)
            Assert.False(arrRecs(2).Activated)
            Assert.Equal("b", MyTrim(arrRecs(2).strSender))
        End Using
    End Sub

    ''' <summary>
    ''' The only rule cannot be deleted (ErrorLastDef). With an empty sender, both Done and the
    ''' pane's close button raise ErrorInvalidOrMissing and keep the pane open. Once the sender is
    ''' filled, Done hides the pane and clears CurrTP.
    ''' </summary>
    <Fact>
    Public Sub RulesPane_LastRuleNotDeletable_IncompleteRuleKeepsPaneOpen()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            env.Click("rbtnEditDefs")
            Dim pane As adxFormAutoMove = CurrTP
            Dim seen As New List(Of String)
            env.AnswerBox(1, seen)
            pane.btnDelDef.PerformClick()
            pane.txtSender.Text = ""
            env.AnswerBox(1, seen)
            pane.btnDone.PerformClick()
            env.AnswerBox(1, seen)
            pane.CloseButtonClicked()
            Assert.Equal({Res.ErrorLastDef, Res.ErrorInvalidOrMissing, Res.ErrorInvalidOrMissing}, seen)
            Assert.True(pane.Visible)
            Assert.Equal(1, cntRecs)
            pane.txtSender.Text = "a@b.example"
            pane.btnDone.PerformClick()
            Assert.False(pane.Visible)
            Assert.Null(CurrTP)
            ' A rule without a folder is found though another rule is selected
            TestEnv.Rule("Zweite", "z@b.example", "")
            env.Click("rbtnEditDefs")
            pane = CurrTP
            env.AnswerBox(1, seen)
            pane.btnDone.PerformClick()
            env.AnswerBox(1, seen)
            pane.CloseButtonClicked()
            ' Two boxes more than the three before: one each for Done and for the close button.
            Assert.Equal(5, seen.Count)
            Assert.True(pane.Visible)
            Assert.Equal("Zweite", pane.lvDefs.SelectedItems(0).Text)
        End Using
    End Sub

    ''' <summary>
    ''' English chosen in the options opened from the pane must reach the module. The ribbon caption
    ''' switches, and the pane, once CurrTP is set again, shows an English Done button.
    ''' </summary>
    <Fact>
    Public Sub RulesPane_LanguageChosenInItsOptions_ReachesModule()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            env.Click("rbtnEditDefs")
            env.Answer(Of frmMain)(Sub(f) f.ucCommOptions.rbEnglish.Checked = True)
            CurrTP.btnOptions.PerformClick()
            TestEnv.WaitFor(Function() env.Ribbon("rbtnFileAutoEXPL").Caption = "File automatically")
            Assert.Equal("File automatically", env.Ribbon("rbtnFileAutoEXPL").Caption)
            ' CurrTP is waited for rather than read at once, since it is Nothing for a while after
            ' the language switch.
            TestEnv.WaitFor(Function() CurrTP IsNot Nothing)
            Assert.Equal("Done", CurrTP.btnDone.Text)
        End Using
    End Sub

    ''' <summary>
    ''' In an inspector, filing automatically moves the mail by the sample rule and closes the
    ''' inspector, leaving no active inspector.
    ''' </summary>
    <Fact>
    Public Sub Inspector_FileAutomatically_MovesMailAndClosesInspector()
        Using env As New TestEnv
            env.Start()
            env.Licensed()
            Dim insp As Form = env.Window.OpenInspector(env.Mail("Inbox", "a.eml", "Shop <kundenservice@vendor.example>"))
            Assert.Equal("Automatisch ablegen", insp.Controls.Find("rsbtnINSP", True).Single().Text.Trim())
            env.Click("rsbtnINSP")
            Assert.True(env.MailIn("AutoMove-Tests", "a.eml"))
            Assert.False(insp.Visible)
            Assert.Null(gobjOutlook.ActiveInspector)
        End Using
    End Sub

End Class
