' Provides shared WinForms helpers. They localize control trees from component resources, restyle
' forms, scale images for high DPI screens and fill list controls. Each translation routine walks
' a control tree recursively and uses late binding, so any object that has the expected members
' can be passed in. SetFormOptics writes the module font before ScanControls reads it.
' ScanControls attaches the textbox handlers, which share SelectTextColor and JobDone so that
' highlighting happens once per focus. The combobox helpers use the control's Tag for the same
' purpose.
Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading

Public Module modWinForms
    ''' <summary>
    ''' Replaced with a new resource manager for the form's type on every SwitchToLanguage call; the
    ''' Switch and Translate subs below take their own crm parameter, which shadows this field.
    ''' </summary>
    Private crm As ComponentResourceManager
    ''' <summary>
    ''' Built from the language string given to SwitchToLanguage and used there to look up the
    ''' form's title.
    ''' </summary>
    Private ci As CultureInfo
    ''' <summary>
    ''' The handlers compare BackColor against this value to tell whether a textbox is already
    ''' highlighted, so changing it also changes that test.
    ''' </summary>
    Public SelectTextColor As Color = Color.Moccasin
    ''' <summary>
    ''' Nothing means ScanControls leaves fonts untouched; SetFormOptics reassigns it on every call.
    ''' </summary>
    Private UseFont As System.Drawing.Font = Nothing
    ''' <summary>
    ''' Set by the first mouse-up after a textbox gains focus and cleared on LostFocus, so later
    ''' clicks in the same visit no longer select all the text.
    ''' </summary>
    Private JobDone As Boolean = False

    Public Sub SwitchRibbonLanguage(ByVal ctl As Object, ByRef crm As ComponentResourceManager)
        On Error Resume Next

        ' Resources are keyed by the object's Id; with On Error Resume Next, an object lacking Id
        ' fails silently here and its children are still walked.
        crm.ApplyResources(ctl, ctl.Id)
        If ctl.GetType.GetProperty("Controls") IsNot Nothing Then
            Dim o As Object
            For Each o In ctl.Controls
                SwitchRibbonLanguage(o, crm)
            Next
        End If
    End Sub

    Public Sub SwitchRibbonContextMenu(ByVal ctl As Object, ByRef crm As ComponentResourceManager)
        On Error Resume Next

        ' Unlike SwitchRibbonLanguage, this checks for an Id property first, so containers without
        ' one are only recursed into.
        If ctl.GetType.GetProperty("Id") IsNot Nothing Then crm.ApplyResources(ctl, ctl.Id)
        If ctl.GetType.GetProperty("Controls") IsNot Nothing Then
            Dim o As Object
            For Each o In ctl.Controls
                SwitchRibbonContextMenu(o, crm)
            Next
        End If
    End Sub

    Public Sub SwitchRibbonMenu(ByVal ctl As Object, ByRef crm As ComponentResourceManager)
        On Error Resume Next

        crm.ApplyResources(ctl, ctl.id)
        ' The tip text is a separate resource, for example id "btnSave" gives key
        ' "btnSave.SuperTip"; only a non-empty result overwrites the current tip.
        Dim strTmp As String = crm.GetString(ctl.id & ".SuperTip")
        If strTmp <> "" Then ctl.SuperTip = strTmp
        If ctl.GetType.GetProperty("Controls") IsNot Nothing Then
            Dim o As Object
            For Each o In ctl.Controls
                SwitchRibbonMenu(o, crm)
            Next
        End If
    End Sub

    ' globales Sprach-Switch für Formular-Eigenschaften
    Public Sub SwitchControlsLanguage(ByVal ctl As Object, ByRef crm As ComponentResourceManager, ByRef tt As ToolTip)
        ' Applies resources keyed by control Name, sets tooltips from "<Name>.ToolTip" via the
        ' shared ToolTip and "<Name>.ToolTipText" on strip items, then dispatches on type to reach
        ' children stored in Items, DropDownItems, Columns, Groups or Controls.
        Dim strTmp As String
        Dim i As Integer
        Dim CurrLang As CultureInfo = Thread.CurrentThread.CurrentUICulture
        On Error Resume Next
        crm.ApplyResources(ctl, ctl.Name)

        ' !Änderung wegen Systemweiter ToolTipps, Sprache wird vorher in Projekteigenschaften eingestellt
        strTmp = crm.GetString(ctl.Name & ".ToolTip")
        ' An empty or missing resource string leaves the existing tooltip as it is, and nothing is
        ' set when no ToolTip was passed.
        If strTmp <> "" And tt IsNot Nothing Then tt.SetToolTip(ctl, strTmp)

        strTmp = crm.GetString(ctl.Name & ".ToolTipText")
        ' Only strip items have ToolTipText; on other objects this late-bound set raises an error
        ' that On Error Resume Next skips.
        If strTmp <> "" Then ctl.ToolTipText = strTmp

        ' ToolStrip children live in Items rather than Controls, so this branch must come before
        ' the general Controls test further down.
        If TypeOf ctl Is ToolStrip Then
            Dim itm As Object
            For Each itm In ctl.Items
                SwitchControlsLanguage(itm, crm, tt)
            Next
        ElseIf TypeOf ctl Is ToolStripDropDownButton Then
            Dim itm As Object
            For Each itm In ctl.DropDownItems
                SwitchControlsLanguage(itm, crm, tt)
            Next
        ElseIf TypeOf ctl Is ListView Then
            For Each c As Object In ctl.Columns
                ' Column headers are keyed by the column's Tag, not a name, and looked up in the
                ' current UI culture; for example Tag "colDate" gives "colDate.Text".
                strTmp = crm.GetString(c.Tag & ".Text", CurrLang)
                If strTmp <> "" Then
                    c.Text = strTmp
                End If
            Next

            Dim strKey As String
            Dim lig As ListViewGroup
            ' Group keys follow the designer numbering: for a ListView named lvFiles with three
            ' groups the keys are lvFiles.Groups, lvFiles.Groups1 and lvFiles.Groups2. Only the
            ' Header is copied from the stored group.
            Dim x As Integer = ctl.Groups.Count - 1
            For i = 0 To x
                If i = 0 Then
                    strKey = ctl.Name & ".Groups"
                Else
                    strKey = ctl.Name & ".Groups" & i
                End If
                lig = CType(crm.GetObject(strKey, CurrLang), ListViewGroup)
                If lig IsNot Nothing Then
                    ctl.Groups(i).Header = lig.Header
                End If
            Next
            '*** TabelLayoutPanel ***
        ElseIf TypeOf ctl Is TableLayoutPanel Then
            ' We interate through the controls in the TLP_Setup control only to translate the strings there.
            Dim TLPSetup As TableLayoutPanel = CType(ctl, TableLayoutPanel)
            Dim itm As Object
            For Each itm In TLPSetup.Controls
                SwitchControlsLanguage(itm, crm, tt)
            Next
        ElseIf TypeOf ctl Is ComboBox Then
            ' DeclaredOnly means this proceeds only when the runtime type itself declares a public
            ' Items property; a type that merely inherits Items skips item translation.
            If ctl.GetType.GetProperty("Items", Reflection.BindingFlags.DeclaredOnly Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public) IsNot Nothing Then
                For i = 0 To ctl.Items.Count() - 1
                    ' Item keys use the same numbering as groups: i = 0 gives "<Name>.Items" and i
                    ' = 1 gives "<Name>.Items1". Items without a resource keep their text.
                    strTmp = crm.GetString(ctl.Name & ".Items" & (If(i = 0, "", i.ToString)), CurrLang)
                    If strTmp <> "" Then
                        ctl.Items(i) = strTmp
                    End If
                Next
            End If
        ElseIf ctl.GetType.GetProperty("Controls") IsNot Nothing Then
            Dim o As Object
            For Each o In ctl.Controls
                SwitchControlsLanguage(o, crm, tt)
            Next
        ElseIf ctl.GetType.GetProperty("Items") IsNot Nothing Then
            Dim o As Object
            For Each o In ctl.Items
                SwitchControlsLanguage(o, crm, tt)
            Next
        End If
    End Sub

    Public Sub TranslateToolbar(ByVal tb As Object, ByRef crm As ComponentResourceManager)
        On Error Resume Next

        ' Toolbars are keyed by their ControlTag property rather than by Name or Id.
        If tb.GetType.GetProperty("ControlTag") IsNot Nothing Then crm.ApplyResources(tb, tb.ControlTag)
        If tb.GetType.GetProperty("Controls") IsNot Nothing Then
            Dim o As Object
            For Each o In tb.Controls
                TranslateToolbar(o, crm)
            Next
        End If
    End Sub

    Public Sub TranslateCMSDropDowns(ByVal frm As Object, ByVal ctl As Object)
    End Sub

    Public Sub TranslateCMS(ByVal frm As Object, ByVal cms As Object)
    End Sub

    Public Sub TranslateListOrCombo(ByVal frm As Object, ByVal lst As Object)
    End Sub

    Private Sub ChangeLanguage(ByVal root As Object, ByVal tt As ToolTip)
    End Sub

    ' akt. Formular und UC's auf gewünschte Sprache umstellen
    Public Sub SwitchToLanguage(ByVal frm As Object, ByVal lng As String, Optional ByVal tt As ToolTip = Nothing)
        ' Every call builds a new resource manager from the form's runtime type and a culture from
        ' lng, for example "de-DE".
        Dim s As String
        Dim blnCurCursor1 As Boolean = False
        On Error Resume Next

        crm = New ComponentResourceManager(frm.GetType)
        ci = New System.Globalization.CultureInfo(lng)

        ' Only types whose name starts with "frm" or "dlg" get the wait cursor and the title
        ' lookup. blnCurCursor1 records whether the cursor was changed, so it is reset only in
        ' that case.
        If TypeName(frm).StartsWith("frm") Or TypeName(frm).StartsWith("dlg") Then
            If System.Windows.Forms.Cursor.Current <> Cursors.WaitCursor Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                blnCurCursor1 = True
            End If
            ' "$this.Text" is the designer key for the form's own caption, read here in the
            ' requested culture rather than the current UI culture.
            s = crm.GetString("$this.Text", ci)
            If s <> "" Then frm.Text = s
        End If

        For Each o As Object In frm.Controls
            ChangeLanguage(o, tt)
        Next

        If blnCurCursor1 Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If
        GetTitleText()
    End Sub

    ''' <summary>
    ''' Attaches the highlight handlers to TextBoxes unless NoTextBoxHandlers is set, replaces the
    ''' font family, then recurses into children.
    ''' </summary>
    Private Sub ScanControls(ByVal aControl As System.Windows.Forms.Control, Optional ByVal NoTextBoxHandlers As Boolean = False)
        Dim actCtl As Windows.Forms.Control = Nothing
        On Error Resume Next
        If TypeOf aControl Is TextBox Then
            If NoTextBoxHandlers = False Then
                AddHandler aControl.MouseUp, AddressOf TextboxMouseHandler
                AddHandler aControl.GotFocus, AddressOf TextboxEnterHandler
                AddHandler aControl.LostFocus, AddressOf TextboxLeaveHandler
            End If
        ElseIf TypeOf aControl Is ComboBox Then
        End If

        ' Only the family changes; size and style are kept. For example, a 9pt bold control with
        ' UseFont in family X becomes X at 9pt bold.
        If UseFont IsNot Nothing Then aControl.Font = New Font(UseFont.Name, aControl.Font.Size, aControl.Font.Style)

        For Each actCtl In aControl.Controls
            ScanControls(actCtl, NoTextBoxHandlers)
        Next
    End Sub

    ' bisher (08.12.16) in Calling-Sub aufgerufen, wenn Fonteinstellung Outlook 2003 = Windows default
    Public Sub SetFormOptics(ByRef aForm As Form, Optional ByVal SetTitle As Boolean = True, Optional ByVal ForceFont As System.Drawing.Font = Nothing, Optional ByVal NoTextBoxHandlers As Boolean = False)
        On Error Resume Next

        ' A forced font wins. Otherwise the host application check chooses the system dialog font,
        ' and in every other case Nothing turns font replacement off. This must run before the
        ' scan, which reads the module field.
        If ForceFont IsNot Nothing Then
            UseFont = ForceFont
        Else
            If GetApplicationName() = "Outlook" And GetApplicationVersion() < 14 Then
                UseFont = System.Drawing.SystemFonts.DialogFont
            Else
                UseFont = Nothing
            End If
        End If
        If aForm IsNot Nothing Then
            Dim actCtl As Windows.Forms.Control
            If DoProto Then
                WriteLOG("F.Name: " & aForm.Name, False, 0)
                WriteLOG("F.Height: " & aForm.Height.ToString, False, 0)
                WriteLOG("S.WorkingArea: " & Screen.PrimaryScreen.WorkingArea.Height.ToString, False, 0)
            End If
            ' A form as tall as or taller than the primary working area is shrunk to 50 pixels
            ' less than it; for example an area of 1040 with a form of 1100 gives 990. This
            ' WriteLOG call is not gated by DoProto.
            If aForm.Height >= Screen.PrimaryScreen.WorkingArea.Height Then
                aForm.Height = Screen.PrimaryScreen.WorkingArea.Height - 50
                WriteLOG("F.Height/Adjusted: " & aForm.Height.ToString, False, 0)
            End If

            If SetTitle = True Then
                GetTitleText()
                aForm.Text = txtTitel
            End If

            For Each actCtl In aForm.Controls
                ScanControls(actCtl, NoTextBoxHandlers)
            Next
        End If
    End Sub

    Private Sub ScanForScaleControls(ByVal aControl As System.Windows.Forms.Control, ByVal SclFct As Integer)
        Dim actCtl As Windows.Forms.Control = Nothing
        On Error Resume Next

        If TypeOf aControl Is Button Then
            With CType(aControl, Button)
                ' ScaleImage receives height before width, in the same order as in the ListView
                ' branch.
                If .Image IsNot Nothing Then .Image = ScaleImage(.Image, .Image.Height * SclFct, .Image.Width * SclFct)
            End With
        ElseIf TypeOf aControl Is PictureBox Then
            With CType(aControl, PictureBox)
                If .Image IsNot Nothing Then .Image = ScaleImage(.Image, .Image.Height * SclFct, .Image.Width * SclFct)
            End With
        ElseIf TypeOf aControl Is ListView Then
            With CType(aControl, ListView)
                Dim il As ImageList = .SmallImageList
                Dim Height As Integer = il.ImageSize.Height * SclFct
                Dim Width As Integer = il.ImageSize.Width * SclFct
                ' A new list is built instead of resizing the old one, because changing ImageSize
                ' on an ImageList clears its images. Images are carried over by key.
                Dim newil As ImageList = New ImageList
                newil.ColorDepth = il.ColorDepth
                newil.ImageSize = New Size(Width, Height)
                Dim s As String
                For Each s In il.Images.Keys
                    newil.Images.Add(s, ScaleImage(il.Images.Item(s), Height, Width))
                Next
                .SmallImageList = newil
            End With
        End If

        For Each actCtl In aControl.Controls
            ScanForScaleControls(actCtl, SclFct)
        Next
    End Sub

    Public Sub ScaleAllImages(ByVal f As Form)
        Dim ctl As Windows.Forms.Control
        Dim intScaleFct As Integer
        Using g As Graphics = f.CreateGraphics()
            If g.DpiX > 96 Then
                ' Integer division: 144 DPI gives factor 1, which leaves images at their size,
                ' while 192 gives 2. At 96 DPI or below nothing is scanned.
                intScaleFct = g.DpiX \ 96
                If DoProto Then WriteLOG(f.Name & ", DPIs: " & g.DpiX & "/" & g.DpiY & ", Scaling: " & intScaleFct.ToString, False, 0)
                For Each ctl In f.Controls
                    ScanForScaleControls(ctl, intScaleFct)
                Next
            End If
        End Using
    End Sub

    ' Beim SetupForm für die Textfeldfarbe und Markierung benötigt
    Public Sub TextboxMouseHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error Resume Next
        ' On the first mouse-up after focus the text is highlighted and selected. JobDone then
        ' stops further clicks from reselecting, so the user can place the caret.
        If TypeOf sender Is TextBox Then
            If JobDone Then Exit Sub
            With sender
                .BackColor = SelectTextColor
                .SelectAll()
            End With
            JobDone = True
        End If
        DoEvents()
    End Sub

    Public Sub TextboxEnterHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        ' The type test relies on the control's ToString including its type name.
        Dim s As String = sender.ToString
        If s.Contains("TextBox") Then
            With CType(sender, TextBox)
                ' Nothing happens if the box is already highlighted, and SelectAll is skipped when
                ' the selection already covers the whole text.
                If .BackColor <> SelectTextColor Then
                    .BackColor = SelectTextColor
                    If .SelectionLength <> Len(.Text) Then
                        .SelectAll()
                    End If
                End If
            End With
        End If
        DoEvents()
    End Sub

    Public Sub TextboxLeaveHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim s As String = sender.ToString
        If s.Contains("TextBox") Then
            With CType(sender, TextBox)
                ' Clearing JobDone here lets the next mouse-up after refocusing highlight again.
                .BackColor = Color.White
            End With
            JobDone = False
        End If
        DoEvents()
    End Sub

    ' Bei versch. Load-Subs für Textbox-Farbe verwendet
    Public Sub SelectTextTB(ByRef o As TextBox, ByVal strTag As String)
        On Error Resume Next
        With o
            If .BackColor <> SelectTextColor Then
                .BackColor = SelectTextColor
                .SelectionStart = 0
                ' Selects the text through SelectionStart and SelectionLength. Because of Resume
                ' Next, the error check below is the only way a failure is reported.
                .SelectionLength = Len(.Text)
            End If
        End With
        If Err.Number Then MsgBox("SelectTextTB: " & Err.Description)
    End Sub

    Public Sub UnselectTextTB(ByRef o As Object)
        On Error Resume Next
        With o
            ' Copies the normal-state background to the active state on a late-bound object that
            ' exposes StateActive and StateNormal.
            .StateActive.Back.Color1 = o.StateNormal.Back.Color1
        End With
    End Sub

    ' hier werden die comboboxen gehandelt
    Public Sub ComboboxMouseHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error Resume Next

        ' The highlight is applied to the control two parent levels above the sender. The mouse
        ' path tags it "!" and the enter path tags it "?".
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

    ' Markierung für Comboboxen setzen
    Public Sub SelectTextCB(ByRef o As Object, ByVal strTag As String)
        On Error Resume Next

        With o
            ' Tag gates repeated highlighting. Enter sets "?", which still lets the first mouse-up
            ' through; that sets "!", and later clicks do nothing until UnselectTextCB resets Tag
            ' to "".
            If .Tag = "" Or .Tag = "?" Then
                .StateActive.ComboBox.Back.Color1 = SelectTextColor
                .BackColor = SelectTextColor
                .SelectAll()
                .Tag = strTag
            End If
        End With
    End Sub

    Public Sub UnselectTextCB(ByRef o As Object)
        On Error Resume Next
        With o
            .StateActive.ComboBox.Back.Color1 = o.StateNormal.ComboBox.Back.Color1
            .Tag = ""
        End With
    End Sub

    Public Sub CloneComboBox(ByRef FromCB As Object, ByRef ToCB As Object)
        On Error Resume Next
        ToCB.Items.Clear()
        ' An empty source gives a zero-length array, so ToCB simply ends up cleared.
        Dim itm(FromCB.Items.Count() - 1) As Object
        FromCB.Items.CopyTo(itm, 0)
        ToCB.Items.AddRange(itm)
    End Sub

    Public Sub AddToCombo(ByRef cb As ComboBox, ByVal strEntry As String)
        Dim i As Integer
        Dim blnFound As Boolean = False
        On Error Resume Next

        With cb
            For i = 0 To .Items.Count - 1
                ' Compares by ToString with exact, case-sensitive equality, so "A4" and "a4" are
                ' both kept.
                If .Items(i).ToString = strEntry Then
                    blnFound = True
                    Exit For
                End If
            Next

            If blnFound = False Then
                .Items.Add(strEntry)
            End If
        End With
    End Sub

    ' Schriftarten in Listbox bzw. Combobox übertragen
    Public Sub FontsToCombo(ByRef cl As Object, ByVal blnNormFonts As Boolean, ByVal blnSymFonts As Boolean)
        ' Lists installed families with a Regular style. An 8pt font is built only to read its
        ' LOGFONT charset, which sorts symbol fonts from normal ones. With both flags False the
        ' list ends up empty, and families without Regular never appear.
        Dim lf As LOGFONT
        Dim ifc As InstalledFontCollection = New InstalledFontCollection

        Try
            With cl
                .Items.Clear()
                For Each fam As FontFamily In ifc.Families
                    If fam.IsStyleAvailable(System.Drawing.FontStyle.Regular) Then
                        ' special fonts - Win98 problem
                        Dim f As New System.Drawing.Font(fam.Name, 8.0F, FontStyle.Regular)
                        lf = New LOGFONT()
                        f.ToLogFont(lf)
                        If blnSymFonts = False And lf.lfCharSet = LOGFONT.FontCharSet.SYMBOL_CHARSET Then
                            f.Dispose()
                            Continue For
                        ElseIf blnNormFonts = False And lf.lfCharSet <> LOGFONT.FontCharSet.SYMBOL_CHARSET Then
                            f.Dispose()
                            Continue For
                        Else
                            lf = Nothing
                            f.Dispose()
                            f = Nothing
                            .Items.Add(fam.Name)
                        End If
                    End If
                Next
            End With
        Catch ex As Exception
            ' Errors are only printed to debug output, so the list may be left partly filled.
            Debug.Print(ex.Message)
        Finally
            ifc.Dispose()
        End Try
    End Sub

    Public Sub PrintersToCombo(ByVal cb As ComboBox, Optional ByVal LimitEntries As Boolean = False, Optional ByVal MaxEntries As Integer = 999)
        On Error Resume Next
        cb.Items.Clear()
        Dim lp As String

        For Each lp In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            cb.Items.Add(lp)
            ' MaxEntries applies only when LimitEntries is True; for example, with five printers
            ' and MaxEntries 3 the list stops at three.
            If LimitEntries And cb.Items.Count = MaxEntries Then Exit For
        Next
        ' The first printer is preselected whenever at least one was added.
        If cb.Items.Count > 0 Then cb.SelectedIndex = 0
    End Sub

End Module
