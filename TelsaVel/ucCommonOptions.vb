''' <summary>
''' The language choice of the options dialog. Picking the other language saves it, sets CurrLang
''' and LangCode and raises ucCO_LanguageChanged with the new culture name; the host dialog then
''' closes so its texts are reloaded in that language.
''' </summary>
Public Class ucCommonOptions

    Public Event ucCO_LanguageChanged(strLang As String)

    ''' <summary>
    ''' Suppresses the switch while Load sets the buttons from CurrLang.
    ''' </summary>
    Private Startup As Boolean = True
    Private mArrangeVertically As Boolean = False
    Private mHideLanguageSettings As Boolean = False

    ''' <summary>
    ''' True puts the language buttons below each other, False side by side.
    ''' </summary>
    Public Property ArrangeVertically As Boolean
        Get
            Return mArrangeVertically
        End Get
        Set(value As Boolean)
            mArrangeVertically = value
            ArrangeControls()
        End Set
    End Property

    Public Property HideLanguageSettings As Boolean
        Get
            Return mHideLanguageSettings
        End Get
        Set(value As Boolean)
            mHideLanguageSettings = value
            ArrangeControls()
        End Set
    End Property

    Private Sub ArrangeControls()
        grpLanguage.Visible = Not mHideLanguageSettings
        If mArrangeVertically Then
            rbEnglish.Location = New Point(rbGerman.Left, rbGerman.Bottom + 4)
        Else
            rbEnglish.Location = New Point(rbGerman.Left + 108, rbGerman.Top)
        End If
    End Sub

    Private Sub ucCommonOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next

        Startup = True
        ArrangeControls()
        rbGerman.Checked = (CurrLang = 0)
        rbEnglish.Checked = (CurrLang <> 0)
        Startup = False
    End Sub

    Private Sub rbLanguage_CheckedChanged(sender As Object, e As EventArgs) Handles rbGerman.CheckedChanged, rbEnglish.CheckedChanged
        Dim intLang As Integer

        On Error Resume Next

        ' Only the button that became checked counts, and only a different language.
        If Startup Or Not sender.Checked Then Exit Sub
        intLang = IIf(sender Is rbGerman, 0, 1)
        If intLang = CurrLang Then Exit Sub

        CurrLang = intLang
        LangCode = IIf(intLang = 0, "de-DE", "en-US")
        SaveSetting(txtApp, txtSect, "CurrLang", CStr(CurrLang))
        SaveSetting(txtApp, txtSect, "LangCode", LangCode)
        Call GetTitleText()

        RaiseEvent ucCO_LanguageChanged(LangCode)
    End Sub

End Class
