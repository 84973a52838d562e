' Options form that loads the stored sound and default-folder settings on open, saves each change
' the user makes, opens the help, info and license dialogs, and closes either from the Done button
' or after a language change. The default folder's full path is kept only in the tooltip of the
' link label, which shows just the folder name. The folder picker reads that tooltip back as its
' starting folder. The Startup flag stops the sound setting from being written back while Load
' fills in the controls.
Imports Redemption
Imports System.Windows.Forms
Imports TelsaVel.modWinForms

Public Class frmMain
    ''' <summary>
    ''' Stays True until Load has run, so the CheckedChanged event raised by setting cbNoSound in
    ''' Load does not save the setting again.
    ''' </summary>
    Private Startup As Boolean = True

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If any step fails, the rest still run, so Startup is always reset to False at the end.
        On Error Resume Next

        Call modWinForms.SetFormOptics(Me, True, Nothing, False)

        Dim strBuf As String = GetSetting(txtApp, txtSect, "NoSound", "0")
        ' Only the stored string "1" checks the box; any other value leaves it unchecked.
        cbNoSound.Checked = (strBuf = "1")

        ' The placeholder starts with "<", which the link handler uses to tell that no folder has
        ' been stored yet.
        strBuf = GetSetting(txtApp, txtSect, "DefaultFolder", "<Ordner wählen>")
        lblDefFolder.Text = LastPathName(strBuf, "")
        ttForm.SetToolTip(lblDefFolder, strBuf)

        Startup = False
    End Sub

    Private Sub picLogo_Click(sender As Object, e As EventArgs) Handles picLogo.Click
        Call runURL("http://www.software-shop.example/katalog#" & LCase(GetApplicationName()), ProcessWindowStyle.Maximized, False)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub btnInfo_Click(sender As Object, e As EventArgs) Handles btnInfo.Click
        Call ShowInfo("", "")
    End Sub

    Private Sub btnLicense_Click(sender As Object, e As EventArgs) Handles btnLicense.Click
        On Error Resume Next

        Call modLicense.ShowLICDialog(Me, False)
    End Sub

    Private Sub btnDone_Click(sender As Object, e As EventArgs) Handles btnDone.Click
        On Error Resume Next

        Me.Close()
    End Sub

    Private Sub cbNoSound_CheckedChanged(sender As Object, e As EventArgs) Handles cbNoSound.CheckedChanged
        ' Skip saving while Load is setting up the initial state.
        If Startup Then
            Exit Sub
        End If

        SaveSetting(txtApp, txtSect, "NoSound", CStr(IIf(cbNoSound.Checked, "1", "0")))
        ' The global flag is updated along with the stored setting, so the change takes effect
        ' without reopening the form.
        NoSound = cbNoSound.Checked

    End Sub

    Private Sub lblDefFolder_LinkClicked(sender As Object, e As EventArgs) Handles lblDefFolder.LinkClicked
        Dim objFolder As RDOFolder2 = Nothing
        Dim objStartFolder As RDOFolder2 = Nothing
        Dim strBuf As String
        Dim intRetVal As Integer
        On Error Resume Next

        ' The tooltip holds the full folder path, so it is read here instead of the label text.
        strBuf = ttForm.GetToolTip(lblDefFolder)
        If Not strBuf.StartsWith("<") Then
            'Startvorgabe auf aktuellen Ordner setzen
            objStartFolder = gobjRDO.GetFolderFromPath(strBuf)
        End If
        ' A stored folder that no longer exists fails the lookup; that error is not the picker's.
        Err.Clear()
        objFolder = gobjRDO.PickFolder(objStartFolder, "Standardordner für Ablage wählen:")
        ' "Is Nothing" becomes -1 in the Or. An error code of 0 with a returned folder gives 0 Or
        ' 0 = 0 and continues; a cancelled picker gives 0 Or -1 = -1 and skips everything.
        If (Err.Number Or objFolder Is Nothing) = 0 Then

            'nur Nachrichtenordner
            If objFolder.DefaultItemType <> rdoItemType.olMailItem Then
                MsgBoxError("Ordner ist kein Nachrichtenordner!", "", "", False)
            Else

                'nicht unterstützte DS/Typen: öffentliche Ordner, Journal, Spooler
                If objFolder.Store.StoreKind = 4& Or _
                   objFolder.Store.StoreKind = 3& Or _
                   objFolder.Store.StoreKind = 5& Then
                    intRetVal = modMsgBoxExInpBoxEx.MsgBoxEx("Dieser Datenspeicher wird nicht von DranoNia " & _
                                                             "AutoMove unterstützt, für die Ablage/Archivierung " & _
                                                             "in beliebigen Datenspeichern können Sie " & _
                                                             "DranoNia AutoFiler nutzen...", _
                                                             New Object() {"Infos zu DranoNia AutoFiler", "OK"}, _
                                                             modMsgBoxExInpBoxEx.eIcons.vbInfo, 0, 0, False, "", "", "", -1, -1, 0, Nothing, False, False, False)
                    If intRetVal = 1 Then
                        'Infos zu DranoNia AutoFiler
                        Call runURL("http://www.software-shop.example/katalog/ol-autofiler", ProcessWindowStyle.Maximized, False)
                    End If
                Else

                    ' The label, tooltip, global and stored setting are updated together so all
                    ' four keep the same path.
                    lblDefFolder.Text = objFolder.Name
                    ttForm.SetToolTip(lblDefFolder, objFolder.FolderPath)

                    gstrDefFolder = objFolder.FolderPath
                    SaveSetting(txtApp, txtSect, "DefaultFolder", objFolder.FolderPath)

                End If

            End If

        End If

        ' Release the picked and start folders; objStartFolder is still Nothing when no folder was
        ' stored or the lookup failed.
        If objFolder IsNot Nothing Then
            System.Runtime.InteropServices.Marshal.ReleaseComObject(objFolder)
            objFolder = Nothing
        End If
        If objStartFolder IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objStartFolder)

        ' Let pending window messages run so the form repaints after the picker closes.
        Call DoEvents()

    End Sub

    Private Sub ucCommOptions_Load(sender As Object, e As EventArgs) Handles ucCommOptions.Load

    End Sub

    ''' <summary>
    ''' eine Übersetzung ist geändert worden, wir schließen diese Form,
    ''' damit die neue Übersetzung geladen würde
    ''' </summary>
    ''' <param name="strLang"></param>
    Private Sub ucCommOptions_ucCO_LanguageChanged(strLang As String) Handles ucCommOptions.ucCO_LanguageChanged
        On Error Resume Next

        ' Tag "!" sets this close apart from the Done button, which leaves Tag unchanged.
        Me.Tag = "!"
        Me.Close()

    End Sub

    Private Sub lblDefFolderTXT_Click(sender As Object, e As EventArgs) Handles lblDefFolderTXT.Click

    End Sub

    Private Sub lblDefFolderTXT_SizeChanged(sender As Object, e As EventArgs) Handles lblDefFolderTXT.SizeChanged

    End Sub
End Class
