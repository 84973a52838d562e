Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Lizenzverwaltung: Lizenzdatei finden und prüfen, Editionen, Sperre, Lizenzdialog und Lizenz-Checker.
''' Die Lizenzdatei hat Zeilen "Name=Wert" und zuletzt "Signature=<Base64>", eine RSA/SHA256-Signatur
''' über alle vorherigen Zeilen (mit vbLf verbunden); geprüft wird mit dem öffentlichen Schlüssel unten.
''' Eine Datei ohne gültige Signatur wird abgelehnt (-4).
''' </summary>
Public Module modLicense

    Public Structure stLICInfos
        Dim intLicType As Integer       ' -1 Erststart, 0 Test, 1 Einzelplatz, 251..256 Sonderlizenzen, sonst n-Platz-Netzwerk
        Dim intDaysLeft As Integer
        Dim strSerNum As String
        Dim strUserName As String
        Dim strUserCompany As String
        Dim strUserStreet As String
        Dim strUserCity As String
        Dim strExpires As String        ' dd.MM.yyyy
        Dim strInstDate As String
    End Structure

    Public LICInfos As stLICInfos = New stLICInfos With {.intLicType = -1}
    Public LICFilePath As String = ""
    Public LICChecker As clsLICCheck = Nothing
    Public frmLICCheck As frmKTKLicense = Nothing
    Public NoTimerCheck As Boolean = False
    Public NoTimerSend As Boolean = False

    Public LightVers, GratisVers, DemoVers, EnterpriseVers, DevVers, IndivVers, NetVers, SingleUserVers As Boolean

    Private Const LICPublicKey As String = "<RSAKeyValue><Modulus>oQNaO0XTZivUJNH23HBVWlO6ozxwxA3rtmHeqJacM6ukva55Wz7UFJdEg+0btTpG1bBFR7xWiednS2oJhWSPyFvL8NJDBn2B0Ufi0KDyWmbrGUfkiiF+i9g393/5mQAILUQoKIKRhjuqYqqASazqAw2vRMLMaerCp80/kMk//hgwQ9MRcpyomlDQG9fjiv3O/Y5z0Rw8C3hVw5QceR5gRDeeTs/Whw8nGzVndTjoqZnQrXXkTQctLoaf6MYTUPeIsWpnFLehrj/zRJYaWJcsj2nAjRstg1iXEWwxw1eQmp3gmOx2L5AKYGPCKnuUOOTFNfDk9tbPUsZMMBqIfYuMgw==</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"
    Private KryptonInitDone As Boolean = False

    ''' <summary>
    ''' Sucht die Lizenzdatei im Datenordner, sonst im InstallPath; "" wenn keine da ist.
    ''' </summary>
    Public Function FindLICFile() As String
        Dim strPath As String
        On Error Resume Next
        FindLICFile = ""
        strPath = AppDataPath() & LICFile
        If File.Exists(strPath) Then Return strPath
        strPath = GetSetting(txtApp, txtSect, "InstallPath", "")
        If strPath <> "" Then
            strPath = AddSlash(strPath) & LICFile
            If File.Exists(strPath) Then Return strPath
        End If
    End Function

    ''' <summary>
    ''' Liest die Lizenzdatei in LICInfos und setzt die Editions-Flags: 0 OK, -1 keine Datei (Erststart),
    ''' -4 Datei nicht gültig (der Zustand bleibt unlizenziert).
    ''' </summary>
    Public Function InitLICInfos(ByVal Quiet As Boolean) As Integer
        Dim arrLines() As String
        Dim strData As String = ""
        Dim strSig As String = ""
        Dim dicVals As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim dtExp As Date

        LICInfos = New stLICInfos With {.intLicType = -1}
        LICFilePath = FindLICFile()
        InitLICInfos = -1
        Try
            If LICFilePath <> "" Then
                InitLICInfos = -4
                arrLines = File.ReadAllLines(LICFilePath)
                For Each strLine As String In arrLines
                    If strLine.StartsWith("Signature=") Then
                        strSig = Mid(strLine, 11)
                    ElseIf InStr(strLine, "=") > 0 Then
                        strData &= strLine & vbLf
                        dicVals(Left(strLine, InStr(strLine, "=") - 1)) = Mid(strLine, InStr(strLine, "=") + 1)
                    End If
                Next
                Using rsa As New RSACryptoServiceProvider
                    rsa.FromXmlString(LICPublicKey)
                    If strSig <> "" AndAlso rsa.VerifyData(System.Text.Encoding.UTF8.GetBytes(strData), "SHA256", Convert.FromBase64String(strSig)) Then
                        With LICInfos
                            .intLicType = CInt(dicVals("LicType"))
                            .strSerNum = dicVals("SerNum")
                            .strUserName = dicVals("UserName")
                            .strUserCompany = dicVals("UserCompany")
                            .strUserStreet = dicVals("UserStreet")
                            .strUserCity = dicVals("UserCity")
                            .strExpires = dicVals("Expires")
                            .strInstDate = dicVals("InstDate")
                            If Date.TryParseExact(.strExpires, "dd.MM.yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtExp) Then
                                .intDaysLeft = CInt((dtExp - Today).TotalDays)
                            End If
                        End With
                        InitLICInfos = 0
                    End If
                End Using
            End If
        Catch ex As Exception
            LICInfos = New stLICInfos With {.intLicType = -1}
            WriteLOG("! InitLICInfos: " & ex.Message, True, 0)
        End Try
        If InitLICInfos = -4 And Not Quiet Then
            MsgBoxError(IIf(CurrLang = 0, "Die Lizenzdatei ist ungültig:", "The license file is invalid:") & vbCrLf & vbCrLf & LICFilePath, "", "", False)
        End If
        Call SetLICFlags()
    End Function

    ''' <summary>
    ''' Editions-Flags aus LICInfos.intLicType.
    ''' </summary>
    Public Sub SetLICFlags()
        With LICInfos
            DemoVers = (.intLicType = 0)
            SingleUserVers = (.intLicType = 1)
            LightVers = (.intLicType = 251)
            GratisVers = (.intLicType = 252)
            DevVers = (.intLicType = 253)
            EnterpriseVers = (.intLicType = 255)
            IndivVers = (.intLicType = 256)
            NetVers = (.intLicType > 1 And .intLicType < 251) Or .intLicType > 256
        End With
    End Sub

    ''' <summary>
    ''' True = gesperrt: keine gültige Lizenz, Testzeit abgelaufen oder zu wenige Lizenzen im Netz.
    ''' Dann wird der Lizenzdialog gezeigt, damit eine Lizenzdatei eingelesen werden kann, und neu geprüft.
    ''' </summary>
    Public Function CheckLicenses() As Boolean
        On Error Resume Next
        If Not LICBlocked() Then Return False
        Call ShowLICDialog(Nothing, True)
        Return LICBlocked()
    End Function

    Private Function LICBlocked() As Boolean
        If LICInfos.intLicType = -1 Then Return True
        If LICInfos.intLicType = 0 And LICInfos.intDaysLeft <= 0 Then Return True
        If LICChecker IsNot Nothing AndAlso LICChecker.TooFewLICs Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Zeigt den Lizenzdialog modal; solange er offen ist, aktualisiert der Checker ihn über frmLICCheck.
    ''' </summary>
    Public Sub ShowLICDialog(ByVal frmOwner As Form, ByVal FromCheck As Boolean)
        On Error Resume Next
        If Not KryptonInitDone Then
            Call InitKryptonStuff()
            KryptonInitDone = True
        End If
        If DoProto Then WriteLOG("ShowLICDialog: " & FromCheck.ToString, False, 0)
        frmLICCheck = New frmKTKLicense
        If frmOwner Is Nothing Then frmLICCheck.ShowDialog() Else frmLICCheck.ShowDialog(frmOwner)
        frmLICCheck.Dispose()
        frmLICCheck = Nothing
    End Sub

    ''' <summary>
    ''' Läuft im BackgroundWorker beim Start: Lizenz einlesen und den Checker mit Timer starten.
    ''' </summary>
    Public Sub InitLICChecker()
        On Error Resume Next
        Call InitLICInfos(True)
        NoTimerCheck = False
        NoTimerSend = False
        LICChecker = New clsLICCheck
        LICChecker.LICCheckerStopped = False
    End Sub

    Public Sub ResetLICChecker()
        On Error Resume Next
        NoTimerCheck = True
        NoTimerSend = True
        If LICChecker IsNot Nothing Then
            LICChecker.LICCheckerStopped = True
            LICChecker.tmrCheck.Dispose()
        End If
        LICChecker = Nothing
    End Sub

    ''' <summary>
    ''' Bestellung: BestellDOC, sonst BestellURL aus den Einstellungen, sonst die Produktseite.
    ''' </summary>
    Public Sub ShowOrder()
        Dim strOrder As String
        On Error Resume Next
        strOrder = GetSetting(txtApp, txtSect, "BestellDOC", "")
        If strOrder = "" Then strOrder = GetSetting(txtApp, txtSect, "BestellURL", "")
        If strOrder = "" Then strOrder = "http://www.shop.example/katalog/" & txtProdCodeSingle
        runURL(strOrder, ProcessWindowStyle.Maximized, False)
    End Sub

End Module
