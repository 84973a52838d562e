Imports System.Resources

Public Module modImageList

    ''' <summary>
    ''' übernimmt Images aus Ressourcen in ImageList il.
    ''' </summary>
    ''' <param name="il">die ImageList</param>
    ''' <param name="strImagesStartsWith">Prefix des Ressourcen-Bezeichnung, Suffix ist der ListItemName</param>
    ''' <returns>Anzahl übernommener Images: -1: keine Images dazu im Ressourcen vorhanden</returns>
    Public Function InitImageList(ByRef il As ImageList, _
                                  ByVal strImagesStartsWith As String) As Integer
        InitImageList = 0
        Dim subAllImages As New Dictionary(Of String, Object) ' wird alle Images enthalten
        Try
            ' The list is cleared first, so after -1 or an error it is left empty or partly
            ' filled.
            il.Images.Clear()

            ' alle Images stehen in subAllImages
            subAllImages = GetResImages(strImagesStartsWith)

            ' keine Treffer gefunden
            If subAllImages.Count = 0 Then
                InitImageList = -1
                Exit Function
            End If

            Dim strKey As String
            Dim strIcoName As String
            For Each strKey In subAllImages.Keys
                ' Namen nach vorne verkürzen
                strIcoName = Mid(strKey, Len(strImagesStartsWith) + 1)
                ' wenn noch ein Mainteiler vorne ist wegkürzen
                If strIcoName.StartsWith("-") Or strIcoName.StartsWith("_") Then strIcoName = Mid(strIcoName, 2)
                ' die Images sind jetzt in der Liste il
                il.Images.Add(strIcoName, subAllImages(strKey))
            Next
            InitImageList = il.Images.Count

        Catch ex As Exception
            ' After an error the function returns 0.
            MsgBox("InitImageList: " & ex.Message)
        Finally
            subAllImages.Clear()
            subAllImages = Nothing
        End Try
    End Function

    Public Sub SaveImageListImages(ByRef il As ImageList, _
                               ByVal strStartsWith As String, _
                               ByVal WithIndexNums As Boolean)
        ' A failing save is skipped and the loop goes on, and the folder is still opened.
        On Error Resume Next
        Dim strFile As String
        Dim PicsDir As String = modOBVATOSubs.AppDataPath & "_PICs & ICOs\" & strStartsWith & "\"

        ' The default folder is created first so the dialog can offer it as the start folder.
        CreatePathDirs(PicsDir)

        PicsDir = modOBVATOSubs.OpenFolder("Ordner für Speicherung der Images gemäß '" & strStartsWith & "':", PicsDir, True)
        ' An empty result means the dialog was cancelled, and nothing is saved.
        If PicsDir = "" Then Exit Sub
        ' File names are appended directly, so the folder must end with a separator.
        PicsDir = AddSlash(PicsDir)

        Dim strPath As String
        For Each strFile In il.Images.Keys
            If WithIndexNums Then
                ' Example: prefix "ico", index 3, key "Mail" gives "ico-03Mail.png". From index
                ' 100 on there are three digits.
                strPath = PicsDir & strStartsWith & "-" & Format(il.Images.IndexOfKey(strFile), "00") & strFile
            Else
                strPath = PicsDir & strStartsWith & "-" & strFile
            End If

            Dim picOI As Image
            picOI = il.Images(strFile)
            picOI.Save(strPath & ".png", Imaging.ImageFormat.Png)
            picOI.Dispose()
        Next
        modOBVATOSubs.runURL(PicsDir, ProcessWindowStyle.Normal, False)

    End Sub

    ''' <summary>
    ''' liefert alle Ressourcen-Images, deren Name mit einem der ';'-getrennten Präfixe anfängt
    ''' </summary>
    ''' <param name="strStartsWith">';'-getrennte Präfixe der Ressourcennamen</param>
    ''' <returns>Images nach Ressourcennamen</returns>
    Public Function GetMyResImages(ByVal strStartsWith As String) As Dictionary(Of String, System.Drawing.Image)
        Dim subItem As String
        Dim subAllItems As New List(Of String)
        Dim subNewList As List(Of String)
        Dim subImages As New Dictionary(Of String, System.Drawing.Image)

        ' Ressourcennamen in Liste holen  
        Dim subResourceSet As ResourceSet = My.Resources.ResourceManager.GetResourceSet(Application.CurrentCulture, True, True)
        Dim subResourceEnum As IDictionaryEnumerator
        subResourceEnum = subResourceSet.GetEnumerator()
        While subResourceEnum.MoveNext
            subAllItems.Add(subResourceEnum.Key.ToString)
        End While
        ' Namensliste in Suchreihenfolge sortieren
        subAllItems.Sort()

        ' alle Ressource mit String 'strStartsWith'  
        Dim ItemList = Split(strStartsWith, ";")
        For Each subItem In ItemList
            ' An empty segment, for example from a trailing ';', matches every resource name,
            ' because every string starts with "".
            subNewList = subAllItems.FindAll(Function(sw) sw.StartsWith(subItem))
            For Each subItemName As String In subNewList
                ' A name matching several prefixes is taken once. Entries come in prefix order,
                ' and in name order within each prefix.
                If Not subImages.ContainsKey(subItemName) Then
                    ' CType throws if a resource matching the prefix is not an Image.
                    subImages.Add(subItemName, CType(My.Resources.ResourceManager.GetObject(subItemName), Image))
                End If
            Next
        Next
        subAllItems = Nothing
        GetMyResImages = subImages
    End Function

    ''' <summary>
    ''' liefert alle Ressourcen, deren Name mit einem der ';'-getrennten Präfixe anfängt
    ''' </summary>
    ''' <param name="strStartsWith">';'-getrennte Präfixe der Ressourcennamen</param>
    ''' <returns>Ressourcen nach Ressourcennamen</returns>
    Public Function GetResImages(ByVal strStartsWith As String) As Dictionary(Of String, Object)
        Dim subItem As String
        Dim subAllItems As New List(Of String)
        Dim subNewList As List(Of String)
        Dim subImages As New Dictionary(Of String, Object)

        ' Ressourcennamen in Liste holen 
        Dim subResourceSet As ResourceSet = My.Resources.ResourceManager.GetResourceSet(Application.CurrentCulture, True, True)
        Dim subResourceEnum As IDictionaryEnumerator
        subResourceEnum = subResourceSet.GetEnumerator()
        While subResourceEnum.MoveNext
            subAllItems.Add(subResourceEnum.Key.ToString)
        End While
        ' Namensliste in Suchreihenfolge sortieren
        subAllItems.Sort()

        ' alle Ressource mit String strStartsWith  
        Dim ItemList = Split(strStartsWith, ";")
        For Each subItem In ItemList
            subNewList = subAllItems.FindAll(Function(sw) sw.StartsWith(subItem))
            For Each subItemName As String In subNewList
                If Not subImages.ContainsKey(subItemName) Then
                    ' Objects are kept uncast, so icons and other resource types matching the
                    ' prefix are returned as well.
                    subImages.Add(subItemName, My.Resources.ResourceManager.GetObject(subItemName))
                End If
            Next
        Next

        subAllItems = Nothing
        GetResImages = subImages
    End Function

End Module
