' Shows configurable message and input dialogs built on the forms frmMsgBoxEx and frmInpBoxEx.
' InpBoxEx and MsgBoxEx each set the UI culture, fill the form's prompt, icon, optional checkbox
' and info picture, and stack the controls top to bottom. They then play an optional sound chosen
' from registry settings, show the form and read the result from its Tag. MsgBoxJN, MsgBoxError,
' MsgBoxCritical and MsgBoxInfo are thin wrappers that fix the buttons, icon and title for common
' cases. InitBoxIcons adds the image-list keys that both icon Select Case blocks look up.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing

Public Module modMsgBoxExInpBoxEx

  ''' <summary>
  ''' Values run 0 to 5 in declaration order, and TestMBE relies on that order when it loops from
  ''' vbInfo to vbStop.
  ''' </summary>
  Public Enum eIcons
    vbInfo = 0
    vbQuestion
    vbExclamation
    vbStop
    vbPCSec
    vbLocker
  End Enum

  ''' <summary>
  ''' The parameter list matches MsgBoxEx in order and type, so AddressOf MsgBoxEx fits this
  ''' delegate.
  ''' </summary>
  Public Delegate Function MsgBoxExDelegate(ByVal strPrompt As String, ByVal arrButtons() As Object, _
                                            ByVal intIcon As eIcons, ByVal DefBtn As Integer, ByVal EscBtn As Integer, _
                                            ByVal ShowCheckbox As Boolean, ByVal strTitle As String, _
                                            ByVal strInfos As String, ByVal CheckBoxText As String, _
                                            ByVal XPos As Integer, ByVal YPos As Integer, ByVal TimeOutSeconds As Integer, ByVal ParentHandle As Object, _
                                            ByVal AlertMode As Boolean, ByVal NonModal As Boolean, ByVal NoDoEvents As Boolean) As Integer

  ''' <summary>
  ''' Fills the icon list that MsgBoxEx and InpBoxEx pick from by key, and the info picture. Die
  ''' Symbole kommen vom System, so brauchen die Formen keine Binär-Ressourcen.
  ''' </summary>
  Friend Sub InitBoxIcons(ByVal il As ImageList, ByVal picInfo As PictureBox)
    ' These keys must match the strings used in the icon Select Case blocks of InpBoxEx and
    ' MsgBoxEx. vbStop looks up "Critical", which holds the system error icon.
    il.Images.Add("Question", SystemIcons.Question)
    il.Images.Add("Info", SystemIcons.Information)
    il.Images.Add("Exclamation", SystemIcons.Exclamation)
    il.Images.Add("Critical", SystemIcons.Error)
    ' The info icon is scaled down to 16 by 16 pixels so it fits the small info picture beside the
    ' buttons.
    picInfo.Image = New Bitmap(SystemIcons.Information.ToBitmap, 16, 16)
  End Sub

  Public Function InpBoxEx(ByVal strPrompt As String, _
                           Optional ByVal strTitle As String = "Eingabe:", Optional ByVal strDefault As String = "", _
                           Optional ByVal intIcon As eIcons = eIcons.vbQuestion, Optional ByVal strOKText As String = "OK", _
                           Optional ByVal strInfos As String = "", Optional ByVal ShowCheckbox As Boolean = False, _
                           Optional ByVal CheckboxText As String = "", Optional ByVal CheckboxState As Boolean = False, _
                           Optional ByVal AlertMode As Boolean = False) As String

    Dim frmDlg As frmInpBoxEx
    Dim YPos As Integer
    Dim sTmp As String
    Dim strWav As String

    ' Any failing step is skipped, so the dialog still opens even if, for example, a sound or an
    ' icon step fails.
    On Error Resume Next

    ' The UI culture is set before the form is created, so any localized resources the form loads
    ' follow that culture.
    System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LangCode)

    frmDlg = New frmInpBoxEx
    With frmDlg
      If AlertMode Then
        .lblPrompt.Font = New Font(.lblPrompt.Font, FontStyle.Italic Or FontStyle.Underline Or FontStyle.Strikeout)
        .lblPrompt.ForeColor = Color.Yellow
        .BackColor = Color.Red
      End If
      .lblPrompt.Text = strPrompt
      .Text = strTitle
      .txtInput.Text = strDefault
      ' The spaces pad the button caption left and right.
      .btnOK.Text = " " & strOKText & " "
      ' Unlike MsgBoxEx, a text of only blanks counts as empty here because of Trim.
      .picInfo.Visible = (strInfos.Trim <> "")
      .picInfo.Tag = strInfos

      ' vbLocker matches no case, so picIcon keeps whatever image the form gave it.
      Select Case intIcon
        Case eIcons.vbQuestion
          .picIcon.Image = .ilIcons.Images("Question")
        Case eIcons.vbInfo
          .picIcon.Image = .ilIcons.Images("Info")
        Case eIcons.vbExclamation
          .picIcon.Image = .ilIcons.Images("Exclamation")
        Case eIcons.vbStop
          .picIcon.Image = .ilIcons.Images("Critical")
        Case eIcons.vbPCSec
          .picIcon.Image = System.Drawing.SystemIcons.Shield.ToBitmap
      End Select

      If ShowCheckbox Then
        .cbCheckbox.Text = CheckboxText
        .cbCheckbox.Checked = CheckboxState
        .cbCheckbox.Visible = True
      End If

      ' Controls are stacked with 16-pixel gaps. For example, a prompt at Top 12 with Height 40
      ' puts the text box at 68.
      .txtInput.Top = .lblPrompt.Top + .lblPrompt.Height + 16
      .txtInput.Width = .lblPrompt.Width
      If ShowCheckbox Then
        .cbCheckbox.Top = .txtInput.Top + .txtInput.Height + 16
        YPos = .cbCheckbox.Top + .cbCheckbox.Height + 16
      Else
        YPos = .txtInput.Top + .txtInput.Height + 16
      End If
      .btnCancel.Top = YPos
      .btnOK.Top = .btnCancel.Top
      ' The Cancel button is shrunk to the OK button's height so both buttons line up, but it is
      ' never enlarged.
      If .btnCancel.Height > .btnOK.Height Then
        .btnCancel.Height = .btnOK.Height
      End If
      .picInfo.Top = .btnOK.Top

      ' Sound plays only when the MsgSounds setting is "1". Boing.wav is taken from the
      ' InstallPath folder, and if the path or the file is missing, Beep is used only when
      ' DoSounds is set.
      sTmp = GetSetting(AppName:=txtApp, Section:=txtSect, Key:="MsgSounds", Default:="0")
      If sTmp = "1" Then
        sTmp = GetSetting(AppName:=txtApp, Section:=txtSect, Key:="InstallPath", Default:="")
        If sTmp <> "" Then
          strWav = AddSlash(sTmp) & "Boing.wav"
          If Dir(strWav) <> "" Then
            PlayWave(strWav, 1, False)
          Else
            If DoSounds Then Beep()
          End If
        Else
          If DoSounds Then Beep()
        End If
      End If

      .Refresh()
      .ShowDialog()

      ' The form leaves its result in Tag before closing. TestIPE treats an empty string as
      ' nothing entered or Cancel.
      InpBoxEx = .Tag

      .Dispose()
    End With

    DoEvents()

  End Function

  Public Function MsgBoxEx(ByVal strPrompt As String, Optional ByVal arrButtons() As Object = Nothing, _
                           Optional ByVal intIcon As eIcons = eIcons.vbInfo, Optional ByVal DefBtn As Integer = 0, _
                           Optional ByVal EscBtn As Integer = 0, Optional ByVal ShowCheckbox As Boolean = False, _
                           Optional ByVal strTitle As String = "", Optional ByVal strInfos As String = "", _
                           Optional ByVal CheckBoxText As String = "", Optional ByVal XPos As Integer = -1, _
                           Optional ByVal YPos As Integer = -1, Optional ByVal TimeOutSeconds As Integer = 0, _
                           Optional ByVal ParentHandle As Object = Nothing, _
                           Optional ByVal AlertMode As Boolean = False, _
                           Optional ByVal NonModal As Boolean = False, _
                           Optional ByVal NoDoEvents As Boolean = False) As Integer

    Dim frmDlg As frmMsgBoxEx
    Dim i As Integer
    Dim sTmp As String
    Dim strWav As String
    Dim btn As Button
    Dim x As Integer
    Dim Y As Integer
    Dim BtnFont As Font

    On Error Resume Next

    System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LangCode)

    ' With no button list, a single OK button is shown.
    If arrButtons Is Nothing Then
      ReDim arrButtons(0)
      arrButtons(0) = "OK"
    End If

    frmDlg = New frmMsgBoxEx
    With frmDlg
      ' If either coordinate is given, placement becomes manual, and a missing coordinate is
      ' centred on the primary screen's working area. For example, a width of 1920 and a form 400
      ' wide give XPos = 760.
      If (XPos <> -1) Or (YPos <> -1) Then
        .StartPosition = FormStartPosition.Manual
        If XPos = -1 Then XPos = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - .Width) \ 2
        If YPos = -1 Then YPos = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - .Height) \ 2
        .Left = XPos
        .Top = YPos
      End If

      If strTitle <> "" Then .Text = strTitle

      If AlertMode Then
        BtnFont = New Font(.lblPrompt.Font.Name, 12, FontStyle.Bold)
        .lblPrompt.Font = BtnFont
        .lblPrompt.ForeColor = Color.Red
      End If

      .lblPrompt.Text = strPrompt
      If CheckBoxText <> "" Then
        ' A leading "!" pre-checks the box and is dropped from the caption, so "!Text" shows a
        ' checked box labelled "Text".
        If CheckBoxText.StartsWith("!") Then
          .cbDontShow.Checked = True
          CheckBoxText = Mid(CheckBoxText, 2)
        End If
        .cbDontShow.Text = CheckBoxText
      End If
      .cbDontShow.Top = .lblPrompt.Top + .lblPrompt.Height + 16
      .cbDontShow.Visible = ShowCheckbox
      .picInfo.Visible = (strInfos <> "")
      .picInfo.Tag = strInfos

      Select Case intIcon
        Case eIcons.vbQuestion
          .picIcon.Image = .ilIcons.Images("Question")
        Case eIcons.vbInfo
          .picIcon.Image = .ilIcons.Images("Info")
        Case eIcons.vbExclamation
          .picIcon.Image = .ilIcons.Images("Exclamation")
        Case eIcons.vbStop
          .picIcon.Image = .ilIcons.Images("Critical")
        Case eIcons.vbPCSec
          .picIcon.Image = System.Drawing.SystemIcons.Shield.ToBitmap
      End Select

      ' Buttons go 8 pixels below a visible checkbox, or 32 pixels below the prompt when there is
      ' no checkbox.
      If ShowCheckbox Then
        Y = .cbDontShow.Top + .cbDontShow.Height + 8
      Else
        Y = .lblPrompt.Top + .lblPrompt.Height + 32
      End If

      ' Buttons are placed right to left from the form's width with 8-pixel gaps, so the last
      ' entry sits rightmost and btn1 leftmost. For example, with a width of 400 and buttons 75
      ' wide, the last button gets Left 317 and the one before it 234. Entry i uses the control
      ' named "btn" & (i + 1).
      x = .Width
      For i = UBound(arrButtons) To LBound(arrButtons) Step -1
        btn = .Controls("btn" & (i + 1))
        With btn
          .Visible = True
          .Text = " " & arrButtons(i).ToString & " "
          x = x - .Width - 8
          .Top = Y
          .Left = x
        End With
      Next

      ' The info picture is aligned with the top of btn1, which shares its row with all the other
      ' buttons.
      .picInfo.Top = .Controls("btn" & 1).Top

      ' DefBtn and EscBtn are 1-based button numbers. 0 leaves the form's accept or cancel button
      ' unset.
      If DefBtn <> 0 Then
        btn = .Controls("btn" & DefBtn)
        .AcceptButton = btn
        btn.Select()
        btn.Focus()
      End If

      If EscBtn <> 0 Then
        btn = .Controls("btn" & EscBtn)
        .CancelButton = btn
      End If

      sTmp = GetSetting(AppName:=txtApp, Section:=txtSect, Key:="MsgSounds", Default:="0")
      If sTmp = "1" Then
        sTmp = GetSetting(AppName:=txtApp, Section:=txtSect, Key:="InstallPath", Default:="")
        If sTmp <> "" Then
          ' Info and question use Boing.wav, and every other icon uses Oops.wav.
          If (intIcon = eIcons.vbInfo) Or (intIcon = eIcons.vbQuestion) Then
            strWav = AddSlash(sTmp) & "Boing.wav"
          Else
            strWav = AddSlash(sTmp) & "Oops.wav"
          End If
          If Dir(strWav) <> "" Then
            PlayWave(strWav, 1, False)
          Else
            If DoSounds Then Beep()
          End If
        Else
          If DoSounds Then Beep()
        End If
      End If

      If TimeOutSeconds > 0 Then
        ' Seconds become the timer's milliseconds, so 5 gives 5000. Only the interval is set here.
        .tmrAutoClose.Interval = TimeOutSeconds * 1000
      End If

      ' A non-modal box returns -1 at once and is not disposed here, because the form stays open
      ' after MsgBoxEx returns.
      If NonModal Then
        .Show()
        MsgBoxEx = -1
      Else
        If ParentHandle Is Nothing Then
          .ShowDialog()
        Else
          ' The parent object must be convertible to IWin32Window so the dialog is owned by that
          ' window.
          .ShowDialog(CType(ParentHandle, IWin32Window))
        End If
        ' The form stores the chosen result in Tag. TestMBE treats values above 256 as a ticked
        ' checkbox plus 256 added to the button number.
        MsgBoxEx = CType(.Tag, Integer)
        .Dispose()
      End If
    End With

    If Not NoDoEvents Then DoEvents()

  End Function

  Public Function MsgBoxJN(ByVal strQuestion As String, _
                           Optional ByVal ICO As eIcons = eIcons.vbQuestion, _
                           Optional ByVal strInfos As String = "") As Boolean
    Dim i As Integer

    On Error Resume Next

    ' Button labels are German when CurrLang is 0 and English otherwise. "No" is button 2 and
    ' serves as both default and Escape button, so only clicking the first button returns True.
    i = MsgBoxEx(strQuestion, New Object() {IIf(CurrLang = 0, "Ja", "Yes"), IIf(CurrLang = 0, "Nein", "No")}, ICO, 2, 2, , txtTitel, strInfos, XPos:=-1, YPos:=-1, ParentHandle:=Nothing)
    MsgBoxJN = i = 1
  End Function

  Public Sub MsgBoxError(ByVal strMsg As String, _
                         Optional ByVal strTitle As String = "", _
                         Optional ByVal strInfos As String = "", _
                         Optional ByVal NonModal As Boolean = False)

    On Error Resume Next

    ' An empty title falls back to txtTitel.
    If strTitle = "" Then strTitle = txtTitel
    ' Shows a single OK button with no default or Escape button, and can run non-modally.
    MsgBoxEx(strMsg, Nothing, eIcons.vbExclamation, 0, 0, , strTitle, strInfos, XPos:=-1, YPos:=-1, NonModal:=NonModal)
    DoEvents()
  End Sub

  Public Sub MsgBoxCritical(ByVal strMsg As String, _
                            Optional ByVal strTitle As String = "", _
                            Optional ByVal strInfos As String = "")

    On Error Resume Next

    If strTitle = "" Then strTitle = txtTitel
    ' Same as MsgBoxError but with the stop icon and always modal.
    MsgBoxEx(strMsg, Nothing, eIcons.vbStop, 0, 0, , strTitle, strInfos, XPos:=-1, YPos:=-1)
    DoEvents()
  End Sub

  Public Sub MsgBoxInfo(ByVal strMsg As String, _
                        Optional ByVal strTitle As String = "", Optional TimeOutSeconds As Integer = 0, _
                        Optional ByVal ParentHandle As Object = Nothing, _
                        Optional ByVal strInfos As String = "", _
                        Optional ByVal AlertMode As Boolean = False)

    On Error Resume Next

    If strTitle = "" Then strTitle = txtTitel
    ' Both branches make the same call apart from ParentHandle. Button 1 (OK) is the default, and
    ' the optional timeout is passed on.
    If ParentHandle IsNot Nothing Then
      MsgBoxEx(strMsg, Nothing, eIcons.vbInfo, 1, 0, , strTitle, strInfos, XPos:=-1, YPos:=-1, TimeOutSeconds:=TimeOutSeconds, ParentHandle:=ParentHandle, AlertMode:=AlertMode)
    Else
      MsgBoxEx(strMsg, Nothing, eIcons.vbInfo, 1, 0, , strTitle, strInfos, XPos:=-1, YPos:=-1, TimeOutSeconds:=TimeOutSeconds, ParentHandle:=Nothing, AlertMode:=AlertMode)
    End If
    DoEvents()
  End Sub

  Public Sub TestIPE()
    Dim sTmp As String

    On Error Resume Next

    ' Calls InpBoxEx with a German prompt and default text, then reports the result through
    ' MsgBoxEx.
    sTmp = InpBoxEx("Bitte geben Sie irgendwas ein - dies ist nur ein Test, " & _
                    "der im Final Release wieder rausfliegt!", txtTitel, "Testeingabe", _
                    , "Fein!")
    If sTmp = "" Then
      MsgBoxEx("Sie haben nichts eingegeben oder auf 'Abbrechen' geklickt...")
    Else
      MsgBoxEx("Sie haben '" & sTmp & "' eingegeben und auf OK geklickt...")
    End If

  End Sub

  Public Sub TestMBE()
    Dim x As Integer
    Dim zz As Integer
    Dim arrBtns() As Object

    On Error Resume Next

    arrBtns = {"Schaltfläche 1", "Schaltfläche 2", "Schaltfläche 3", "Abbrechen"}
    ' Button 1 is the default and the fourth button, "Abbrechen", is the Escape button. The second
    ' box shows the checkbox and decodes its result by subtracting 256.
    x = MsgBoxEx("Dies ist nur ein Test, der im Final Release wieder rausfliegt!", arrBtns, eIcons.vbExclamation, 1, 4, , txtTitel)
    x = MsgBoxEx("Es wurde auf Button " & x & " geklickt...", New Object() {"OK", "Abbrechen"}, eIcons.vbInfo, 1, 2, True, txtTitel)
    If x > 256 Then
      MsgBox("Checkbox aktiviert, btn= " & x - 256)
    End If
    For zz = eIcons.vbInfo To eIcons.vbStop
      x = MsgBoxEx("Test für die Icons...", arrBtns, CType(zz, eIcons), 1, 4, , txtTitel)
    Next

  End Sub

End Module
