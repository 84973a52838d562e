' Applies the Krypton toolkit look to the application's forms and translates their visible texts
' at runtime. InitKryptonStuff picks a global palette from a stored setting, falling back to one
' derived from GetApplicationVersion and the Office theme registry value. SetFormOptics applies
' panel gradients and pane palettes, either to a given list of panes or by walking every control
' through ScanControls, which also attaches the selection handlers below. SwitchToLanguage and the
' Translate routines pull strings from the form type's ComponentResourceManager. The helpers at
' the end handle text box and combo box selection colors and fill combo boxes with fonts and
' printers.
Option Strict Off
Option Explicit On

Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Drawing.Text
Imports System.Globalization
Imports System.Drawing.Printing

Module modKrypton
    ''' <summary>
    ''' Shared by SwitchToLanguage and TranslateCMS, which set them, and by ChangeLanguage and
    ''' TranslateCMSDropDowns, which only read them, so one of the setters must run first for the
    ''' current form and culture.
    ''' </summary>
    Private crm As ComponentResourceManager
    Dim ci As CultureInfo

    ''' <summary>
    ''' A single manager for the whole application; its GlobalPaletteMode is the fallback palette
    ''' that SetFormOptics uses when no form is given.
    ''' </summary>
    Public gobjKryptonManager As New KryptonManager
    ''' <summary>
    ''' Used as a marker as well as a color: the text box and combo box helpers compare the active
    ''' back color with it to tell whether the text is already selected.
    ''' </summary>
    Public SelectTextColor As Color = Color.Moccasin

    'Alle Instanzen der Klasse KryptonPanel (?), die sich in einer KryptonTaskGroup befinden, "uebernehmen"
    ' die Einstellungen fuer PaletteMode und StateNormal.ColorStyle nicht von "oben". Also ihre Eigenschaften
    ' selber auswerten!
    Sub InitKryptonStuff()
        ' Errors are ignored, so a missing registry key or a failed lookup leaves the defaults
        ' below in place instead of stopping start-up.
        On Error Resume Next

        Dim iDefPalette As PaletteModeManager
        Dim strDefPalette As String
        Dim iTheme As Integer

        'Standard-Tastensatz setzen
        strDefPalette = GetSetting(txtApp, txtSect, "PaletteMode", "-1")
        ' "-1" means no PaletteMode is stored yet; the value derived here is only logged, not
        ' written back, so it is derived again on each start until something else saves the
        ' setting.
        If strDefPalette = "-1" Then
            WriteLOG("IKS/SetDefaults...")

            Select Case GetApplicationVersion()
                Case 9, 10, 15 : strDefPalette = "0"
                Case 11 : strDefPalette = "1"
                ' Choose is 1-based, so Theme 1, 2 and 3 give "2", "3" and "4", which the next
                ' Select turns into Office2007Blue, Silver and Black; for example version 12 with
                ' Theme 2 gives Office2007Silver.
                Case 12 : iTheme = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Office\12.0\Common", "Theme", "1") : strDefPalette = Choose(iTheme, "2", "3", "4")
                Case 14 : iTheme = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Office\14.0\Common", "Theme", "1") : strDefPalette = Choose(iTheme, "5", "6", "7")
                Case Else : strDefPalette = "2"
            End Select
            WriteLOG("IKS/AppVers: " & GetApplicationVersion.ToString & ", DefPalette: " & strDefPalette)
        End If

        ' Stored values outside 0 to 10 match no case and leave iDefPalette at its zero default.
        Select Case Val(strDefPalette)
            Case 0 : iDefPalette = PaletteModeManager.ProfessionalSystem
            Case 1 : iDefPalette = PaletteModeManager.ProfessionalOffice2003
            Case 2 : iDefPalette = PaletteModeManager.Office2007Blue
            Case 3 : iDefPalette = PaletteModeManager.Office2007Silver
            Case 4 : iDefPalette = PaletteModeManager.Office2007Black
            Case 5 : iDefPalette = PaletteModeManager.Office2010Blue
            Case 6 : iDefPalette = PaletteModeManager.Office2010Silver
            Case 7 : iDefPalette = PaletteModeManager.Office2010Black
            Case 8 : iDefPalette = PaletteModeManager.SparkleBlue
            Case 9 : iDefPalette = PaletteModeManager.SparkleOrange
            Case 10 : iDefPalette = PaletteModeManager.SparklePurple
        End Select

        WriteLOG("IKS/pmMgr: " & strDefPalette & ", " & iDefPalette.ToString)


        With gobjKryptonManager
            .GlobalPaletteMode = iDefPalette                        'legt PaletteMode fuer Toolkit-Ctls global fest
            .GlobalAllowFormChrome = True
            .GlobalStrings.Today = GlobalResources.grStr("Today", "", "", "")
        End With

    End Sub

    'Tooltip und Kontextmenü eines MouseOver-Controls neu besetzen!
    Sub TranslateCMS(ByVal frm, ByVal cms)
        ' Translates every item of a context menu, or of a KryptonContextMenuItems collection on
        ' the recursive call, and resets crm and ci for the form and GlobalResources.LangCode so
        ' TranslateCMSDropDowns can reuse them.
        On Error Resume Next

        crm = New ComponentResourceManager(frm.GetType)
        ci = New CultureInfo(GlobalResources.LangCode)

        For Each tsi In cms.Items
            Dim strName As String

            'das Kontextmenü muss konvertiert werden
            If TypeOf tsi Is ToolStripItem Then
                strName = tsi.Name
            Else
                ' Items that are not ToolStripItems are looked up by their Tag instead of their
                ' Name.
                strName = tsi.Tag   'wird ein Zugriff probiert
            End If

            ' Items with no key are skipped, but their submenus below are still visited.
            If strName <> "" Then crm.ApplyResources(tsi, strName, ci) 'übersetzen, falls Property noch nicht existiert gibts einen Fehler (?)

            'nachsehen ob in jedem Menüteil nicht noch ein DropDownMenu enthalten ist
            If TypeOf tsi Is KryptonContextMenuItems Then
                ' Nested Krypton item collections are walked with this same routine, while classic
                ' menu items go to TranslateCMSDropDowns.
                TranslateCMS(frm, tsi)
            ElseIf TypeOf tsi Is ToolStripMenuItem Then
                TranslateCMSDropDowns(frm, tsi)
            End If


        Next tsi
    End Sub
    Public Sub TranslateCMSDropDowns(ByVal frm, ByVal ctl)
        ' Relies on crm and ci that TranslateCMS has already set; the item itself is translated
        ' first and then each of its drop-down items in turn, recursively.
        On Error Resume Next

        crm.ApplyResources(ctl, ctl.Name, ci) 'übersetzen, falls Property noch nicht existiert gibts einen Fehler (?)

        ' For Nothing or anything other than a ToolStripMenuItem the drop-down loop is jumped
        ' over, so only the item itself is translated.
        If (IsNothing(ctl) = True) Or (TypeOf ctl Is ToolStripMenuItem = False) Then GoTo skipDropDowns

        For Each cik In ctl.DropDownItems
            Dim strName As String

            'das Kontextmenü muss konvertiert werden
            strName = cik.Name
            If strName <> "" Then crm.ApplyResources(cik, strName, ci) 'übersetzen, falls Property noch nicht existiert gibts einen Fehler (?)

            'nachsehen ob in jedem Menüteil nicht noch ein DropDownMenu enthalten ist
            If TypeOf ctl Is ToolStripMenuItem Then
                TranslateCMSDropDowns(frm, cik)
            End If
        Next cik
skipDropDowns:
    End Sub

    'Krypton-ListOrComboboxItems übersetzen
    Sub TranslateListOrCombo(ByVal frm, ByVal lst)

        ' These local crm and ci hide the module fields, so this routine neither needs nor changes
        ' the state used by the other translation routines.
        Dim crm As ComponentResourceManager
        Dim ci As CultureInfo
        Dim i As Integer
        Dim s As String
        Dim lit As String

        crm = New ComponentResourceManager(frm.GetType)
        ci = New CultureInfo(GlobalResources.LangCode)

        On Error Resume Next
        crm.ApplyResources(lst, lst.name, ci) 'übersetzen, falls Property noch nicht existiert gibts einen Fehler (?)

        For i = 0 To lst.Items.Count - 1
            ' Resource keys follow the designer's naming: with lst named lstX, item 0 reads
            ' "lstX.Items", item 1 "lstX.Items1", item 2 "lstX.Items2".
            If i = 0 Then s = lst.Name & ".Items" Else s = lst.Name & ".Items" & CStr(i)
            lit = crm.GetString(s, ci)
            ' A missing or empty resource keeps the current item text.
            If lit <> "" Then lst.Items(i) = lit
        Next i


    End Sub

    'Sprache im gesamten Dialog umschalten 
    Sub SwitchToLanguage(ByVal frm As Object, ByVal lng As String, Optional tt As ToolTip = Nothing)
        ' Sets the module crm and ci for frm and lng before ChangeLanguage reads them, so this
        ' must be the entry point for a whole-form switch.
        Dim ctl As Object
        Dim blnDfltCursor As Boolean = False


        On Error Resume Next

        crm = New ComponentResourceManager(frm.GetType)
        ci = New CultureInfo(lng)

        ' Only objects whose type name starts with "frm" or "dlg" get the wait cursor and a new
        ' title; the cursor is reset at the end only if this routine set it.
        If TypeName(frm).StartsWith("frm") Or TypeName(frm).StartsWith("dlg") Then
            If System.Windows.Forms.Cursor.Current <> Cursors.WaitCursor Then
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                blnDfltCursor = True
            End If
            ' "$this.Text" is the designer key for the form's own caption.
            Dim strT As String = crm.GetString("$this.Text", ci)
            If strT <> "" Then frm.Text = strT
        End If

        ' Only the direct children are visited here; ChangeLanguage recurses into nested controls
        ' itself.
        For Each ctl In frm.Controls
            ChangeLanguage(ctl, tt)
        Next ctl

        If blnDfltCursor Then System.Windows.Forms.Cursor.Current = Cursors.Default

        'für den fall dass Titel synchronisiert ist
        Call GetTitleText()
    End Sub

    'Proc ändert die Sprache eines Controls
    Private Sub ChangeLanguage(ByVal root As Object, ByVal tt As ToolTip)
        ' Translates one control, picking the resource key per control type, then recurses into
        ' its children. Krypton controls keep their text under ".Values.Text" or
        ' ".ValuesPrimary/Secondary.Heading", so a plain ".Text" lookup would miss them.
        Dim strName As String
        Dim s As String

        Dim c As Object
        Dim i As Integer
        Dim lvg As ListViewGroup

        strName = ""
        s = ""

        Try
            If TypeOf root Is ButtonSpecHeaderGroup Or TypeOf root Is ButtonSpecAny Then
                strName = root.UniqueName
            Else
                strName = root.Name
            End If
            ' An empty name is replaced by "???" so ApplyResources still gets a non-empty key.
            If strName = "" Then strName = "???"
            crm.ApplyResources(root, strName, ci)

            '-----------------------------------------------------------
            'nicht alle Krypton ctls besitzen .Text - daher strName + ".Text"

            If TypeName(root).StartsWith("Krypton") Then
                If TypeOf root Is KryptonDropButton Then
                    ' For example a drop button named btnX is looked up as "btnX.Values.Text", and
                    ' each item of its ContextMenuStrip as "<item name>.Text".
                    s = crm.GetString(strName & ".Values.Text", ci)

                    If s <> "" Then
                        root.Text = s
                    End If

                    'ContextMenuStrip übersetzen
                    'http://stackoverflow.com/questions/2293229/getting-the-controls-of-a-contextmenustrip
                    If root.ContextMenuStrip IsNot Nothing Then
                        For Each c In root.ContextMenuStrip.Items
                            s = crm.GetString(c.Name & ".Text", ci)
                            If s <> "" Then
                                c.Text = s
                            End If
                        Next c
                    End If
                ElseIf TypeOf root Is KryptonHeaderGroup Then
                    s = crm.GetString(strName & ".ValuesPrimary.Heading", ci)
                    If s <> "" Then
                        root.ValuesPrimary.Heading = s
                    End If
                    s = crm.GetString(strName & ".ValuesSecondary.Heading", ci)
                    If s <> "" Then
                        root.ValuesSecondary.Heading = s
                    End If

                    ' Button specs are not in the Controls collection, so they are visited
                    ' separately and translated by their UniqueName.
                    For Each c In root.ButtonSpecs
                        ChangeLanguage(c, tt)
                    Next c

                ElseIf TypeOf root Is KryptonNavigator Then
                    s = crm.GetString(strName & ".ValuesPrimary.Heading", ci)
                    If s <> "" Then
                        root.ValuesPrimary.Heading = s
                    End If
                    s = crm.GetString(strName & ".ValuesSecondary.Heading", ci)
                    If s <> "" Then
                        root.ValuesSecondary.Heading = s
                    End If
                    For Each c In root.Button.ButtonSpecs
                        ChangeLanguage(c, tt)
                    Next c
                ElseIf TypeOf root Is KryptonTextBox Or TypeOf root Is KryptonComboBox Then
                    ' Text and combo boxes are only searched for button specs here; their own text
                    ' comes from ApplyResources above.
                    For Each c In root.ButtonSpecs
                        ChangeLanguage(c, tt)
                    Next c
                Else
                    s = crm.GetString(strName & ".Values.Text", ci)

                    If s <> "" Then
                        root.Text = s
                    End If
                End If
                '-----------------------------------------------------------
                'restliche Controls
            Else
                If TypeOf root Is ListView Then
                    For Each c In root.Columns
                        ' Columns are looked up by their Tag, not by a name.
                        s = crm.GetString(c.Tag & ".Text", ci)
                        If s <> "" Then c.Text = s
                    Next c

                    For i = 0 To root.Groups.Count - 1
                        ' Groups use the same index-suffixed keys as list items: "lvX.Groups",
                        ' "lvX.Groups1", and so on; only the Header is copied from the stored
                        ' group.
                        If i = 0 Then s = root.Name & ".Groups" Else s = root.Name & ".Groups" & CStr(i)
                        lvg = crm.GetObject(s, ci)
                        If lvg IsNot Nothing Then
                            root.Groups(i).Header = lvg.Header
                        End If
                    Next i

                Else

                    s = crm.GetString(strName & ".Text", ci)
                    If s <> "" Then
                        root.Text = s
                    End If

                End If
            End If


            'übersetzte ToolTips ausgeben
            '-----------------------------------------------------------
            If tt IsNot Nothing Then
                ' Tooltips are translated only when the caller passed a ToolTip; ".ToolTipBody"
                ' feeds Krypton's own tooltip property, ".ToolTip" the WinForms ToolTip.
                s = crm.GetString(strName & ".ToolTipBody", ci)
                If s <> "" Then
                    root.ToolTipBody = s
                End If

                s = crm.GetString(strName & ".ToolTip", ci)
                If s <> "" Then
                    tt.SetToolTip(root, s)
                End If

            End If

            'Alle Controls der Krypton-Buttonleisten abklappern
            '-----------------------------------------------------------
            If (Not (TypeOf root Is ButtonSpecHeaderGroup)) And _
               (Not (TypeOf root Is ButtonSpecAny)) Then
                ' Button specs have no Controls collection, so recursion is limited to real
                ' controls.
                For Each c In root.Controls
                    ChangeLanguage(c, tt)
                Next c
            End If

        Catch ex As Exception
            ' An exception shows a message box and skips the rest of this control, including its
            ' children, while the caller goes on with the next sibling.
            MsgBox(ex.Message)
        End Try
    End Sub

    'Sub ändert alle Controle in Paletten ab, so dass der PaletteMode Wert übernehmen.
    '(durchläuft alle Controls am Formular und setzt bei Containern .PaletteMode = pmPanes)
    Private Sub ScanControls(aControl As Control, pmPanes As PaletteModeManager)
        ' Walks the control tree depth-first. Group boxes and header groups get pmPanes, text
        ' boxes get the selection handlers and combo boxes get the select color; errors on any
        ' control are skipped.
        On Error Resume Next

        Dim oControl As Control = Nothing

        'wichtig: Containers dürfen nicht auf ParentMode eingestellt werden, weil
        '         die Panels sonst ihre Eigenaltungen verlieren (Hintergrundfarbe etc.)
        'Also: alle Controls im Form behandeln
        If TypeOf aControl Is KryptonGroupBox Or TypeOf aControl Is KryptonHeaderGroup Then
            Dim ctlx As Object
            'Vorsicht: Controls in Containern (aControl.Controls.Count > 0)
            ctlx = aControl
            ' Assigned late-bound through an Object so one line serves both container types.
            ctlx.PaletteMode = pmPanes
        Else

            'damit Sichtewwws und Textboxen beim hingreifen selektiert werden! 270714
            If TypeOf aControl Is KryptonTextBox Then
                Dim kb As KryptonTextBox = aControl
                ' The handlers hang on the inner TextBox, which is why they later reach the
                ' KryptonTextBox through sender.Parent; AddHandler does not check for existing
                ' subscriptions, so scanning the same form twice attaches them twice.
                AddHandler kb.TextBox.MouseUp, AddressOf TextboxMouseHandler
                AddHandler kb.TextBox.GotFocus, AddressOf TextboxEnterHandler
                AddHandler kb.TextBox.LostFocus, AddressOf TextboxLeaveHandler
            ElseIf TypeOf aControl Is KryptonComboBox Then
                Dim kb As KryptonComboBox = aControl
                ' The combo box shows SelectTextColor as its active background, and with
                ' AlwaysActive off that state is drawn only while it is active.
                kb.AlwaysActive = False
                kb.StateActive.ComboBox.Back.Color1 = SelectTextColor
            End If

        End If
        ' Containers are recursed into as well, so controls nested inside group boxes are reached.
        For Each oControl In aControl.Controls
            ScanControls(oControl, pmPanes)
        Next
    End Sub

    Public Sub SetFormOptics(ByRef aForm As KryptonForm, ByRef aPanel As KryptonPanel, ByRef theTaskPanes() As Object)
        ' Errors are ignored throughout; aPanel, aForm and theTaskPanes may each be Nothing, and
        ' that part is then skipped.
        Dim ctlx As Object
        Dim oControl As Control
        Dim pmPanes As PaletteModeManager
        Dim s As String

        On Error Resume Next
        If aPanel IsNot Nothing Then
            aPanel.StateNormal.Color2 = Color.White

            '19.02.2015 Layout Button
            s = GetSetting(txtApp, txtSect, "Gradient", "-1")
            ' "-1" means no Gradient setting is stored, and the value 4 is used instead.
            If s = "-1" Then s = "4"

            With aPanel
                Select Case Val(s)
                    ' Each stored value 0 to 5 selects one fixed ColorStyle; any other value
                    ' leaves the panel's style unchanged.
                    Case 0 : .StateNormal.ColorStyle = CType(0, PaletteColorStyle)
                    Case 1 : .StateNormal.ColorStyle = CType(13, PaletteColorStyle)
                    Case 2 : .StateNormal.ColorStyle = CType(15, PaletteColorStyle)
                    Case 3 : .StateNormal.ColorStyle = CType(17, PaletteColorStyle)
                    Case 4 : .StateNormal.ColorStyle = CType(26, PaletteColorStyle)
                    Case 5 : .StateNormal.ColorStyle = CType(20, PaletteColorStyle)
                End Select

                s = GetSetting(txtApp, txtSect, "GradientAngle", "-135")
                ' The angle defaults to -135 when no setting is stored.
                .StateNormal.ColorAngle = Val(s)
            End With

        End If

        s = GetSetting(txtApp, txtSect, "TaskpanesPalette", "0")
        Select Case Val(s)
            ' Setting 0 follows the form's own palette, or the global one when aForm is Nothing,
            ' because TypeOf on Nothing is False.
            Case 0 : If TypeOf aForm Is KryptonForm Then pmPanes = aForm.PaletteMode Else pmPanes = gobjKryptonManager.GlobalPaletteMode
            Case 1 : pmPanes = PaletteModeManager.ProfessionalOffice2003
            Case 2 : pmPanes = PaletteModeManager.Office2007Blue
            Case 3 : pmPanes = PaletteModeManager.Office2007Silver
            Case 4 : pmPanes = PaletteModeManager.Office2007Black
            Case 5 : pmPanes = PaletteModeManager.Office2010Blue
            Case 6 : pmPanes = PaletteModeManager.Office2010Silver
            Case 7 : pmPanes = PaletteModeManager.Office2010Black
            Case 8 : pmPanes = PaletteModeManager.SparkleBlue
            Case 9 : pmPanes = PaletteModeManager.SparkleOrange
            Case 10 : pmPanes = PaletteModeManager.SparklePurple
            Case 11 : pmPanes = PaletteModeManager.Custom
        End Select
        WriteLOG("SFO/pmPanes: " & pmPanes.ToString)

        ' With an explicit pane list only those objects are recolored and repainted; without one
        ' the whole form is walked, which also attaches the text box handlers.
        If theTaskPanes IsNot Nothing Then
            'sicherstellen, dass oControlBraek die Panels enthält!
            For Each ctlx In theTaskPanes
                'nicht "irgend was ausrechnen", sondern die gesetzte Einstellung übernehmen
                ctlx.PaletteMode = pmPanes
                ctlx.Refresh()
            Next ctlx
        Else
            If aForm IsNot Nothing Then
                For Each oControl In aForm.Controls
                    ScanControls(oControl, pmPanes)
                Next
            End If
        End If


    End Sub

    Private Sub pnlMain_Click(sender As Object, e As System.EventArgs)
        Dim ffForm As System.Windows.Forms.Form
        ' The size (-1, -1) marks "no modifier key"; Ctrl+Shift gives 0.8, Ctrl alone 1.25 and
        ' Shift alone 1.5, and Ctrl+Shift is tested first so it is not taken as Ctrl alone.
        Dim sizFactor As New SizeF(-1, -1)
        On Error Resume Next

        If My.Computer.Keyboard.CtrlKeyDown And My.Computer.Keyboard.ShiftKeyDown Then
            sizFactor = New SizeF(0.8, 0.8)
        ElseIf My.Computer.Keyboard.CtrlKeyDown Then
            sizFactor = New SizeF(1.25, 1.25)
        ElseIf My.Computer.Keyboard.ShiftKeyDown Then
            sizFactor = New SizeF(1.5, 1.5)
        End If
        If sizFactor.Width <> -1 Then
            ' sender's Parent is taken to be the form; if it is not, the cast fails and the error
            ' is skipped.
            ffForm = sender.Parent
            ffForm.Scale(sizFactor)
            ' After scaling, the form is moved to 10,10 from the top left.
            ffForm.Top = 10
            ffForm.Left = 10
        End If


    End Sub

    ''' <summary>
    ''' One flag for the whole module: after a mouse-up has selected all text, further clicks leave
    ''' the selection alone until TextboxLeaveHandler clears it, no matter which text box is
    ''' involved.
    ''' </summary>
    Private JobDone As Boolean = False
    Public Sub TextboxMouseHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error Resume Next
        ' The test is a substring check on sender's ToString output, which for a control includes
        ' its type name and, for text controls, its current text.
        Dim s As String = sender.ToString

        If s.Contains("KryptonTextBox") Then
            If JobDone Then Exit Sub
            Dim ktb As KryptonTextBox = sender.Parent
            ' The outer KryptonTextBox gets the select color and all its text selected once per
            ' focus.
            ktb.StateActive.Back.Color1 = SelectTextColor
            ktb.SelectAll()
            JobDone = True
        End If
        DoEvents()
    End Sub

    Public Sub TextboxEnterHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim s As String = sender.ToString
        If s.Contains("KryptonTextBox") Then
            Dim ktb As KryptonTextBox = sender.Parent

            'hier ist ein mouse move drin, der alles löscht
            If ktb.StateActive.Back.Color1 <> SelectTextColor Then
                ktb.StateActive.Back.Color1 = SelectTextColor
                ktb.SelectAll()
            End If
        End If
        DoEvents()
    End Sub

    Public Sub TextboxLeaveHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim s As String = sender.ToString
        If s.Contains("KryptonTextBox") Then
            Dim ktb As KryptonTextBox = sender.Parent
            ' Restoring the normal color clears the marker that TextboxEnterHandler checks, and
            ' resetting JobDone lets the next click select all again.
            ktb.StateActive.Back.Color1 = ktb.StateNormal.Back.Color1

            JobDone = False
        End If
        DoEvents()
    End Sub

    'eine Sub, die die KryptonTextbox wie textbox verhalten lässt
    'ruft man in Got_focus auf.
    Public Sub SelectTextTB(ByRef o As KryptonTextBox, strTag As String)
        ' Same marker logic as TextboxEnterHandler, for callers wiring it by hand; errors are
        ' ignored but reported once at the end.
        On Error Resume Next

        With o
            If .StateActive.Back.Color1 <> SelectTextColor Then
                .StateActive.Back.Color1 = SelectTextColor
                .SelectionStart = 0
                ' Selecting from 0 to Len(.Text) selects the whole text, and an empty text gives
                ' length 0.
                .SelectionLength = Len(.Text)
            End If
        End With
        If Err.Number <> 0 Then MsgBox("SelectTextTB: " & Err.Description)
    End Sub

    'damit unselektierte KBs wie normale TBs aussehen!
    Public Sub UnselectTextTB(ByRef o)
        On Error Resume Next
        With o
            ' Late-bound, so any object with StateActive and StateNormal back colors works.
            .StateActive.Back.Color1 = o.StateNormal.Back.Color1
        End With
    End Sub

    Public Sub ComboboxMouseHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' sender's Parent.Parent is passed as the combo box; the three handlers differ only in the
        ' Tag they pass.
        On Error Resume Next

        SelectTextCB(sender.Parent.Parent, "!")
    End Sub
    Public Sub ComboboxEnterHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next

        SelectTextCB(sender.Parent.Parent, "?")
    End Sub
    Public Sub ComboboxLeaveHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next

        UnselectTextCB(sender.Parent.Parent)
    End Sub

    'eine Sub, die die KryptonCombobox wie textbox verhalten lässt
    'ruft man in Got_focus auf.
    Public Sub SelectTextCB(ByRef o As Object, strTag As String)
        ' The Tag drives the selection: "" or "?" allows selecting, and the Tag is then set to
        ' strTag. Trace: enter sets "?", a following mouse-up still selects and sets "!", later
        ' clicks do nothing, and UnselectTextCB resets it to "".
        On Error Resume Next

        With o
            If (.Tag = "") Or (.Tag = "?") Then
                .StateActive.ComboBox.Back.Color1 = SelectTextColor
                .BackColor = SelectTextColor
                .SelectAll()
                .Tag = strTag
            End If
        End With
    End Sub
    Public Sub UnselectTextCB(ByRef o)
        ' Clearing the Tag lets the next enter or click select the text again.
        On Error Resume Next

        With o
            .StateActive.ComboBox.Back.Color1 = o.StateNormal.ComboBox.Back.Color1
            .Tag = ""
        End With
    End Sub

    'kopiert die itesm aus einer Combobox in die andere
    Public Sub CloneComboBox(ByRef FromCB, ByRef ToCB)
        On Error Resume Next
        ' The array is sized to the source count, so an empty source gives an empty array and
        ' nothing is added; the target is appended to, not cleared.
        Dim o(FromCB.Items.Count - 1) As Object

        FromCB.Items.CopyTo(o, 0)
        ToCB.Items.AddRange(o)
    End Sub

    'Fügt einen Eintrag nur zu, wenn der nicht schon existiert
    Public Sub AddToCombo(ByRef kcb As KryptonComboBox, strEntry As String)
        ' A linear scan compares each item's ToString with strEntry exactly, so the first match
        ' stops the search and no duplicate is added.
        Dim blnFound As Boolean = False
        Dim i As Integer
        Dim kli As KryptonListItem
        On Error Resume Next
        With kcb
            For i = 0 To .Items.Count - 1
                If .Items(i).ToString = strEntry Then
                    blnFound = True
                    Exit For
                End If
            Next i
            If Not blnFound Then
                kli = New KryptonListItem(strEntry)
                .Items.Add(kli)
            End If
        End With
    End Sub

    'Füllt Combo mit allen Windows-Fonts oder nur Normalen, Symbolschriften oder beides
    Public Sub FontsToCombo(ByRef cl As Object, blnNormFonts As Boolean, blnSymFonts As Boolean)
        Dim lf As New LOGFONT
        Dim fc As InstalledFontCollection
        Dim objFontFamily As FontFamily
        Dim obj As Font

        ' The font's charset is read by creating an 8-point regular font and copying its LOGFONT;
        ' families without a regular style are never listed.
        fc = New InstalledFontCollection

        On Error Resume Next
        With cl
            .Items.Clear()
            For Each objFontFamily In fc.Families
                If objFontFamily.IsStyleAvailable(System.Drawing.FontStyle.Regular) Then
                    obj = New Font(objFontFamily.Name, 8, FontStyle.Regular)
                    obj.ToLogFont(lf)
                    obj.Dispose()
                    ' The empty branches skip fonts. With both flags False nothing is added.
                    If blnSymFonts = False And lf.lfCharSet = LOGFONT.FontCharSet.SYMBOL_CHARSET Then
                    ElseIf blnNormFonts = False And lf.lfCharSet <> LOGFONT.FontCharSet.SYMBOL_CHARSET Then
                    Else
                        .Items.Add(objFontFamily.Name)
                    End If
                End If
            Next objFontFamily
        End With
        fc.Dispose()
    End Sub

    'Füllt Combo mit allen installierten Druckern
    Public Sub PrintersToCombo(ByVal cb As KryptonComboBox)
        Dim strPrinter As String

        On Error Resume Next
        cb.Items.Clear()
        For Each strPrinter In Printing.PrinterSettings.InstalledPrinters
            cb.Items.Add(strPrinter)
        Next
        ' With no printers installed, setting index 0 fails and the error is skipped, leaving the
        ' list empty with no selection.
        cb.SelectedIndex = 0

    End Sub


End Module
