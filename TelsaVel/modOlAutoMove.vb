' Keeps a small list of sender-to-folder filing definitions and moves Outlook mail with Redemption
' according to them. LoadData reads the definitions from a random-access file of fixed-length
' records into the 1-based arrRecs, SaveData rewrites that file, and QuickSortDefs keeps the array
' ordered by description after each load or addition. ProcessMails gathers the selected or open
' mail and then does one of three things: it matches each sender against the active definitions,
' asks for a folder through GetFilingFolder, or creates a definition through AddDef, which
' appends, sorts and saves. The shared state is arrRecs with cntRecs, plus the default folder
' setting that GetFilingFolder uses as the picker's starting point.
Option Explicit On
Option Strict Off

Imports System.Threading
Imports System.Globalization
Imports Microsoft.VisualBasic.ControlChars

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports AddinExpress.OL

Module modOlAutoMove
    Public Const txtApp = "DranoNia"
    Public Const txtSect = "OlAutoMove"
    Public Const txtCommSect = "OlAutoMove"

    Public Const txtTitel_0 = "DranoNia AutoMove"
    Public Const txtTitel_1 = "DranoNia AutoMove"
    Public txtTitel As String

    Public Const txtProgName_0 = "AutoMove"
    Public Const txtProgName_1 = "AutoMove"
    Public txtProgName As String
    ''' <summary>
    ''' Built from the running assembly's version as "v" plus major, minor and build, so version
    ''' 2.1.5 gives "v2.1.5".
    ''' </summary>
    Public txtVers As String = "v" & _
    System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.Major.ToString & "." & _
    System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.Minor.ToString & "." & _
    System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.Build.ToString

    Public Const txtCmdBar_0 = "DranoNia AutoMove"
    Public Const txtCmdBar_1 = "DranoNia AutoMove"
    Public txtCmdBar As String

    Public Const txtProdCodeSingle = "ol-automove"
    Public Const txtProdCodeNet = "ol-automove-net"
    Public Const txtProdCodePro = "ol-autofiler"
    Public Const txtProdCodeUpd = "ol-automove-upd"

    Public Const txtMailslotID = "OlAutoMove"

    Public Const LOGFile = "ErrorLOG.txt"
    Public Const DATFile = "OBVATOAutoMove.dat"
    Public Const LICFile = "OBVATO_OL-AUTOMOVE.lic"
    Public Const DOCVarName = "VMTALOPTS"
    Public DOCFile As String

    Public Const HasProVers = True
    Public Const IsMultiLanguage = True
    Public Const AppNameInTitle = False

    ''' <summary>
    ''' MaxRecs caps how many definitions AddDef will create, and MaxMails caps how many selected
    ''' mails ProcessMails will handle in one call.
    ''' </summary>
    Public Const MaxRecs = 10
    Public MaxMails = 5
    ''' <summary>
    ''' Used from index 1 to cntRecs; slot 0 is allocated by ReDim but never read or written.
    ''' </summary>
    Public arrRecs() As stDefRec
    Public cntRecs As Long
    Public gobjOutlook As Outlook.Application
    Public gstrAppName As String = "Outlook"
    ''' <summary>
    ''' A value starting with "&lt;" means no default folder is set, and GetFilingFolder then opens
    ''' the picker without a starting folder.
    ''' </summary>
    Public gstrDefFolder As String = "<Ordner wählen>"
    Public CurrTP As adxFormAutoMove = Nothing
    Public ShowTP As Boolean = False
    Public NewDefAdded As Boolean = False
    Public NewDefName As String
    Public NoSound As Boolean

    Public gobjRDODrafts As Redemption.RDOFolder2 = Nothing
    Public gobjRDOInbox As Redemption.RDOFolder2 = Nothing
    Public gobjRDOSent As Redemption.RDOFolder2 = Nothing
    Public gobjRDODeleted As Redemption.RDOFolder2 = Nothing

    Public RibbonUpdate As Boolean
    Public MyRibbon As AddinExpress.MSO.IRibbonUI

    ''' <summary>
    ''' The fixed string lengths give every record the same size, which the random-access file in
    ''' LoadData and SaveData relies on; strings read back carry padding, which is why callers trim
    ''' them before comparing or resolving paths.
    ''' </summary>
    Structure stDefRec
        <VBFixedString(98)> Dim strDescr As String
        Dim Activated As Boolean
        <VBFixedString(100)> Dim strSender As String
        <VBFixedString(50)> Dim strFolderName As String
        <VBFixedString(250)> Dim strFolderPath As String
        <VBFixedString(2048)> Dim strEntryID As String
        <VBFixedString(2048)> Dim strStoreID As String
    End Structure


    ''' <summary>
    ''' Loads all definitions into arrRecs and sorts them; errors are ignored, so a missing or
    ''' unreadable file leaves only the sample record.
    ''' </summary>
    Public Sub LoadData()
        Dim strDatName As String = AppDataPath() & DATFile
        Dim strAct As String
        Dim hDatei As Integer
        Dim tmpDef As stDefRec = Nothing

        On Error Resume Next

        If Not System.IO.File.Exists(strDatName) Then
            GoTo gleich
        End If

        ' When the setting is missing it defaults to "1", and that switches on every loaded
        ' definition once; the setting is then saved as "0", so later loads keep each record's own
        ' Activated flag.
        strAct = GetSetting(txtApp, txtSect, "FirstV6Run", "1")

        hDatei = FreeFile()
        FileOpen(hDatei, strDatName, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(tmpDef))
        ' The record count is taken from the file size, so a file of exactly three records yields
        ' cntRecs = 3, and any partial trailing record is dropped by the integer division.
        cntRecs = FileLen(strDatName) \ Len(tmpDef)
        ReDim arrRecs(cntRecs)
        For z As Long = 1 To cntRecs
            FileGet(hDatei, arrRecs(z))
            If strAct = "1" Then
                arrRecs(z).Activated = True
            End If
        Next

        FileClose(hDatei)
        SaveSetting(txtApp, txtSect, "FirstV6Run", "0")

gleich:
        ' Covers both a missing file and an empty one, so the list always holds at least one entry
        ' for the user to edit.
        If cntRecs = 0 Then
            cntRecs = 1
            ReDim arrRecs(cntRecs)
            With arrRecs(cntRecs)
                .Activated = True
                ' CurrLang 0 selects the German texts throughout this module; any other value
                ' selects English.
                .strDescr = IIf(CurrLang = 0, "Beispiel", "Sample")
                .strFolderName = LastPathName(GetSetting(txtApp, txtSect, "DefaultFolder", String.Format(My.Resources.AddInResources.ChooseFolder)), "")
                .strFolderPath = GetSetting(txtApp, txtSect, "DefaultFolder", String.Format(My.Resources.AddInResources.ChooseFolder))
                .strSender = "kundenservice@vendor.example"
            End With
        End If

        QuickSortDefs(arrRecs, 1, cntRecs)
    End Sub

    ''' <summary>
    ''' Writes records 1 to cntRecs in array order, which is description order because every change
    ''' is followed by QuickSortDefs.
    ''' </summary>
    Public Sub SaveData()
        Dim strDatName As String = AppDataPath() & DATFile
        Dim hDatei As Integer
        Dim tmpDef As stDefRec = Nothing

        On Error Resume Next

        ' The file is deleted first because writing in Random mode does not shorten an existing
        ' file; stale trailing records would otherwise be counted and reloaded by LoadData after a
        ' definition is removed.
        If System.IO.File.Exists(strDatName) Then
            System.IO.File.Delete(strDatName)
        End If

        hDatei = FreeFile()
        FileOpen(hDatei, strDatName, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(tmpDef))

        For z As Long = 1 To cntRecs
            FilePut(hDatei, arrRecs(z))
        Next

        FileClose(hDatei)

    End Sub

    ''' <summary>
    ''' strTag chooses the source: "EXPL" takes the explorer selection and "INSP" takes the open
    ''' item. strMode chooses the action: "Auto", "Manu" or "AddDef". The result is True once a mail
    ''' has been moved in "Auto" mode, or in "AddDef" mode after confirmation; moves in "Manu" mode
    ''' leave it False.
    ''' </summary>
    Public Function ProcessMails(strTag As String, strMode As String) As Boolean
        Dim X, intRes As Integer
        Dim strSender, strSenderName, strSenderEmail As String
        Dim objFolder As Redemption.RDOFolder2 = Nothing
        Dim objRDOMail As Redemption.RDOMail = Nothing
        Dim strFolderPath As String
        Dim arrIDs As New ArrayList()
        Dim MsgInfo, MsgEID, MsgStoreID As String

        On Error Resume Next
        Thread.CurrentThread.CurrentCulture = New CultureInfo(LangCode)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LangCode)

        ' A True result from the license check ends the call before anything is selected or moved.
        If CheckLicenses() = True Then Exit Function

        ProcessMails = False

        DoEvents()
        Cursor.Current = Cursors.WaitCursor
        DoEvents()

        Select Case strTag
            Case "EXPL"
                ' An empty selection and a selection larger than MaxMails both end the call before
                ' any mail is touched; in the over-limit box, button 1 opens the product page.
                If gobjOutlook.ActiveExplorer.Selection.Count = 0 Then
                    MsgBoxError(String.Format(My.Resources.AddInResources.ErrorNoItemSelected), String.Empty, String.Empty, False)
                    GoTo ende
                End If
                If gobjOutlook.ActiveExplorer.Selection.Count > MaxMails Then
                    intRes = MsgBoxEx(String.Format(My.Resources.AddInResources.InfoProMaxMails, MaxMails.ToString), {String.Format(My.Resources.AddInResources.InfoAutoFiler), "OK"}, eIcons.vbInfo, 0, 0, False, "", "", "", -1, -1, 0, Nothing, False, False, False)
                    If intRes = 1 Then runURL("http://www.shop.example/katalog/ol-autofiler", ProcessWindowStyle.Maximized, False)
                    GoTo ende
                End If
                For X = 1 To gobjOutlook.ActiveExplorer.Selection.Count
                    Err.Clear()
                    ' Err.Clear before each conversion makes Err.Number reflect this call only,
                    ' because On Error Resume Next keeps running after failures; a selected item
                    ' that is not a message stops the whole call.
                    objRDOMail = gobjRDO.GetRDOObjectFromOutlookObject(gobjOutlook.ActiveExplorer.Selection(X))
                    If Err.Number Or objRDOMail Is Nothing Then
                        MsgBoxError(String.Format(My.Resources.AddInResources.ErrorNoMailSelected), String.Empty, String.Empty, False)
                        GoTo ende
                    End If
                    ' Each mail is reduced to an "EntryID|StoreID" string before any move takes
                    ' place, and the loop below reopens the message from these IDs instead of
                    ' working from the live selection.
                    arrIDs.Add(objRDOMail.EntryID & "|" & objRDOMail.Store.EntryID)
                Next
            Case "INSP"
                Err.Clear()
                objRDOMail = gobjRDO.GetRDOObjectFromOutlookObject(gobjOutlook.ActiveInspector.CurrentItem)
                If Err.Number Or objRDOMail Is Nothing Then
                    MsgBoxError(String.Format(My.Resources.AddInResources.ErrorNoMailSelected), String.Empty, String.Empty, False)
                    GoTo ende
                End If
                arrIDs.Add(objRDOMail.EntryID & "|" & objRDOMail.Store.EntryID)
        End Select

        For Each MsgInfo In arrIDs
            ' Split on "|" gives index 0 as the message EntryID and index 1 as the store EntryID.
            MsgEID = Split(MsgInfo, "|")(0)
            MsgStoreID = Split(MsgInfo, "|")(1)

            Err.Clear()
            objRDOMail = gobjRDO.GetMessageFromID(MsgEID, MsgStoreID)
            If Err.Number Or objRDOMail Is Nothing Then
                MsgBoxError(String.Format(My.Resources.AddInResources.ErrorNoMailSelected), String.Empty, String.Empty, False)
                GoTo nextmail
            End If

            Select Case strMode
                Case "Auto"
                    Dim blnFound As Boolean = False
                    strSenderName = LCase(objRDOMail.SenderName)
                    strSenderEmail = LCase(objRDOMail.SenderEmailAddress)

                    WriteLOG("Name/EMail: " & strSenderName & "/" & strSenderEmail, False, 0)
                    ' Inactive definitions and those with a blank sender are skipped. The first
                    ' remaining one, in description order, wins; after Exit For, X still holds its
                    ' index, and arrRecs(X) below uses it.
                    For X = 1 To cntRecs
                        If arrRecs(X).Activated = False Then
                            Continue For
                        End If
                        strSender = LCase(MyTrim(arrRecs(X).strSender))
                        If strSender = "" Then
                            Continue For
                        End If
                        WriteLOG("Checking: " & strSender & " -> " & strSenderName & ", " & strSenderEmail, False, 0)
                        If (InStr(strSenderName, strSender) Or InStr(strSenderEmail, strSender)) <> 0 Then
                            blnFound = True
                            WriteLOG("Match...", False, 0)
                            Exit For
                        End If
                    Next
                    If blnFound = True Then
                        With arrRecs(X)
                            strFolderPath = MyTrim(.strFolderPath)
                            Err.Clear()
                            ' The stored folder path is resolved afresh on every run; if the
                            ' folder was renamed or removed, the user sees an error and the mail
                            ' is skipped.
                            objFolder = gobjRDO.GetFolderFromPath(strFolderPath)
                            If Err.Number Or objFolder Is Nothing Then
                                MsgBoxError(String.Format(My.Resources.AddInResources.ErrorAccessingFolder, Trim(.strFolderName), Err.Description), String.Empty, String.Empty, False)
                                GoTo nextmail
                            End If
                        End With
                    Else
                        If CurrLang = 0 Then
                            intRes = MsgBoxEx("Keine AutoMove-Definition für den Absender" & CrLf & CrLf & objRDOMail.SenderName & " (" & objRDOMail.SenderEmailAddress & ")" & CrLf & CrLf & "gefunden, bitte Ablageordner manuell wählen oder Definition einrichten...", {"Manuell ablegen", "Definition einrichten", "Abbrechen"}, eIcons.vbExclamation, 0, 0, False, "", "", "", -1, -1, 0, Nothing, False, False, False)
                        Else
                            intRes = MsgBoxEx("No filing action found for sender" & CrLf & CrLf & objRDOMail.SenderName & " (" & objRDOMail.SenderEmailAddress & ")" & CrLf & CrLf & "Please file manually or create a filing action...", {"File manually", "Create filing action", "Cancel"}, eIcons.vbExclamation, 0, 0, False, "", "", "", -1, -1, 0, Nothing, False, False, False)
                        End If
                        ' The buttons number from 1: 1 picks a folder by hand, 2 creates a
                        ' definition for this sender and files into its folder, and 3 skips this
                        ' mail.
                        Select Case intRes
                            Case 3
                                GoTo nextmail
                            Case 2
                                objFolder = AddDef(objRDOMail)
                                If objFolder Is Nothing Then GoTo nextmail
                            Case 1
                                objFolder = GetFilingFolder(String.Format(My.Resources.AddInResources.ChoosefilingFolder))
                                If objFolder Is Nothing Then GoTo nextmail
                        End Select
                    End If
                    Err.Clear()
                    ' The move is only counted, and the sound played, when Move raises no error.
                    objRDOMail.Move(objFolder)
                    If Err.Number Then GoTo nextmail
                    If NoSound = False Then PlayWave("SystemAsterisk", 1, False)
                    ProcessMails = True
                Case "Manu"
                    objFolder = GetFilingFolder(String.Format(My.Resources.AddInResources.ChoosefilingFolder))
                    If objFolder Is Nothing Then GoTo nextmail
                    Err.Clear()
                    objRDOMail.Move(objFolder)
                    If Err.Number Then GoTo nextmail
                    If NoSound = False Then PlayWave("SystemAsterisk", 1, False)
                Case "AddDef"
                    objFolder = AddDef(objRDOMail)
                    If objFolder Is Nothing Then GoTo nextmail

                    ' After a definition is created, the mail is moved only if the user confirms;
                    ' if they decline, the definition stays saved and the mail stays where it is.
                    If MsgBoxJN(String.Format(My.Resources.AddInResources.AskFileMailNow, objRDOMail.Subject), eIcons.vbQuestion, "") Then
                        Err.Clear()
                        objRDOMail.Move(objFolder)
                        If Err.Number Then GoTo nextmail
                        If NoSound = False Then PlayWave("SystemAsterisk", 1, False)
                        ProcessMails = True
                    End If
            End Select
            DoEvents()
nextmail:
        Next

ende:
        DoEvents()
        Cursor.Current = Cursors.Default
        DoEvents()

        ' Only the last mail and folder objects still referenced are released here; each loop pass
        ' overwrites the same variables.
        If Not objRDOMail Is Nothing Then
            System.Runtime.InteropServices.Marshal.ReleaseComObject(objRDOMail)
            objRDOMail = Nothing
        End If
        If Not objFolder Is Nothing Then
            System.Runtime.InteropServices.Marshal.ReleaseComObject(objFolder)
            objFolder = Nothing
        End If
        DoEvents()
    End Function


    ''' <summary>
    ''' Returns the folder chosen for the new definition, or Nothing when the limit is reached, the
    ''' description is empty or already used, or no folder is chosen. NewDefAdded and NewDefName are
    ''' set only on success.
    ''' </summary>
    Public Function AddDef(ByRef objMail As Redemption.RDOMail) As Redemption.RDOFolder2
        Dim strDesc As String
        Dim ntmp As Integer
        Dim objFolder As Redemption.RDOFolder2 = Nothing
        Dim intRes As Integer

        On Error Resume Next

        AddDef = Nothing
        NewDefAdded = False
        NewDefName = ""

        If cntRecs >= MaxRecs Then
            intRes = MsgBoxEx(String.Format(My.Resources.AddInResources.InfoProMaxDefs, MaxRecs.ToString), {String.Format(My.Resources.AddInResources.InfoAutoFiler), "OK"}, eIcons.vbInfo, 0, 0, False, "", "", "", -1, -1, 0, Nothing, False, False, False)
            If intRes = 1 Then runURL("http://www.shop.example/katalog/ol-autofiler", ProcessWindowStyle.Maximized, False)
            GoTo ende
        End If

        ' The suggested description is "Mails von " followed by the sender's display name; an
        ' empty answer cancels.
        strDesc = InpBoxEx(String.Format(My.Resources.AddInResources.AskEnterDescription), txtTitel, "Mails von " & objMail.SenderName, eIcons.vbQuestion, "OK", "", False, "", False, False)
        If strDesc = String.Empty Then GoTo ende
        DoEvents()

        For ntmp = 1 To cntRecs
            ' Descriptions must be unique ignoring case, and the stored padded text is trimmed
            ' first, so "Invoices" clashes with a stored "invoices".
            If LCase(strDesc) = LCase(Trim(arrRecs(ntmp).strDescr)) Then
                MsgBoxError(String.Format(My.Resources.AddInResources.ErrorActionExists, strDesc), String.Empty, String.Empty, False)
                GoTo ende
            End If
        Next

        objFolder = GetFilingFolder(String.Format(My.Resources.AddInResources.ChoosefilingFolderFor, strDesc))
        If objFolder Is Nothing Then GoTo ende

        cntRecs += 1
        ReDim Preserve arrRecs(cntRecs)
        With arrRecs(cntRecs)
            .strDescr = strDesc
            .Activated = True
            ' The full sender address becomes the match pattern, so later Auto runs match any
            ' sender whose name or address contains it.
            .strSender = objMail.SenderEmailAddress
            .strFolderName = objFolder.Name
            .strFolderPath = objFolder.FolderPath
            .strEntryID = ""
            .strStoreID = ""
        End With

        ' Sorting before SaveData keeps the file in description order; the new record may move
        ' away from index cntRecs.
        QuickSortDefs(arrRecs, 1, cntRecs)
        AddDef = objFolder
        NewDefAdded = True
        NewDefName = strDesc

        SaveData()
        DoEvents()
ende:
        If Not objFolder Is Nothing Then
            objFolder = Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns a mail folder from the picker, or Nothing when the picker fails or is cancelled, or
    ''' when the chosen folder is not a mail folder or sits in a store of kind 3, 4 or 5.
    ''' </summary>
    Public Function GetFilingFolder(strTitle As String) As Redemption.RDOFolder2
        Dim intRes As Integer
        Dim objFolder As Redemption.RDOFolder2 = Nothing

        On Error Resume Next

        GetFilingFolder = Nothing

        ' A saved default that no longer resolves is replaced in memory and in the settings by the
        ' ChooseFolder resource text, so the lookup is not retried on the next call.
        If Not gstrDefFolder.StartsWith("<") Then
            Err.Clear()
            objFolder = gobjRDO.GetFolderFromPath(gstrDefFolder)
            If Err.Number Or objFolder Is Nothing Then
                gstrDefFolder = String.Format(My.Resources.AddInResources.ChooseFolder)
                SaveSetting(txtApp, txtSect, "DefaultFolder", gstrDefFolder)
            End If
        End If

        Err.Clear()
        ' objFolder is the default folder when it resolved, and Nothing otherwise; the picker uses
        ' it as its starting selection.
        objFolder = gobjRDO.PickFolder(objFolder, strTitle, GetActiveWindow, Redemption.rdoPickFolderFlags.pfUseNewUI, Redemption.rdoItemType.olMailItem)
        If Err.Number Or objFolder Is Nothing Then
            GoTo ende
        End If
        ' Only mail folders are accepted.
        If objFolder.DefaultItemType <> Redemption.rdoItemType.olMailItem Then
            MsgBoxError(String.Format(My.Resources.AddInResources.ErrorNoMailfolder), String.Empty, String.Empty, False)
            GoTo ende
        End If
        If objFolder.Store.StoreKind = 4 Or objFolder.Store.StoreKind = 3 Or objFolder.Store.StoreKind = 5 Then
            intRes = MsgBoxEx(String.Format(My.Resources.AddInResources.InfoProDatastore),
                {String.Format(My.Resources.AddInResources.InfoAutoFiler), "OK"}, eIcons.vbInfo, 0, 0, False, "", "", "", -1, -1, 0, Nothing, False, False, False)
            If intRes = 1 Then runURL("http://www.shop.example/katalog/ol-autofiler", ProcessWindowStyle.Maximized, False)
            GoTo ende
        End If
        GetFilingFolder = objFolder

ende:
        DoEvents()
    End Function

    ''' <summary>
    ''' Sorts arrIn from intLowBound to intHighBound by strDescr using Hoare-style partitioning
    ''' around the middle element. arrIn is passed ByVal, but an array is a reference type, so the
    ''' swaps land in the caller's array. Example [C, A, B]: the pivot is A, swapping slots 1 and 2
    ''' gives [A, C, B], the recursion on slots 2 to 3 uses pivot C, and swapping gives [A, B, C].
    ''' </summary>
    Public Sub QuickSortDefs(ByVal arrIn() As stDefRec, ByVal intLowBound As Integer, ByVal intHighBound As Integer)
        Dim strPivot As String
        Dim indLower, indHigher As Integer

        On Error Resume Next

        If intHighBound <= intLowBound Then
            Exit Sub
        End If

        strPivot = arrIn((intLowBound + intHighBound) \ 2).strDescr
        indLower = intLowBound
        indHigher = intHighBound

        While indLower <= indHigher
            ' The bound checks stop the scans at the ends of the range, so an index can never
            ' leave intLowBound to intHighBound.
            While (arrIn(indLower).strDescr < strPivot) And (indLower < intHighBound)
                indLower += 1
            End While

            While (strPivot < arrIn(indHigher).strDescr) And (indHigher > intLowBound)
                indHigher -= 1
            End While

            ' After a swap both indices step past the exchanged pair; the loop ends once they
            ' cross, leaving indHigher as the end of the left part and indLower as the start of
            ' the right part for the recursive calls.
            If indLower <= indHigher Then
                Dim objTemp As stDefRec
                objTemp = arrIn(indLower)
                arrIn(indLower) = arrIn(indHigher)
                arrIn(indHigher) = objTemp
                indLower += 1
                indHigher -= 1
            End If
        End While

        QuickSortDefs(arrIn, intLowBound, indHigher)
        QuickSortDefs(arrIn, indLower, intHighBound)
    End Sub

End Module
