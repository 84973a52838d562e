' Sets up localisation. InitGlobalResources reads the stored language index and culture code,
' applies that culture to the current thread and to the application, and builds a ResourceManager.
' grStr then uses that manager and culture to look up strings and fill in parameters. Because rm
' and ci are only assigned in InitGlobalResources, it must run before any grStr call.
Imports System
Imports System.Reflection
Imports System.Resources
Imports System.Globalization
Imports System.Threading

Public Module GlobalResources
    Private ci As CultureInfo
    Private rm As ResourceManager
    Private LCShort As String = "de"
    Public LangCode As String = "de-DE"

    Public Sub InitGlobalResources()
        On Error Resume Next
        Dim lng As String

        lng = GetSetting(txtApp, txtSect, "CurrLang", "")
        If lng <> "" Then
            CurrLang = CInt(lng)
        Else
            CurrLang = CInt(GetSetting(txtApp, txtSect, "CurrLang", "0"))
        End If

        lng = GetSetting(txtApp, txtSect, "LangCode", "")
        If lng <> "" Then
            LangCode = lng
        Else
            LangCode = GetSetting(txtApp, txtSect, "LangCode", "de-DE")
        End If
        ' Two-letter prefix of the culture code, e.g. "de-DE" gives "de".
        LCShort = Left(LangCode, 2)

        Thread.CurrentThread.CurrentCulture = New CultureInfo(LangCode)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LangCode)

        My.Application.ChangeUICulture(LangCode)
        My.Application.ChangeCulture(LangCode)

        ci = New CultureInfo(LangCode)

        ' Takes the text before the first dot of gstrProgID, e.g. "TelsaVel.App" gives the
        ' resource base name "TelsaVel.GlobalResources".
        lng = Left(gstrProgID, InStr(gstrProgID, ".") - 1)
        rm = New ResourceManager(lng & ".GlobalResources", _
            Assembly.GetExecutingAssembly())

    End Sub

    Public Function grStr(ByVal strResName As String, _
       Optional ByVal strPara1 As String = "", _
       Optional ByVal strPara2 As String = "", _
       Optional ByVal strPara3 As String = "") As String
        On Error Resume Next
        Dim s As String

        s = rm.GetString(strResName, ci)
        ' Parameters are filled in only when the lookup returned text.
        If s <> "" Then
            ' Each parameter fills both placeholder styles, "~n" and "{n-1}". An empty argument
            ' leaves its placeholder in the text.
            If strPara1 <> "" Then
                s = Replace(s, "~1", strPara1)
                s = Replace(s, "{0}", strPara1)
            End If
            If strPara2 <> "" Then
                s = Replace(s, "~2", strPara2)
                s = Replace(s, "{1}", strPara2)
            End If
            If strPara3 <> "" Then
                s = Replace(s, "~3", strPara3)
                s = Replace(s, "{2}", strPara3)
            End If
            ' "|" marks a line break, e.g. "Datei ~1 fehlt|Abbruch" with "a.txt" gives two lines,
            ' "Datei a.txt fehlt" and "Abbruch".
            If s.Contains("|") Then _
            s = Replace(s, "|", vbCrLf)
        End If
        Return s
    End Function

End Module
