' Keeps an application log file in the AppDataPath folder through a shared FileStream and
' StreamWriter. WriteLOG opens them on first use. DeleteLOG and CopyLOG close the log before
' touching the file and reopen it afterwards. NotepadLOG and ExplorerLOG only flush it before
' handing the file to another program. Messages starting with "!" are always written and flushed;
' all other messages are written only while DoProto is on.
Option Strict Off
Option Explicit On
Imports System
Imports System.IO
Public Module modWriteLog
    Public fsLOG As FileStream
    Public sLOG As StreamWriter

    Sub OpenLOG()

        Dim sFile As String

        On Error Resume Next

        sFile = AppDataPath() & LOGFile

        ' Append creates the file when it is missing. ReadWrite sharing lets other programs read
        ' it while it stays open.
        fsLOG = New FileStream(sFile, FileMode.Append, FileAccess.Write, FileShare.ReadWrite)
        sLOG = New StreamWriter(fsLOG)

        ' Under On Error Resume Next, Err carries any failure from either constructor.
        If Err.Number <> 0 Then
            MsgBox("Error opening LOG: " & Err.Description, MsgBoxStyle.Critical, txtTitel)
        End If

    End Sub

    Sub WriteLOG(ByVal strMsg As String, Optional ByVal WithFlush As Boolean = False, Optional ByVal LogLevel As Integer = 0)
        ' With this True, messages starting with "!" skip the DoProto check.
        Dim onlyWriteErrors As Boolean = True

        Try
            If strMsg.StartsWith("!") And onlyWriteErrors Then
                'Keep writing
            Else
                If Not DoProto Then Return  'Switch Proto off
            End If

            ' "del" is a command, not a log entry. Since it does not start with "!", it needs
            ' DoProto to be on.
            If strMsg = "del" Then
                DeleteLOG(True)
                Exit Sub
            End If

            If fsLOG Is Nothing Then OpenLOG()

            ' "^" becomes 75 carets plus an extra blank line. "-" or "~" becomes 30 of that
            ' character.
            If strMsg = "^" Then
                strMsg = StrDup(75, "^") & vbCrLf
            ElseIf strMsg = "-" OrElse strMsg = "~" Then
                strMsg = StrDup(30, strMsg)
            End If

            ' "General Date" formats the timestamp in the current culture, which
            ' InitGlobalResources sets.
            sLOG.WriteLine(Format(Now(), "General Date") & " - " & strMsg)
            ' "!" messages are flushed at once, so they reach disk even if the program ends
            ' abruptly.
            If WithFlush Or strMsg.StartsWith("!") Then sLOG.Flush()

        Catch ex As Exception

        End Try
    End Sub

    Sub CloseLOG()
        On Error Resume Next

        ' Setting both fields to Nothing below makes the next WriteLOG reopen the file.
        If fsLOG Is Nothing Then Exit Sub
        ' The writer is flushed first so its buffered text reaches the stream before the stream
        ' closes.
        sLOG.Flush()
        fsLOG.Flush()
        sLOG.Close()
        fsLOG.Close()
        sLOG.Dispose()
        sLOG = Nothing
        fsLOG.Dispose()
        fsLOG = Nothing

    End Sub

    Sub DeleteLOG(ByVal BeQuiet As Boolean)
        Dim strf As String
        Dim strMsg As String

        On Error Resume Next

        strf = AppDataPath() & LOGFile
        If Not IO.File.Exists(strf) Then
            ' CurrLang 0 selects German text; any other value selects English.
            If Not BeQuiet Then MsgBoxError(IIf(CurrLang = 0, "LOG-Datei nicht gefunden...", "LOG file not found..."), "", "", False)
            Exit Sub
        End If

        If Not BeQuiet Then
            strMsg = IIf(CurrLang = 0, "LOG-Datei wirklich löschen?", "Really delete LOG file?")
            strMsg = strMsg & vbCrLf & vbCrLf & strf
            If Not MsgBoxJN(strMsg, eIcons.vbQuestion, "") Then Exit Sub
        End If

        ' The log is closed first because its handle does not allow deletion. OpenLOG then starts
        ' a new empty file.
        CloseLOG()
        Kill(strf)

        OpenLOG()

        If Not BeQuiet Then PlayWave("SystemAsterisk", 1, False)
    End Sub

    Sub CopyLOG()

        Dim strf As String
        Dim fsr As FileStream
        Dim stto As StreamReader
        Dim strContent As String

        On Error Resume Next

        ' Closing flushes every pending entry, so the read below sees the whole log. If the file
        ' is missing, the log stays closed until the next WriteLOG call reopens it.
        CloseLOG()

        strf = AppDataPath() & LOGFile
        If Not IO.File.Exists(strf) Then
            MsgBoxError(IIf(CurrLang = 0, "LOG-Datei nicht gefunden...", "LOG file not found..."), "", "", False)
            Exit Sub
        End If

        fsr = New FileStream(strf, FileMode.Open, FileAccess.Read)
        stto = New StreamReader(fsr)
        strContent = stto.ReadToEnd
        stto.Close()

        OpenLOG()

        ' Content made only of whitespace counts as nothing logged.
        If strContent.Trim <> "" Then
            My.Computer.Clipboard.SetText(strContent)
            MsgBoxInfo(IIf(CurrLang = 0, "Inhalt aus LOG-Datei wurde in Zwischenablage kopiert...", "Contents of LOG file copied to clipboard..."), "", 0, Nothing, "", False)
        Else
            MsgBoxError(IIf(CurrLang = 0, "Nichts protokolliert bislang!", "No entries lOGed so far!"), "", "", False)
            Exit Sub
        End If

    End Sub

    Sub NotepadLOG()

        Dim strf As String

        On Error Resume Next

        strf = AppDataPath() & LOGFile
        If Not IO.File.Exists(strf) Then
            MsgBoxError(IIf(CurrLang = 0, "LOG-Datei nicht gefunden...", "LOG file not found..."), "", "", False)
            Exit Sub
        End If

        ' Flushing without closing lets the viewer show current entries while logging continues.
        If Not sLOG Is Nothing Then sLOG.Flush()
        If Not fsLOG Is Nothing Then fsLOG.Flush()

        runURL(strf, ProcessWindowStyle.Maximized, False)

    End Sub

    Sub ExplorerLOG()
        Dim strf As String

        On Error Resume Next

        strf = AppDataPath() & LOGFile
        If Not IO.File.Exists(strf) Then
            MsgBoxError(IIf(CurrLang = 0, "LOG-Datei nicht gefunden...", "LOG file not found..."), "", "", False)
            Exit Sub
        End If

        If Not sLOG Is Nothing Then sLOG.Flush()
        If Not fsLOG Is Nothing Then fsLOG.Flush()

        ' Wait is False, so Shell returns immediately without waiting for Explorer.
        Shell("explorer.exe """ & SubSlash(AppDataPath()) & """", AppWinStyle.NormalFocus, False, -1)

    End Sub

End Module
