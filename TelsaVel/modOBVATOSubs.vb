Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' Allgemeine Hilfsroutinen und globale Werte der Add-Ins: Pfade, Dateien, URLs, Sounds, Host-Infos,
''' Titeltexte, Übersetzung über Control-Tags, Hilfe- und Info-Dialog.
''' </summary>
Public Module modOBVATOSubs

    Public Enum e_Language
        lge_German = 0
        lge_English = 1
    End Enum

    ' 0 = Deutsch, 1 = Englisch
    Public CurrLang As Integer = e_Language.lge_German
    Public DoProto As Boolean = False
    Public DoSounds As Boolean = False
    Public HasHelp As Boolean = True
    Public HasWebSite As Boolean = True
    Public gstrOffBitness As String = ""
    Public gstrProgID As String = ""
    Public gobjApplication As Object = Nothing
    Public gobjAssy As Object = Nothing

    ''' <summary>
    ''' Only the members FontsToCombo reads; Font.ToLogFont fills it, so the layout is sequential.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
    Public Class LOGFONT
        Public Enum FontCharSet As Byte
            SYMBOL_CHARSET = 2
        End Enum
        Public lfHeight As Integer
        Public lfWidth As Integer
        Public lfEscapement As Integer
        Public lfOrientation As Integer
        Public lfWeight As Integer
        Public lfItalic As Byte
        Public lfUnderline As Byte
        Public lfStrikeOut As Byte
        Public lfCharSet As Byte
        Public lfOutPrecision As Byte
        Public lfClipPrecision As Byte
        Public lfQuality As Byte
        Public lfPitchAndFamily As Byte
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public lfFaceName As String
    End Class

    ''' <summary>
    ''' Datenordner des Add-Ins (wird angelegt, falls er fehlt); endet immer mit einem Trenner.
    ''' </summary>
    Public Function AppDataPath() As String
        Dim strPath As String
        On Error Resume Next
        strPath = AddSlash(AddSlash(AddSlash(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)) & txtApp) & txtSect)
        If Not Directory.Exists(strPath) Then CreatePathDirs(strPath)
        Return strPath
    End Function

    Public Function AddSlash(ByVal strPath As String) As String
        If strPath Is Nothing Then strPath = ""
        If strPath.EndsWith("\") Or strPath.EndsWith("/") Then Return strPath
        Return strPath & Path.DirectorySeparatorChar
    End Function

    Public Function SubSlash(ByVal strPath As String) As String
        If strPath Is Nothing Then Return ""
        Return strPath.TrimEnd("\"c, "/"c)
    End Function

    ' Pfad mit Trenner am Ende, ohne Dateinamen
    Public Function PathOnly(ByVal strPath As String) As String
        Return Left(strPath, InStrRev(Replace(strPath, "/", "\"), "\"))
    End Function

    ' Dateiname ohne Pfad
    Public Function NameOnly(ByVal strPath As String) As String
        Return Mid(strPath, InStrRev(Replace(strPath, "/", "\"), "\") + 1)
    End Function

    ''' <summary>
    ''' Letzter Teil eines Ordnerpfads, z.B. "\\Persönlicher Ordner\Kunden" gibt "Kunden"; ohne
    ''' strSep wird "\" genommen.
    ''' </summary>
    Public Function LastPathName(ByVal strFolderPath As String, ByVal strSep As String) As String
        If strSep = "" Then strSep = "\"
        Return Mid(SubSlash(strFolderPath), InStrRev(SubSlash(strFolderPath), strSep) + 1)
    End Function

    Public Sub CreatePathDirs(ByVal strPath As String)
        On Error Resume Next
        Directory.CreateDirectory(strPath)
    End Sub

    Public Function SaveTextFile(ByVal strText As String, ByVal strFile As String, ByVal enc As System.Text.Encoding) As Boolean
        On Error GoTo Fehler
        If enc Is Nothing Then enc = System.Text.Encoding.UTF8
        File.WriteAllText(strFile, strText, enc)
        Return True
Fehler:
        Return False
    End Function

    ''' <summary>
    ''' Trimmt die Felder fester Länge aus der Datendatei (Leerzeichen und Nullzeichen).
    ''' </summary>
    Public Function MyTrim(ByVal strIn As String) As String
        If strIn Is Nothing Then Return ""
        Return strIn.Replace(vbNullChar, "").Trim()
    End Function

    ''' <summary>
    ''' Ordnerauswahl; gibt "" bei Abbruch zurück.
    ''' </summary>
    Public Function OpenFolder(ByVal strPrompt As String, ByVal strStartPath As String, ByVal ShowNewFolderButton As Boolean) As String
        OpenFolder = ""
        On Error Resume Next
        Using dlg As New FolderBrowserDialog
            dlg.Description = strPrompt
            dlg.SelectedPath = strStartPath
            dlg.ShowNewFolderButton = ShowNewFolderButton
            If dlg.ShowDialog() = DialogResult.OK Then OpenFolder = dlg.SelectedPath
        End Using
    End Function

    ''' <summary>
    ''' Öffnet eine URL, eine mailto:-Adresse, eine Datei oder einen Ordner mit dem Standardprogramm.
    ''' </summary>
    Public Sub runURL(ByVal strURL As Object, ByVal WinStyle As ProcessWindowStyle, ByVal WaitForExit As Boolean)
        Dim ps As New ProcessStartInfo
        Dim pp As Process
        On Error Resume Next
        If DoProto Then WriteLOG("runURL: " & CStr(strURL), False, 0)
        With ps
            .FileName = CStr(strURL)
            .UseShellExecute = True
            .WindowStyle = WinStyle
        End With
        pp = Process.Start(ps)
        If WaitForExit And pp IsNot Nothing Then pp.WaitForExit()
    End Sub

    ''' <summary>
    ''' Spielt einen Systemsound ("SystemAsterisk", "SystemExclamation", ...) oder eine .wav-Datei.
    ''' </summary>
    Public Sub PlayWave(ByVal strWave As String, ByVal intTimes As Integer, ByVal WaitForEnd As Boolean)
        On Error Resume Next
        For i As Integer = 1 To Math.Max(intTimes, 1)
            If strWave.ToLower.EndsWith(".wav") Then
                Using sp As New Media.SoundPlayer(strWave)
                    If WaitForEnd Then sp.PlaySync() Else sp.Play()
                End Using
            Else
                Select Case strWave
                    Case "SystemExclamation" : Media.SystemSounds.Exclamation.Play()
                    Case "SystemHand" : Media.SystemSounds.Hand.Play()
                    Case "SystemQuestion" : Media.SystemSounds.Question.Play()
                    Case Else : Media.SystemSounds.Asterisk.Play()
                End Select
            End If
        Next
    End Sub

    Public Sub DoEvents()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub DoSleep(Optional ByVal intMilliSeconds As Integer = 100)
        Threading.Thread.Sleep(intMilliSeconds)
        DoEvents()
    End Sub

    ''' <summary>
    ''' Handle des aktiven Fensters des Add-Ins als Parent für Dialoge; IntPtr.Zero, wenn keines aktiv ist.
    ''' </summary>
    Public Function GetActiveWindow() As IntPtr
        Dim frm As Form = Form.ActiveForm
        If frm Is Nothing Then Return IntPtr.Zero
        Return frm.Handle
    End Function

    Public Function GetApplicationName() As String
        GetApplicationName = gstrAppName
        On Error Resume Next
        GetApplicationName = gobjApplication.Name
    End Function

    ''' <summary>
    ''' Hauptversion des Hosts, z.B. "16.0.0.0" gibt 16; 0 ohne Host.
    ''' </summary>
    Public Function GetApplicationVersion() As Integer
        GetApplicationVersion = 0
        On Error Resume Next
        GetApplicationVersion = CInt(Val(Split(gobjApplication.Version, ".")(0)))
    End Function

    Public Function GetBuild() As String
        Return "Build " & Assembly.GetExecutingAssembly().GetName().Version.ToString()
    End Function

    Public Function GetProgID() As String
        Return CType(Attribute.GetCustomAttribute(GetType(AddinModule), GetType(ProgIdAttribute)), ProgIdAttribute).Value
    End Function

    ''' <summary>
    ''' Setzt txtTitel, txtProgName und txtCmdBar gemäß CurrLang.
    ''' </summary>
    Public Sub GetTitleText()
        txtTitel = IIf(CurrLang = e_Language.lge_German, txtTitel_0, txtTitel_1)
        txtProgName = IIf(CurrLang = e_Language.lge_German, txtProgName_0, txtProgName_1)
        txtCmdBar = IIf(CurrLang = e_Language.lge_German, txtCmdBar_0, txtCmdBar_1)
    End Sub

    Public Function NetworkUserName() As String
        Return Environment.UserName
    End Function

    Public Function NetworkComputerName() As String
        Return Environment.MachineName
    End Function

    Public Function NetworkDomainName() As String
        Return Environment.UserDomainName
    End Function

    Public Function ScaleImage(ByVal img As Image, ByVal intHeight As Integer, ByVal intWidth As Integer) As Image
        Return New Bitmap(img, intWidth, intHeight)
    End Function

    ''' <summary>
    ''' Kürzt strText mit "..." am Ende, bis er in die Breite von ctl passt (abzüglich intMargin).
    ''' </summary>
    Public Function AdjustedPath(ByVal strText As String, ByVal ctl As Control, ByVal PathEllipsis As Boolean, ByVal intMargin As Integer, ByVal fnt As Font) As String
        Dim strOut As String = strText
        On Error Resume Next
        If fnt Is Nothing Then fnt = ctl.Font
        Dim intWidth As Integer = ctl.Width - intMargin - 16
        If TextRenderer.MeasureText(strOut, fnt).Width <= intWidth Then Return strOut
        Do While strOut.Length > 1 And TextRenderer.MeasureText(strOut & "...", fnt).Width > intWidth
            ' PathEllipsis kürzt in der Mitte, sonst am Ende
            If PathEllipsis Then strOut = strOut.Remove(strOut.Length \ 2, 1) Else strOut = strOut.Remove(strOut.Length - 1)
        Loop
        If PathEllipsis Then Return strOut.Insert(strOut.Length \ 2, "...")
        Return strOut & "..."
    End Function

    ''' <summary>
    ''' Übersetzt Controls über ihren Tag "DE-Text|DE-Tipp|EN-Text|EN-Tipp" gemäß CurrLang; leere
    ''' Teile lassen Text bzw. Tipp unverändert.
    ''' </summary>
    Public Sub TranslateControls(ByVal ctls As Control.ControlCollection, ByVal tt As ToolTip)
        Dim arrTag() As String
        On Error Resume Next
        For Each ctl As Control In ctls
            If TypeOf ctl.Tag Is String AndAlso CStr(ctl.Tag).Contains("|") Then
                arrTag = Split(CStr(ctl.Tag) & "|||", "|")
                If arrTag(CurrLang * 2) <> "" Then ctl.Text = arrTag(CurrLang * 2)
                If arrTag(CurrLang * 2 + 1) <> "" And tt IsNot Nothing Then tt.SetToolTip(ctl, arrTag(CurrLang * 2 + 1))
            End If
            If ctl.HasChildren Then TranslateControls(ctl.Controls, tt)
        Next
    End Sub

    Public Sub ShowHelp()
        runURL("http://www.publisher.example/hilfe/" & txtProdCodeSingle & IIf(CurrLang = 0, "", "?lang=en"), ProcessWindowStyle.Maximized, False)
    End Sub

    Public Sub ShowInfo(ByVal strProductName As String, ByVal strProductVersion As String)
        On Error Resume Next
        Using frm As New frmInfo
            frm.InitDialog(strProductName, strProductVersion)
            frm.ShowDialog()
        End Using
    End Sub

End Module
