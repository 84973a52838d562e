Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Counts how many users on the network run the program under the same serial number, by sending
''' and reading messages on a Windows mailslot, and turns that count into status flags. New
''' registers the local user as the first entry in Messages, creates a local mailslot for receiving
''' and opens a broadcast handle for sending. Each timer tick drains waiting messages, adds or
''' removes entries matched by user and computer, compares the count with the licence limit and
''' broadcasts this instance's own logon message. Finalize stops the timer, broadcasts a logoff and
''' closes both handles, while clsLICMessages splits each null-separated message into fields.
''' </summary>
Public Class clsLICCheck

#Region "  D A T A  "

    ''' <summary>
    ''' Created disabled in New; setting LICCheckerStopped to False enables and starts it, and each
    ''' Elapsed event runs tmrCheck_Elapsed on a thread-pool thread.
    ''' </summary>
    Public WithEvents tmrCheck As Timers.Timer
    ''' <summary>
    ''' Passed ByRef to CreateMailslot; New fills it with its own size, no security descriptor and
    ''' an inheritable handle.
    ''' </summary>
    Private SA As SECURITY_ATTRIBUTES

    'Kommunikationskonstanten
    Public Const INVALID_HANDLE_VALUE As Short = -1
    ''' <summary>
    ''' Marks a handle not yet opened, as opposed to -1 for a failed open; New only tries to open
    ''' handles that still hold this value.
    ''' </summary>
    Private Const UNUSED_HANDLE_VALUE As Short = -2
    Private Const GENERIC_WRITE As Integer = &H40000000
    Private Const GENERIC_READ As Integer = &H80000000
    Private Const FILE_SHARE_READ As Integer = &H1
    Private Const OPEN_EXISTING As Short = &H3
    Private Const FILE_ATTRIBUTE_NORMAL As Integer = &H80

    'Kommunikation
    Private Declare Function CreateMailslot Lib "kernel32" Alias "CreateMailslotA" (ByVal lpName As String, ByVal nMaxMessageSize As Integer, ByVal lReadTimeout As Integer, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES) As Integer
    Private Declare Function GetMailslotInfo Lib "kernel32" (ByVal hMailslot As Integer, ByRef lpMaxMessageSize As Integer, ByRef lpNextSize As Integer, ByRef lpMessageCount As Integer, ByRef lpReadTimeout As Integer) As Integer
    Private Declare Function CreateFile Lib "kernel32" Alias "CreateFileA" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As Integer, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer
    Private Declare Function WriteFile Lib "kernel32" (ByVal hFile As Integer, ByVal lpBuffer() As Byte, ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, ByVal lpOverlapped As Integer) As Integer
    Private Declare Function ReadFile Lib "kernel32" (ByVal hFile As Integer, ByVal lpBuffer() As Byte, ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByVal lpOverlapped As Integer) As Integer
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

    ''' <summary>
    ''' One-based collection of clsLICMessages, one per user and computer pair; its Count is the
    ''' number of used licences and includes the local entry added in New.
    ''' </summary>
    Public Messages As New Collection

    ''' <summary>
    ''' Green means the count is within the limit, red mirrors TooFewLICs, lila marks a terminal
    ''' server session, and yellow and blue are raised on mailslot failures or while the checker is
    ''' stopped.
    ''' </summary>
    Private m_LEDGreen As Boolean = True
    Private m_LEDYellow As Boolean = False
    Private m_LEDBlue As Boolean = False
    Private m_LEDRed As Boolean = False
    Private m_LEDLila As Boolean = False

    ''' <summary>
    ''' Both stay -2 until New opens them and are set to -1 after a failed open or after Finalize
    ''' closes them.
    ''' </summary>
    Public hSlotCheck As Integer = UNUSED_HANDLE_VALUE
    Public hSlotSend As Integer = UNUSED_HANDLE_VALUE
    ''' <summary>
    ''' Set when the receive slot is created and sent with every logon broadcast, so receivers can
    ''' store it as dtLoggedOn.
    ''' </summary>
    Private LogOnDateTime As DateTime

    Private strUserName As String
    Private strCompName As String

    Private m_TooFewLICs As Boolean = False
    Private m_UsedLICs As Integer
    Private m_LICCheckerStopped As Boolean = False

#End Region

#Region "  P R O P E R T I E S  "

    Public ReadOnly Property LEDGreen() As Boolean
        Get
            LEDGreen = m_LEDGreen
        End Get
    End Property

    Public ReadOnly Property LEDYellow() As Boolean
        Get
            LEDYellow = m_LEDYellow
        End Get
    End Property

    Public ReadOnly Property LEDBlue() As Boolean
        Get
            LEDBlue = m_LEDBlue
        End Get
    End Property

    Public ReadOnly Property LEDRed() As Boolean
        Get
            LEDRed = m_LEDRed
        End Get
    End Property

    Public ReadOnly Property LEDLila() As Boolean
        Get
            LEDLila = m_LEDLila
        End Get
    End Property

    Public Property TooFewLICs() As Boolean
        Get
            TooFewLICs = m_TooFewLICs
        End Get
        Set(ByVal Value As Boolean)
            m_TooFewLICs = Value
        End Set
    End Property

    Public ReadOnly Property UsedLICs() As Integer
        Get
            UsedLICs = m_UsedLICs
        End Get
    End Property

    ''' <summary>
    ''' The setter drives tmrCheck directly, so it throws if New failed before creating the timer;
    ''' yellow and blue are raised together as the stopped indicator.
    ''' </summary>
    Public Property LICCheckerStopped() As Boolean
        Get
            LICCheckerStopped = m_LICCheckerStopped
        End Get
        Set(ByVal sValue As Boolean)
            m_LICCheckerStopped = sValue
            If m_LICCheckerStopped Then
                tmrCheck.Stop()
                tmrCheck.Enabled = False
                m_LEDBlue = True
                m_LEDYellow = True
            Else
                tmrCheck.Enabled = True
                tmrCheck.Start()
                m_LEDBlue = False
                m_LEDYellow = False
            End If
            If DoProto Then WriteLOG("LCS: " & m_LICCheckerStopped.ToString, False, 0)
        End Set
    End Property

#End Region


    Public Sub New()


        Try

            ' Needed because the Elapsed handler runs off the UI thread and calls
            ' frmLICCheck.UpdateDialog.
            Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

            ' In a terminal server session no mailslots are created, so the timer sets yellow
            ' instead of reading.
            If SystemInformation.TerminalServerSession Then
                If DoProto Then WriteLOG("TerminalServerSession...", False, 0)
                m_LEDLila = True
            End If

            tmrCheck = New Timers.Timer
            With tmrCheck
                .AutoReset = True
                .Interval = 5000
                .Enabled = False
            End With

            ' Upper-casing the user and lower-casing the computer matches what ParseMessage does,
            ' so the equality tests in tmrCheck_Elapsed compare like with like.
            strUserName = UCase$(NetworkUserName)
            strCompName = LCase$(NetworkComputerName)

            ' This local entry uses placeholder IDs; an incoming logon from the same user and
            ' computer, including this instance's own broadcast, matches it and is not added
            ' again.
            Dim LICMessage As clsLICMessages = New clsLICMessages
            With LICMessage
                .strMsgID = "99999"
                .dtLoggedOn = Now
                .strSlotID = "999999"
                .strUserName = strUserName
                .strCompName = strCompName
                .strAction = "logon"
            End With
            'Register Messaging Component
            Messages.Add(LICMessage)
            If Not SystemInformation.TerminalServerSession Then
                If hSlotCheck = UNUSED_HANDLE_VALUE Then
                    LogOnDateTime = Now
                    ' CreateMailslot requires nLength to hold the structure size.
                    SA.nLength = Marshal.SizeOf(SA)
                    SA.lpSecurityDescriptor = 0
                    SA.bInheritHandle = True
                    'Create Mailslots
                    hSlotCheck = CreateMailslot("\\.\mailslot\OlAutoMove", 0, 0, SA)
                End If
                If hSlotCheck = INVALID_HANDLE_VALUE Then
                    m_LEDGreen = False
                    m_LEDYellow = True
                End If
                If hSlotSend = UNUSED_HANDLE_VALUE Then
                    ' The client end opened on "\\*\" writes to every matching mailslot in the
                    ' primary domain; a failed open drops green and raises blue.
                    hSlotSend = CreateFile("\\*\mailslot\OlAutoMove", GENERIC_WRITE, FILE_SHARE_READ, 0, OPEN_EXISTING, FILE_ATTRIBUTE_NORMAL, 0)
                    If hSlotSend = INVALID_HANDLE_VALUE Then
                        m_LEDGreen = False
                        m_LEDBlue = True
                    End If
                End If
            End If
            If DoProto Then WriteLOG("CLC/New: Done...", False, 0)
        Catch ex As Exception
            ' Exceptions are only logged, so the object can exist with handles still at -2 and
            ' possibly without a timer.
            If DoProto Then WriteLOG("CLC/New: " & ex.Message, False, 0)
        End Try

    End Sub

    Protected Overloads Overrides Sub Finalize()

        Try

            Dim MsgBuffer() As Byte, Msg As String, BytesWritten As Integer
            Dim Success As Integer

            ' Setting both flags first makes a tick that runs during shutdown exit at once.
            NoTimerCheck = True
            NoTimerSend = True
            If Not tmrCheck Is Nothing Then
                With tmrCheck
                    .Stop()
                    .Enabled = False
                    .Dispose()
                End With
                tmrCheck = Nothing
            End If
            ' Fields are timestamp, user, computer, serial number and action, each followed by a
            ' null character, the separator ParseMessage splits on.
            Msg = Format$(Now, "yyyyMMddHHmmss") & vbNullChar & strUserName & vbNullChar & strCompName & vbNullChar & LICInfos.strSerNum & vbNullChar & "logoff" & vbNullChar
            ReDim MsgBuffer(Len(Msg) - 1)
            MsgBuffer = Encoding.Default.GetBytes(Msg)
            ' The length passed is UBound, one less than the byte count, so the final null is not
            ' sent; for a 40-byte buffer 39 bytes go out and Split still yields the five fields.
            Success = WriteFile(hSlotSend, MsgBuffer, UBound(MsgBuffer), BytesWritten, 0)
            CloseHandle(hSlotSend)
            hSlotSend = INVALID_HANDLE_VALUE
            CloseHandle(hSlotCheck)
            hSlotCheck = INVALID_HANDLE_VALUE
            DoEvents()
            If DoProto Then WriteLOG("CLC/Finalize: Done...", False, 0)
        Catch ex As Exception
            If DoProto Then WriteLOG("CLC/Finalize: " & ex.Message, False, 0)
        End Try

    End Sub

    Private Sub tmrCheck_Elapsed(ByVal sender As System.Object, ByVal e As Timers.ElapsedEventArgs) Handles tmrCheck.Elapsed

        Dim BufferSize As Integer, NumMessages As Integer, nRet As Integer, Msg As String = ""

        Dim LICMessage As clsLICMessages
        Dim abBuffer() As Byte
        Dim CurrentSearchItem As Integer, NextSize As Integer, MsgSize As Integer, Success As Integer, ReadSuccess As Boolean, NewData As Boolean
        Dim i As Integer, BytesWritten As Integer
        Dim MsgBuffer() As Byte

        ' With Resume Next a failed read, parse or write continues with the next line instead of
        ' ending the tick.
        On Error Resume Next

        NewData = False
        ' When both check and send are switched off, the tick only shows the shut-down colours and
        ' returns.
        If NoTimerCheck And NoTimerSend Then
            m_LEDGreen = False
            m_LEDYellow = True
            m_LEDBlue = True
            Exit Sub
        End If

        If Not NoTimerCheck Then

            If Not SystemInformation.TerminalServerSession Then
                NumMessages = 0
                ' Gets the number of waiting messages and the size of the next one; a zero return
                ' raises blue and skips the count update and the broadcast for this tick.
                If GetMailslotInfo(hSlotCheck, 0, MsgSize, NumMessages, 0) = False Then
                    m_LEDBlue = True
                    Exit Sub
                Else
                    m_LEDBlue = False
                End If
                Do While NumMessages > 0
                    If NoTimerCheck Then Exit Do
                    NumMessages -= 1
                    ReDim MsgBuffer(MsgSize - 1)
                    Success = ReadFile(hSlotCheck, MsgBuffer, MsgSize, BytesWritten, 0)
                    ' A leading zero byte means no usable data was read, so the message is
                    ' skipped.
                    If MsgBuffer(0) = 0 Then Continue Do
                    LICMessage = New clsLICMessages
                    LICMessage.ParseMessage(MsgBuffer)
                    ' Only messages carrying this installation's serial number count toward the
                    ' licence.
                    If LICMessage.strSlotID = LICInfos.strSerNum Then
                        Dim SameEntry As Boolean = False
                        ' Collection.Remove needs the one-based position, which For Each does not
                        ' supply, so it is tracked by hand; the loop exits right after removing,
                        ' so enumeration never continues over a changed collection.
                        CurrentSearchItem = 1
                        For Each Message As clsLICMessages In Messages
                            If NoTimerCheck Then Exit For
                            ' Example: with an entry for USER1 and pc1, another logon from that
                            ' pair changes nothing, while a logoff from it removes the entry and
                            ' sets NewData.
                            If Message.strUserName = LICMessage.strUserName And Message.strCompName = LICMessage.strCompName Then
                                SameEntry = True
                                If LICMessage.strAction = "logon" Then
                                    Exit For
                                Else
                                    Messages.Remove(CurrentSearchItem)
                                    NewData = True
                                    Exit For
                                End If
                            End If
                            CurrentSearchItem += 1
                        Next
                        If Not SameEntry Then
                            If LICMessage.strAction = "logon" Then
                                ' Keyed by the sender's timestamp string.
                                Messages.Add(LICMessage, LICMessage.strMsgID)
                                NewData = True
                            Else
                                ' A logoff or other action from a pair that is not listed is
                                ' ignored.
                                Continue Do
                            End If
                        End If
                    End If
                Loop
            Else
                m_LEDYellow = True
            End If
        End If
        ' A licence type of -1 always counts as too few; light and free versions allow only the
        ' local entry, demo up to three, enterprise, developer and individual any number, and
        ' otherwise intLicType is the seat limit, so with intLicType 5 and six entries red turns
        ' on and green off.
        If LICInfos.intLicType = -1 Then
            m_TooFewLICs = True
        Else
            If LightVers Or GratisVers Then
                m_TooFewLICs = (Messages.Count > 1)
            Else
                If DemoVers Then
                    m_TooFewLICs = (Messages.Count > 3)
                Else
                    If EnterpriseVers Or DevVers Or IndivVers Then
                        m_TooFewLICs = False
                    Else
                        m_TooFewLICs = (Messages.Count > LICInfos.intLicType)
                    End If
                End If
            End If
        End If
        m_LEDGreen = Not m_TooFewLICs
        m_LEDRed = m_TooFewLICs
        m_UsedLICs = Messages.Count

        If Not NoTimerSend Then
            ' Sent on every tick, carrying "logon|" and the local logon time, which ParseMessage
            ' converts with CDate; receivers that already list this pair ignore it.
            Msg = Format$(Now, "yyyyMMddHHmmss") & vbNullChar & strUserName & vbNullChar & strCompName & vbNullChar & LICInfos.strSerNum & vbNullChar & "logon|" & Format$(LogOnDateTime, "General Date") & vbNullChar

            If SystemInformation.TerminalServerSession Then
                Err.Clear()
                Dim WTSError As Boolean = False
                If WTSError Then
                    If DoProto Then WriteLOG("WTSError...", False, 0)
                    LICInfos.intLicType = -1
                    NoTimerCheck = True
                    NoTimerSend = True
                    tmrCheck.Enabled = False
                    m_LEDGreen = False
                    m_LEDYellow = True
                    m_LEDBlue = True
                End If
            Else
                Err.Clear()
                ReDim MsgBuffer(Len(Msg) - 1)
                MsgBuffer = Encoding.Default.GetBytes(Msg)
                Success = WriteFile(hSlotSend, MsgBuffer, UBound(MsgBuffer), BytesWritten, 0)
                ' Err was cleared just before, so only an error raised by this write gets logged.
                If Err.Number <> 0 Then
                    WriteLOG("! tmrCheck: " & Err.Description, True, 0)
                End If
            End If
        Else
            m_LEDBlue = True

        End If
        ' The dialog is refreshed only when an entry was added or removed in this tick.
        If NewData Then
            If Not frmLICCheck Is Nothing Then frmLICCheck.UpdateDialog()
        End If

    End Sub

    ''' <summary>
    ''' Field order and types follow the Win32 SECURITY_ATTRIBUTES layout expected by
    ''' CreateMailslot.
    ''' </summary>
    Public Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As IntPtr
        Dim bInheritHandle As Boolean
    End Structure
End Class

''' <summary>
''' Holds one parsed mailslot message, or the local placeholder entry, as stored in
''' clsLICCheck.Messages.
''' </summary>
Public Class clsLICMessages
    Public strMsgID As String
    Public strUserName As String
    Public strCompName As String
    Public strSlotID As String
    Public strMessage As String
    Public strAction As String
    Public dtLoggedOn As Date
    Public Sub New()
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
    End Sub

    Private Const vbUnicode As Integer = &H40

    Public Sub ParseMessage(ByVal MsgBuffer() As Byte)

        Try
            Dim MyMessage() As String
            Dim Msg As String
            ' Decodes with the system ANSI code page, the same encoding the sender used.
            Msg = System.Text.Encoding.Default.GetString(MsgBuffer)
            ' Fields by position are 0 timestamp used as message ID, 1 user, 2 computer, 3 serial
            ' number and 4 action; fewer than five fields throw and leave the later fields unset.
            MyMessage = Split(Msg, vbNullChar)
            strMsgID = MyMessage(0)
            strUserName = UCase$(MyMessage(1))
            If strUserName = "" Then strUserName = "???"
            strCompName = LCase$(MyMessage(2))
            strSlotID = MyMessage(3)
            strAction = MyMessage(4)
            ' For example "logon|<date>" gives action "logon" and dtLoggedOn from the date,
            ' "msg|text" stores the text in strMessage, and an action without "|" gets the current
            ' time.
            If InStr(strAction, "|") <> 0 Then
                Msg = Mid$(strAction, InStr(strAction, "|") + 1)
                strAction = Left$(strAction, InStr(strAction, "|") - 1)
                If strAction = "msg" Then
                    strMessage = Msg
                Else
                    dtLoggedOn = CDate(Msg)
                End If
            Else
                dtLoggedOn = Now()
            End If
        Catch ex As Exception
            ' A failing CDate or a short message is only logged, and fields assigned before the
            ' failure keep their values.
            If DoProto Then WriteLOG("CLM/PM: " & ex.Message, False, 0)
        End Try

    End Sub

End Class
