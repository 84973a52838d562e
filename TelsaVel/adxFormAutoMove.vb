' Edits the add-in's list of auto-move definitions in an Outlook form region, each pairing a
' description and sender with a target mail folder. The records live in the shared 1-based array
' arrRecs with count cntRecs; FillList mirrors them into lvDefs, and selecting an item loads its
' fields into the editors. Checkbox and folder changes are saved at once, while text edits set
' Changed and are saved on Validated, Done or close. The Startup flag must be true while the list
' is being filled so that the handlers ignore those programmatic changes. Posted messages from the
' add-in module trigger a language switch or a refill after a definition has been added elsewhere.
Imports AddinExpress.MSO
Imports AddinExpress.OL
Imports Redemption

Public Class adxFormAutoMove
    ''' <summary>
    ''' Holds 16x16 32-bit icons, loaded by InitImageList once the window handle exists; FillList
    ''' attaches it to lvDefs so that the "Group" image key resolves.
    ''' </summary>
    Private ilIcons As New ImageList With { _
        .ColorDepth = ColorDepth.Depth32Bit, _
        .ImageSize = New Size(16, 16)}
    ''' <summary>
    ''' While true, ItemChecked and the TextChanged handlers return at once, so filling the controls
    ''' from arrRecs does not write back or save.
    ''' </summary>
    Private Startup As Boolean = True
    ''' <summary>
    ''' Marks text edits that have not been saved yet; it is cleared after each SaveData.
    ''' </summary>
    Private Changed As Boolean = False

    ''' <summary>
    ''' 1-based index into arrRecs of the selected record; it stays -1 until something is selected,
    ''' and the edit handlers do nothing while it is below 1.
    ''' </summary>
    Private CurrArrIdx As Integer = -1


    Public Sub New()
        MyBase.New()

        System.Windows.Forms.Application.EnableVisualStyles()
        InitializeComponent()

    End Sub

    Private Sub adxFormAutoMove_ADXPostMessageReceived(sender As Object, _
        e As AddinExpress.OL.ADXPostMessageReceivedEventArgs) Handles Me.ADXPostMessageReceived
        ' Both parameters must match: the 9999 pair re-applies the language without broadcasting
        ' again, and the 8888 pair refills the list with NewDefName selected, then clears the
        ' pending add flags.
        If (e.LParam = 9999 And e.WParam = 9999) Then
            SwitchMyLanguage(False)
        ElseIf (e.LParam = 8888 And e.WParam = 8888) Then
            FillList(NewDefName)
            NewDefAdded = False
            NewDefName = ""
        End If
    End Sub

    Private Sub adxFormAutoMove_HandleCreated(sender As Object, e As System.EventArgs) Handles MyBase.HandleCreated
        InitImageList(ilIcons, "ilIcons")
    End Sub

    Private Sub adxFormAutoMove_ADXAfterFormHide(sender As Object, e As AddinExpress.OL.ADXOlForm.ADXAfterFormHideEventArgs) _
        Handles MyBase.ADXAfterFormHide

        ' With ShowTP false, the next ADXBeforeFormShow hides the form again unless other code
        ' sets ShowTP first.
        ShowTP = False
        CurrTP = Nothing
    End Sub

    Private Sub adxFormAutoMove_ADXBeforeFormShow() Handles MyBase.ADXBeforeFormShow
        On Error Resume Next

        ' The pane only stays visible when ShowTP was set beforehand; in that case it refreshes
        ' the list and registers itself as CurrTP.
        If ShowTP = False Then
            Hide()
        Else
            FillList("")
            CurrTP = Me

        End If

        Text = "DranoNia" & " " _
                & IIf(CurrLang = e_Language.lge_German, _
                      "AutoMove", "AutoMove") _
                & " " _
                & txtVers

        ' From the first show onward, edits and checkbox clicks are written back to arrRecs.
        Startup = False

    End Sub

    Private Sub adxFormAutoMove_Load(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        modWinForms.SetFormOptics(Me, False, Nothing, False)

        ' Setting Checked inside FillList raises ItemChecked, so Startup is raised around the fill
        ' to keep that from saving.
        Startup = True

        FillList("")

        Startup = False

    End Sub

    Public Sub FillList(ByVal strEntry As String)
        On Error Resume Next
        ' The records are loaded lazily when the list is first needed and none are in memory.
        If cntRecs = 0 Then
            LoadData()
        End If

        Dim strDef As String
        Dim Ix As Integer
        Dim Itm As ListViewItem
        Dim ItemIdx As Integer = -1

        With lvDefs
            .Items.Clear()
            .SmallImageList = ilIcons
            ' The single column fills the list width, less the scroll bar width and a 5-pixel
            ' margin.
            chDescr.Width = .Width - SystemInformation.VerticalScrollBarWidth - 5

            ' arrRecs starts at 1 and the list at 0, so Tag keeps the array index and a match is
            ' stored as Ix - 1. For example, a match on record 3 selects list item 2.
            For Ix = 1 To cntRecs
                strDef = MyTrim(arrRecs(Ix).strDescr)
                Itm = New ListViewItem(strDef)
                Itm.Checked = arrRecs(Ix).Activated
                Itm.ImageKey = "Group"
                Itm.Tag = Ix
                .Items.Add(Itm)

                ' The comparison ignores case, and if names repeat, the last match wins.
                If (strDef.ToLower = strEntry.ToLower) Then ItemIdx = Ix - 1
            Next Ix

            ' When there is no match or strEntry is empty, the first item is selected.
            If ItemIdx < 0 Then ItemIdx = 0
            .Items(ItemIdx).Selected = True
        End With
    End Sub

    Private Sub lvDefs_SelectedIndexChanged(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) Handles lvDefs.SelectedIndexChanged
        On Error Resume Next

        If lvDefs.SelectedItems.Count = 0 Then Exit Sub

        Dim strDef As String
        Dim Idx As Integer

        ' The item's Tag gives the array index back, independent of the list order.
        Idx = lvDefs.SelectedItems(0).Tag

        CurrArrIdx = Idx

        With arrRecs(Idx)

            strDef = MyTrim(.strDescr)

            grpSettings.Text = AdjustedPath(String.Format(My.Resources.AddInResources.SettingsFor, strDef), grpSettings, False, 0, Nothing)

            txtDescr.Text = strDef

            txtSender.Text = MyTrim(.strSender)

            strDef = MyTrim(.strFolderName)
            ' A record with no folder name shows the choose-folder resource text as the link label
            ' instead.
            If strDef = "" Then strDef = String.Format(My.Resources.AddInResources.ChooseFolder)
            lblFolder.Text = strDef
            ' The full folder path is kept only in the tooltip; lblFolder_LinkClicked reads it
            ' back from there as the picker's starting folder.
            ttForm.SetToolTip(lblFolder, MyTrim(.strFolderPath))

        End With

    End Sub 'lvDefs_SelectedIndexChanged

    Private Sub lvDefs_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) _
        Handles lvDefs.ItemChecked

        If Startup = True Then Exit Sub

        On Error Resume Next

        Dim Idx As Integer = e.Item.Tag

        ' Items without a valid array index in Tag are ignored.
        If Idx < 1 Then Exit Sub

        arrRecs(Idx).Activated = e.Item.Checked

        ' A checkbox change is saved immediately rather than waiting for validation.
        SaveData()
        Changed = False


    End Sub

    Private Sub txtDescr_TextChanged(sender As System.Object, e As System.EventArgs) _
        Handles txtDescr.TextChanged
        If Startup = True Then Exit Sub

        On Error Resume Next

        If CurrArrIdx < 1 Then Exit Sub

        ' Appending "" turns a Nothing value into an empty string before the test below.
        Dim strText As String = txtDescr.Text & ""

        ' An emptied box stores the enter-description resource text, so the record never holds an
        ' empty description.
        If strText = "" Then strText = String.Format(My.Resources.AddInResources.EnterDescr)

        arrRecs(CurrArrIdx).strDescr = strText

        grpSettings.Text = AdjustedPath(String.Format(My.Resources.AddInResources.SettingsFor, strText), grpSettings, False, 0, Nothing)

        ' Keeps the list item's caption in step while the user types.
        lvDefs.SelectedItems(0).Text = strText

        ' Saving is deferred to the Validated handler so that each keystroke does not write to
        ' storage.
        Changed = True
    End Sub

    Private Sub txtSender_TextChanged(sender As System.Object, e As System.EventArgs) _
       Handles txtSender.TextChanged
        If Startup = True Then Exit Sub

        On Error Resume Next

        If CurrArrIdx < 1 Then Exit Sub

        Dim strText As String = txtSender.Text & ""

        If strText = "" Then strText = String.Format(My.Resources.AddInResources.SpecifySender)

        arrRecs(CurrArrIdx).strSender = strText

        Changed = True
    End Sub

    Private Sub txtDescrSender_Validated(sender As System.Object, e As System.EventArgs) _
        Handles txtSender.Validated, txtDescr.Validated
        ' Shared by both text boxes; it saves only if a TextChanged handler has flagged an edit.
        If Changed = True Then
            SaveData()
            Changed = False
        End If
    End Sub

    Private Sub lblFolder_LinkClicked(sender As System.Object, e As System.EventArgs) Handles lblFolder.LinkClicked

        Dim strFolderPath As String
        Dim MailFolder As RDOFolder2 = Nothing


        On Error Resume Next

        If lvDefs.SelectedItems.Count = 0 Or CurrArrIdx < 1 Then
            Beep()
            Exit Sub
        End If


        strFolderPath = ttForm.GetToolTip(lblFolder)

        ' A path starting with "<" is treated as no folder; any other path is resolved so the
        ' picker can open at it.
        If strFolderPath.StartsWith("<") = False Then

            ' Mailcard - Ordner öffnen
            Err.Clear()
            MailFolder = gobjRDO.GetFolderFromPath(strFolderPath)
            If (Err.Number Or (MailFolder Is Nothing)) <> 0 Then
                ' nicht gefunden ...
            End If
        End If

        Err.Clear()

        ' The picker opens at MailFolder, which is Nothing if the lookup failed, and uses the mail
        ' item type.
        MailFolder = gobjRDO.PickFolder(MailFolder, String.Format(My.Resources.AddInResources.ChoosefilingFolder), GetActiveWindow, rdoPickFolderFlags.pfUseNewUI, rdoItemType.olMailItem)

        If (Err.Number Or (MailFolder Is Nothing)) <> 0 Then
            ' nicht gefunden ...

        ElseIf MailFolder.DefaultItemType <> rdoItemType.olMailItem Then
            ' Only folders whose default item type is mail are accepted.
            MsgBoxError(String.Format(My.Resources.AddInResources.ErrorNoMailfolder), "", "", False)

        ElseIf MailFolder.Store.StoreKind = TxStoreKind.skDelegateExchangeMailbox Or _
            MailFolder.Store.StoreKind = TxStoreKind.skPrimaryExchangeMailbox Or _
            MailFolder.Store.StoreKind = TxStoreKind.skPublicFolders Then

            ' Folders in a primary or delegate Exchange mailbox or in public folders are not
            ' stored; an information box with two buttons appears instead, and a result equal to
            ' vbOK opens a web page through runURL.
            Dim Erg As Integer = MsgBoxEx(String.Format(My.Resources.AddInResources.InfoProDatastore), _
                                          New Object() {String.Format(My.Resources.AddInResources.InfoAutoFiler), "OK"}, _
                                          eIcons.vbInfo, 0, 0, False, "", "", "", -1, -1, 0, Nothing, False, False, False)

            If Erg = vbOK Then
                runURL("http://www.office-tools.example/katalog/ol-autofiler", ProcessWindowStyle.Maximized, False)
            End If

        Else

            ' An accepted folder updates the label, the tooltip and the record, and is saved
            ' immediately.
            lblFolder.Text = MailFolder.Name
            ttForm.SetToolTip(lblFolder, MailFolder.FolderPath)

            arrRecs(CurrArrIdx).strFolderPath = MailFolder.FolderPath
            arrRecs(CurrArrIdx).strFolderName = MailFolder.Name
            SaveData()

            Changed = False

        End If

        DoEvents()

    End Sub

    Private Sub btnDelDef_Click(sender As System.Object, e As System.EventArgs) _
        Handles btnDelDef.Click
        On Error Resume Next

        If lvDefs.SelectedItems.Count = 0 Then
            Beep()
            Exit Sub
        End If

        ' The last remaining definition cannot be deleted, so this path never empties the list.
        If lvDefs.Items.Count = 1 Then
            MsgBoxError(String.Format(My.Resources.AddInResources.ErrorLastDef), "", "", False)
            Exit Sub
        End If

        Dim strDef As String
        Dim i As Integer
        Dim Idx As Integer

        Idx = lvDefs.SelectedItems(0).Tag

        If Idx < 1 Then
            Beep()
            Exit Sub
        End If

        strDef = txtDescr.Text

        If Not MsgBoxJN(String.Format(My.Resources.AddInResources.AskDeleteAction, strDef), _
                        eIcons.vbQuestion, "") Then Exit Sub

        ' Later entries shift down over the deleted slot. With cntRecs = 4 and Idx = 2, slot 2
        ' takes 3 and slot 3 takes 4, and the ReDim to 3 then drops the old slot 4.
        For i = Idx To cntRecs - 1
            arrRecs(i) = arrRecs(i + 1)
        Next i

        cntRecs = cntRecs - 1

        ReDim Preserve arrRecs(cntRecs)

        ' The array is re-sorted and the list rebuilt, which moves the selection to the first
        ' item, before saving.
        QuickSortDefs(arrRecs, 1, cntRecs)

        FillList("")

        SaveData()

        Changed = False

        DoEvents()

    End Sub 'btnDelDef_Click

    Private Sub btnAddDef_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles btnAddDef.Click
        ' Neue Kategorie hinzufügen
        On Error Resume Next


        ' Adding is refused once exactly 10 definitions exist; the info box offers the same web
        ' page as the folder check.
        If cntRecs = 10 Then

            Dim Erg As Integer = MsgBoxEx(String.Format(My.Resources.AddInResources.InfoProMaxDefs, 10.ToString), _
                                            New Object() {String.Format(My.Resources.AddInResources.InfoAutoFiler), "OK"}, _
                                            eIcons.vbInfo, 0, 0, False, "", "", "", -1, -1, 0, Nothing, False, False, False)

            If Erg = vbOK Then
                runURL("http://www.office-tools.example/katalog/ol-autofiler", ProcessWindowStyle.Maximized, False)
            End If

            Exit Sub

        End If

        Dim strDef As String = InpBoxEx(String.Format(My.Resources.AddInResources.AskEnterDescription), txtTitel, "", _
                                        eIcons.vbQuestion, "OK", "", False, "", False, False)

        ' An empty input cancels the add.
        If strDef = "" Then Exit Sub

        ' Names are compared without case against the trimmed descriptions; on a duplicate, the
        ' existing item is selected (i - 1 maps to the list index) instead of adding.
        For i As Integer = 1 To cntRecs
            If LCase(strDef) = LCase(Trim(arrRecs(i).strDescr)) Then
                lvDefs.Items(i - 1).Selected = True
                lvDefs.SelectedItems(0).EnsureVisible()
                DoEvents()
                MsgBoxError(String.Format(My.Resources.AddInResources.ErrorActionExists, strDef), "", "", False)
                Exit Sub
            End If
        Next

        ' The new record is appended as active, with the specify-sender resource text as its
        ' sender and the default folder gstrDefFolder as its target.
        cntRecs += 1
        ReDim Preserve arrRecs(cntRecs)

        With arrRecs(cntRecs)

            .strDescr = strDef
            .Activated = True
            .strSender = String.Format(My.Resources.AddInResources.SpecifySender)
            .strFolderPath = gstrDefFolder
            .strFolderName = LastPathName(gstrDefFolder, "")
            .strEntryID = ""
            .strStoreID = ""

        End With

        ' Sorting moves the new record, so FillList finds it again by its name rather than by
        ' position.
        QuickSortDefs(arrRecs, 1, cntRecs)

        SaveData()

        Changed = False

        FillList(strDef)
        ' Focus goes to the sender box so the user can replace the placeholder sender at once.
        txtSender.Focus()

        DoEvents()

    End Sub

    Private Sub adxFormAutoMove_ADXCloseButtonClick(ByVal sender As Object, _
                                ByVal e As AddinExpress.OL.ADXOlForm.ADXCloseButtonClickEventArgs) _
                                Handles Me.ADXCloseButtonClick

        Dim strDef As String
        Dim Ix As Integer
        Dim bFound As Boolean = False
        Dim ItemIdx As Integer = 0

        On Error Resume Next

        ' Any record whose description, sender or folder name is empty or starts with "<" blocks
        ' closing; the last such record found is selected, and e.CloseForm is set false to keep
        ' the pane open.
        For Ix = 1 To cntRecs
            With arrRecs(Ix)
                strDef = MyTrim(.strDescr)
                If strDef = "" Or strDef.StartsWith("<") Then
                    bFound = True
                    ItemIdx = Ix - 1
                End If
                strDef = MyTrim(.strSender)
                If strDef = "" Or strDef.StartsWith("<") Then
                    bFound = True
                    ItemIdx = Ix - 1
                End If
                strDef = MyTrim(.strFolderName)
                If strDef = "" Or strDef.StartsWith("<") Then
                    bFound = True
                    ItemIdx = Ix - 1
                End If
            End With
        Next Ix

        If bFound = True Then
            lvDefs.SelectedItems.Clear()
            lvDefs.Items(ItemIdx).Selected = True
            lvDefs.SelectedItems(0).EnsureVisible()
            DoEvents()
            MsgBoxError(String.Format(My.Resources.AddInResources.ErrorInvalidOrMissing), "", "", False)
            e.CloseForm = False
            Exit Sub
        End If

        ' Text edits that are still pending are saved when the pane closes.
        If Changed Then SaveData()

    End Sub

    Private Sub btnDone_Click(sender As System.Object, e As System.EventArgs) _
        Handles btnDone.Click
        Dim strDef As String
        Dim Ix As Integer
        Dim bFound As Boolean = False
        Dim ItemIdx As Integer = 0

        On Error Resume Next

        ' Flags records whose description, sender or folder is empty or starts with "<". If several
        ' match, the last one found is selected.
        For Ix = 1 To cntRecs
            With arrRecs(Ix)
                strDef = MyTrim(.strDescr)
                If strDef = "" Or strDef.StartsWith("<") Then
                    bFound = True
                    ItemIdx = Ix - 1
                End If
                strDef = MyTrim(.strSender)
                If strDef = "" Or strDef.StartsWith("<") Then
                    bFound = True
                    ItemIdx = Ix - 1
                End If
                strDef = MyTrim(.strFolderName)
                If strDef = "" Or strDef.StartsWith("<") Then
                    bFound = True
                    ItemIdx = Ix - 1
                End If
            End With
        Next Ix

        If bFound = True Then
            lvDefs.SelectedItems.Clear()
            lvDefs.Items(ItemIdx).Selected = True
            lvDefs.SelectedItems(0).EnsureVisible()
            DoEvents()
            MsgBoxError(String.Format(My.Resources.AddInResources.ErrorInvalidOrMissing), "", "", False)
            Exit Sub
        End If

        ' Done runs the same check as closing; after it passes, pending edits are saved and the
        ' pane is hidden.
        If Changed Then SaveData()

        Hide()

    End Sub

    Private Sub SwitchMyLanguage(WithUI As Boolean)
        On Error Resume Next

        ' The UI culture is set from LangCode, then the global resources are reloaded and the
        ' control texts and tooltips are reapplied from this form's resources.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LangCode)
        GlobalResources.InitGlobalResources()

        Dim resources As New System.ComponentModel.ComponentResourceManager(MyBase.GetType)

        SwitchControlsLanguage(Me, resources, ttForm)

        ucOlW.InitDialog()
        ' Calling the selection handler again rebuilds the group caption and folder label in the
        ' new language.
        lvDefs_SelectedIndexChanged(lvDefs, Nothing)

        ' Only a call with WithUI true broadcasts message 9999; the handler for that message
        ' passes false, so this form does not send it again.
        If WithUI = True Then
            ADXAddinModule.CurrentInstance.SendMessage(9999, 9999, 9999)
        End If

    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        ' The language is recorded before the modal options dialog opens, so that a change made in
        ' the dialog can be detected afterward.
        Dim OrigLang As String = LangCode

        On Error Resume Next

        CheckLicenses()

        DoEvents()
        Cursor.Current = Cursors.WaitCursor
        DoEvents()

        Dim frmMain As New frmMain
        With frmMain
            .ShowDialog()
            .Dispose()
        End With
        frmMain = Nothing

        ' When the dialog has changed LangCode, message 7777 is sent to the add-in module.
        If OrigLang <> LangCode Then
            ADXAddinModule.CurrentInstance.SendMessage(7777, 7777, 7777)
        End If

        DoEvents()
        Cursor.Current = Cursors.Default
        DoEvents()

    End Sub

    Private Sub Label3_Click(sender As System.Object, e As System.EventArgs) _
        Handles Label3.Click
        ' Ctrl+click rebuilds the list from the records in memory and plays a confirmation sound.
        If My.Computer.Keyboard.CtrlKeyDown = True Then
            FillList("")
            PlayWave("SystemAsterisk", 1, False)
        End If
    End Sub
End Class
