Imports AddinExpress.MSO
Imports Outlook = Microsoft.Office.Interop.Outlook

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test's world: its own message store (RDO_STORE_ROOT), its own AppDataPath (XDG_CONFIG_HOME), fresh
''' settings and globals; Start connects the add-in through the Outlook host stand-in.
''' </summary>
Public Class TestEnv
    Implements IDisposable

    ''' <summary>
    ''' A GUID-named directory per instance keeps each test's store and config apart; Dispose
    ''' deletes it.
    ''' </summary>
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "tv-" & Guid.NewGuid().ToString("N"))
    Public Window As OutlookHost.ExplorerWindow
    Public Addin As AddinModule
    ''' <summary>
    ''' Pairs of (form matcher, action). Only the head is tested, so answers must be queued in the
    ''' order the dialogs appear.
    ''' </summary>
    Private ReadOnly answers As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    ''' <summary>
    ''' A Windows Forms timer ticks only while messages are pumped: inside a modal dialog, DoEvents
    ''' or WaitFor.
    ''' </summary>
    Private ReadOnly answerTimer As New Timer With {.Interval = 100}

    Public Sub New()
        ' Set first, before any global is reset or read, so every later store and config access in
        ' this test lands under Root.
        Environment.SetEnvironmentVariable("RDO_STORE_ROOT", Path.Combine(Root, "store"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Root, "config"))
        ' DeleteSetting throws when the section does not exist yet, which is expected on a fresh
        ' machine.
        Try
            DeleteSetting("DranoNia")
        Catch
        End Try
        cntRecs = 0 : arrRecs = Nothing : gstrDefFolder = "<Ordner wählen>"
        CurrLang = 0 : LangCode = "de-DE" : DoProto = False : NoSound = True : NoTimerCheck = False : NoTimerSend = False
        CurrTP = Nothing : ShowTP = False : NewDefAdded = False : gobjRDO = Nothing
        ' Type -1 is the start state, so a test that never calls Licensed meets the licence
        ' dialog, as LicenceGate does.
        LICInfos = New modLicense.stLICInfos With {.intLicType = -1} : SetLICFlags()
        GetTitleText()
        CloseLOG()
        ' Started in the constructor, so answers queued before Start or before a direct call are
        ' already watched.
        AddHandler answerTimer.Tick, AddressOf AnswerTick
        answerTimer.Start()
    End Sub

    ''' <summary>Host and add-in as the user starts them; waits for the licence checker's background start.</summary>
    Public Function Start() As AddinModule
        Window = New OutlookHost.ExplorerWindow(New Outlook.Application())
        Window.Show()
        Addin = CType(OutlookHost.Program.CreateAddin(GetType(AddinModule).Assembly.Location, "TelsaVel.AddinModule"), AddinModule)
        Window.ConnectAddin(Addin)
        ' LICChecker is set in the background after connecting, so Start blocks, for up to
        ' WaitFor's 10 seconds, until it appears.
        WaitFor(Function() LICChecker IsNot Nothing)
        Return Addin
    End Function

    ''' <summary>The licensed state, set in-process (no licence file is made).</summary>
    Public Sub Licensed(Optional intType As Integer = 1)
        ' Only the type changes; the other LICInfos fields stay as the constructor left them.
        LICInfos.intLicType = intType
        SetLICFlags()
    End Sub

    Public Function FolderDir(strFolder As String) As String
        ' "\\Personal Folders\X" in the add-in corresponds to Root\store\Personal Folders\X on
        ' disk.
        Return Path.Combine(Root, "store", "Personal Folders", strFolder)
    End Function

    ''' <summary>Writes a mail into a folder of the default store; returns it as the host's mail item.</summary>
    Public Function Mail(strFolder As String, strName As String, strFrom As String) As Outlook.MailItem
        Directory.CreateDirectory(FolderDir(strFolder))
        ' A minimal mail: From and Subject headers, a blank line, and one body line, with LF line
        ' ends.
        File.WriteAllText(Path.Combine(FolderDir(strFolder), strName), "From: " & strFrom & vbLf & "Subject: Betreff " & strName & vbLf & vbLf & "Text" & vbLf)
        ' The item is identified by store/folder/file with forward slashes.
        Return New Outlook.MailItem("Personal Folders/" & strFolder & "/" & strName, "Personal Folders")
    End Function

    Public Function MailIn(strFolder As String, strName As String) As Boolean
        Return File.Exists(Path.Combine(FolderDir(strFolder), strName))
    End Function

    Public Sub Selected(ParamArray items() As Outlook.MailItem)
        ' Uses the add-in's gobjOutlook, so Start must have run; passing no items gives an empty
        ' selection.
        gobjOutlook.ActiveExplorer.Selection.Set(items)
    End Sub

    ''' <summary>
    ''' Appends straight to the module's rule table without saving. The folder path is built under
    ''' the default store, so an empty folder yields a path ending in a backslash.
    ''' </summary>
    Public Shared Sub Rule(strDescr As String, strSender As String, strFolder As String, Optional Active As Boolean = True)
        cntRecs += 1
        ' Redimensioning to cntRecs keeps index 0 unused, so records stay 1-based.
        ReDim Preserve arrRecs(cntRecs)
        arrRecs(cntRecs).strDescr = strDescr
        arrRecs(cntRecs).strSender = strSender
        arrRecs(cntRecs).strFolderName = strFolder
        arrRecs(cntRecs).strFolderPath = "\\Personal Folders\" & strFolder
        arrRecs(cntRecs).Activated = Active
    End Sub

    Public Function Ribbon(strId As String) As ADXRibbonComponent
        ' First throws when no ribbon component has this Id, so a mistyped Id fails the test at
        ' once.
        Return Addin.GetContainer().Components.OfType(Of ADXRibbonComponent)().First(Function(c) c.Id = strId)
    End Function

    ''' <summary>Clicks a ribbon control as the host's button does.</summary>
    Public Sub Click(strId As String)
        ' RaiseClick runs the click handler synchronously; dialogs it opens are answered by the
        ' timer inside their modal loops, and DoEvents lets posted work finish.
        Ribbon(strId).RaiseClick()
        DoEvents()
    End Sub

    ''' <summary>Queues an answer: when a visible form matches, the action runs on it (dialogs are answered in order).</summary>
    Public Sub Answer(Of T As Form)(act As Action(Of T))
        ' Wraps the typed action into the Form-based queue entry; the type test guards the cast.
        AnswerWhere(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T)))
    End Sub

    Public Sub AnswerWhere(pick As Func(Of Form, Boolean), act As Action(Of Form))
        answers.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(pick, act))
    End Sub

    Public Shared Sub ClickLink(lbl As LinkLabel)
        ' OnLinkClicked is protected, so reflection raises LinkClicked for the first link as a
        ' user click would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lbl, {New LinkLabelLinkClickedEventArgs(lbl.Links(0))})
    End Sub

    Public Shared Function LogText() As String
        ' Closes the log before reading so all lines written so far are in the file; a missing
        ' file yields "".
        CloseLOG()
        Dim strFile As String = AppDataPath() & LOGFile
        Return If(File.Exists(strFile), File.ReadAllText(strFile), "")
    End Function

    Public Sub AnswerBox(intButton As Integer, Optional seen As List(Of String) = Nothing)
        Answer(Of frmMsgBoxEx)(Sub(f)
                                   If seen IsNot Nothing Then seen.Add(f.lblPrompt.Text)
                                   ' The box's buttons are named btn1, btn2 and so on, so
                                   ' intButton selects by position; the prompt is recorded before
                                   ' the click.
                                   CType(f.Controls("btn" & intButton), Button).PerformClick()
                               End Sub)
    End Sub

    Public Sub AnswerInput(strText As String, Optional seen As List(Of String) = Nothing)
        Answer(Of frmInpBoxEx)(Sub(f)
                                   ' Records the preset text before overwriting it, so tests can
                                   ' check what the job offered.
                                   If seen IsNot Nothing Then seen.Add(f.txtInput.Text)
                                   f.txtInput.Text = strText
                                   f.btnOK.PerformClick()
                               End Sub)
    End Sub

    ''' <summary>Picks a folder in the stand-in's folder dialog ("" = Cancel); seen gets the preselected folder.</summary>
    Public Sub AnswerPick(strFolderPath As String, Optional seen As List(Of String) = Nothing)
        Answer(Of Interop.Redemption.OnDisk.PickFolderDialog)(
            Sub(f)
                ' Node names hold full folder paths, so the preselected node's Name is a path and
                ' Find searches the whole tree by path.
                Dim tv As TreeView = CType(f.Controls.Find("tvFolders", True)(0), TreeView)
                If seen IsNot Nothing Then seen.Add(If(tv.SelectedNode Is Nothing, "", tv.SelectedNode.Name))
                If strFolderPath = "" Then
                    CType(f.Controls.Find("btnCancel", True)(0), Button).PerformClick()
                Else
                    ' Find(...)(0) throws when no node carries that path.
                    tv.SelectedNode = tv.Nodes.Find(strFolderPath, True)(0)
                    CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                End If
            End Sub)
    End Sub

    Public ReadOnly Property Unanswered As Integer
        Get
            Return answers.Count
        End Get
    End Property

    Private ReadOnly unexpected As New Dictionary(Of Form, Date)

    ''' <summary>Answers queued dialogs; a modal dialog nobody answers is closed after 5 s, so a broken job fails instead of hanging.</summary>
    Private Sub AnswerTick(sender As Object, e As EventArgs)
        ' A snapshot, because answering or closing forms changes OpenForms during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToArray()
            ' At most one answer per tick: the head is offered to each visible form and the tick
            ' ends once it matches.
            If answers.Count > 0 AndAlso answers.Peek().Key(f) Then
                ' Posted, so that a dialog opened by the action does not block this timer
                f.BeginInvoke(answers.Dequeue().Value, f)
                Return
            End If
            ' The first time an unmatched modal form is seen is recorded; entries stay for the
            ' whole test.
            If f.Modal AndAlso Not unexpected.ContainsKey(f) Then unexpected(f) = Now
            If f.Modal AndAlso (Now - unexpected(f)).TotalSeconds > 5 Then f.Close()
        Next
    End Sub

    ''' <summary>
    ''' Pumps messages every 20 ms so timers and posted calls run. It returns silently on timeout,
    ''' leaving the failure to the caller's assert.
    ''' </summary>
    Public Shared Sub WaitFor(cond As Func(Of Boolean), Optional intMs As Integer = 10000)
        Dim sw = Stopwatch.StartNew()
        Do Until cond() OrElse sw.ElapsedMilliseconds > intMs
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer stops first so no queued answer runs during teardown.
        answerTimer.Stop()
        answerTimer.Dispose()
        ' Other forms are closed before the host window, which closes last.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f IsNot Window Then f.Close()
        Next
        If Window IsNot Nothing Then Window.Close()
        Application.DoEvents()
        ResetLICChecker()
        ' Cleanup errors are ignored, so a leftover file or key never fails a test that passed.
        Try
            DeleteSetting("DranoNia")
            Directory.Delete(Root, True)
        Catch
        End Try
    End Sub
End Class
