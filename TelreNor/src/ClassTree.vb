' Builds and drives the folder trees of the program: one tree of the special folders and logical
' drives, and one tree of catalog folders and files below a catalog root. Tree nodes are shown
' with a "." placeholder child, and the real children are read only when a node is selected, which
' replaces the placeholder. Paths are rebuilt from a node's FullPath, with the labels "eigene
' Dateien", "eigene Bilder" and "Desktop" swapped for the folders held by sf. SelectPath then
' turns a chosen folder into a thumbnail collection, fills its images, works out the height of the
' thumbnail grid and repaints.
Imports System.Windows.Forms
Imports System.IO
Public Class ClassTree
    Dim i1 As Integer
    Dim i2 As Integer
    ''' <summary>
    ''' Backing field of PathSelect; it is Shared, so every instance and caller sees the path of the
    ''' last selection.
    ''' </summary>
    Private Shared s1 As String
    Private Shared art1 As ClassThumbColl.MyOrdnertyp

    Shared Property PathSelect() As String
        Get
            Return s1
        End Get
        Set(ByVal Value As String)
            s1 = Value
        End Set
    End Property

    ''' <summary>
    ''' SelectPath reads this value to choose between a slideshow folder and a plain folder read
    ''' from disk.
    ''' </summary>
    Shared Property treeOrdnerartSelect() As ClassThumbColl.MyOrdnertyp
        Get
            Return art1
        End Get
        Set(ByVal Value As ClassThumbColl.MyOrdnertyp)
            art1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the whole tree from scratch; any error is only logged, so a partly filled tree may
    ''' remain.
    ''' </summary>
    Public Function FillArbeitsplatz(ByVal tree As TreeView)
        Try
            Dim laufwerk() As String = System.Environment.GetLogicalDrives
            Dim fs As New Scripting.FileSystemObject
            Dim drv As Scripting.Drive
            tree.Nodes.Clear()

            Dim nodeBild As TreeNode
            Dim x As String
            Dim y As String
            ' These labels are plain node texts, not paths; Selected and both ReadDirectories
            ' overloads recognise them by prefix and replace them with the real folder.
            nodeBild = tree.Nodes.Add("eigene Bilder")
            ' The "." child only makes the node expandable; Selected treats a lone "." child as
            ' "not read yet".
            nodeBild.Nodes.Add(".")
            nodeBild.ImageIndex = 7
            nodeBild.SelectedImageIndex = 8
            nodeBild = tree.Nodes.Add("eigene Dateien")
            nodeBild.Nodes.Add(".")
            nodeBild.ImageIndex = 7
            nodeBild.SelectedImageIndex = 8
            nodeBild = tree.Nodes.Add("Desktop")
            nodeBild.Nodes.Add(".")
            nodeBild.ImageIndex = 7
            nodeBild.SelectedImageIndex = 8


            For Each y In laufwerk
                ' Drive names such as "C:\" are shown as "C:"; ReadDirectories adds the backslash
                ' back for a root node.
                If Right(y, 1) = "\" Then
                    x = Left(y, Len(y) - 1)
                Else
                    x = y
                End If
                nodeBild = tree.Nodes.Add(x)
                ' GetDrive is given the unmodified name y, not the trimmed text x.
                drv = fs.GetDrive(y)
                ' RamDisk and UnknownType share icon 6; a drive type not listed keeps the node's
                ' default image index.
                Select Case drv.DriveType
                    Case Scripting.DriveTypeConst.Removable
                        nodeBild.ImageIndex = 2
                        nodeBild.SelectedImageIndex = 2
                    Case Scripting.DriveTypeConst.Fixed
                        nodeBild.ImageIndex = 3
                        nodeBild.SelectedImageIndex = 3
                    Case Scripting.DriveTypeConst.CDRom
                        nodeBild.ImageIndex = 5
                        nodeBild.SelectedImageIndex = 5
                    Case Scripting.DriveTypeConst.Remote
                        nodeBild.ImageIndex = 4
                        nodeBild.SelectedImageIndex = 4
                    Case Scripting.DriveTypeConst.RamDisk
                        nodeBild.ImageIndex = 6
                        nodeBild.SelectedImageIndex = 6
                    Case Scripting.DriveTypeConst.UnknownType
                        nodeBild.ImageIndex = 6
                        nodeBild.SelectedImageIndex = 6
                End Select
                ' Every drive gets a placeholder, even an empty one, because no folder is read
                ' until the node is selected.
                nodeBild.Nodes.Add(".")
            Next

        Catch ex As Exception
            sf.fehlerLog("FillArbeitsplatz " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Fills the catalog tree with the direct subfolders of p_verzeichnis that hold a Katalog.ini,
    ''' each with an icon chosen by a number in that file.
    ''' </summary>
    Public Function FillVerzeichnis(ByVal tree As TreeView, ByVal p_verzeichnis As String)
        Dim directory As String = p_verzeichnis
        Dim dir As New System.IO.DirectoryInfo(directory)
        Try
            Dim _ordner As IO.DirectoryInfo
            tree.Nodes.Clear()
            Dim x As String
            Dim I As Integer
            Dim n As TreeNode
            For Each _ordner In dir.GetDirectories
                If IO.File.Exists(_ordner.FullName & "\Katalog.ini") = True Then
                    ' A Katalog.ini that cannot be read skips only this catalog, as in
                    ' ReadDirectories, and file number 1 is closed again.
                    Try
                        FileOpen(1, _ordner.FullName & "\Katalog.ini", OpenMode.Input)
                        Input(1, x)
                        Input(1, x)
                        Input(1, x)
                        Input(1, x)
                        Input(1, x)
                        ' The fifth field read holds "key=value" and only the part after "=" is
                        ' kept; for "Typ=2", InStr gives 4, Right(x, 1) is "2", Val gives 2 and
                        ' the icon becomes 11. Without "=", InStr is 0 and Val parses the whole
                        ' text.
                        I = Val(Right(x, Len(x) - InStr(x, "=")))
                        FileClose(1)
                        n = tree.Nodes.Add(_ordner.Name)
                        ' Catalog icons start at index 10 for type 1, while selected catalogs all
                        ' show image 8.
                        n.ImageIndex = 9 + I
                        n.SelectedImageIndex = 8
                        directory = p_verzeichnis & "\" & n.FullPath
                        n.Nodes.Add(".")
                    Catch ex As Exception
                        FileClose(1)
                        sf.fehlerLog("Fillverzeichnis 001" & vbNewLine & ex.Message)
                    End Try
                End If
            Next
        Catch ex As Exception
            sf.fehlerLog("Fillverzeichnis 002" & vbNewLine & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Selects tn, stores its real folder in PathSelect and loads its children on first use before
    ''' expanding it.
    ''' </summary>
    Public Function Selected(ByVal tree As TreeView, ByVal tn As TreeNode)
        tree.SelectedNode = tn
        PathSelect = tree.SelectedNode.FullPath
        If Left(PathSelect, 14) = "eigene Dateien" Then
            ' The label is cut off and the rest of FullPath is appended; for "eigene
            ' Dateien\Urlaub" the remainder is "\Urlaub", which follows the added backslash.
            PathSelect = sf.PfadEigeneDateien & "\" & Right(PathSelect, Len(PathSelect) - 14)
        ElseIf Left(PathSelect, 13) = "eigene Bilder" Then
            PathSelect = sf.PfadEigeneBilder & "\" & Right(PathSelect, Len(PathSelect) - 13)
        ElseIf Left(PathSelect, 7) = "Desktop" Then
            PathSelect = sf.PfadDesktop & "\" & Right(PathSelect, Len(PathSelect) - 7)
        End If
        ' Children are read when there are none yet or only the "." placeholder, so nodes already
        ' filled are not read twice.
        If tn.Nodes().Count() = 0 Then
            ReadDirectories(tn)
        ElseIf tn.Nodes(0).Text = "." Then
            ReadDirectories(tn)
        End If
        tn.Expand()
    End Function

    ''' <summary>
    ''' Replaces the children of tn with the subfolders of its real folder, giving each a
    ''' placeholder only when it has subfolders of its own.
    ''' </summary>
    Public Sub ReadDirectories(ByVal tn As TreeNode)

        Dim Directory As String = tn.FullPath
        Dim node As TreeNode
        If Left(Directory, 14) = "eigene Dateien" Then
            Directory = sf.PfadEigeneDateien & "\" & Right(Directory, Len(Directory) - 14)
        ElseIf Left(Directory, 13) = "eigene Bilder" Then
            Directory = sf.PfadEigeneBilder & "\" & Right(Directory, Len(Directory) - 13)
        ElseIf Left(Directory, 7) = "Desktop" Then
            Directory = sf.PfadDesktop & "\" & Right(Directory, Len(Directory) - 7)
        ElseIf (IsNothing(tn.Parent)) = True Then
            Directory = Directory & "\"
        End If
        Try
            Dim dir As New System.IO.DirectoryInfo(Directory)
            Dim _ordner As IO.DirectoryInfo
            ' Clearing also removes the "." placeholder added by FillArbeitsplatz or by an earlier
            ' call.
            tn.Nodes.Clear()
            For Each _ordner In dir.GetDirectories
                Try
                    node = tn.Nodes.Add(_ordner.Name)
                    node.ImageIndex = 7
                    node.SelectedImageIndex = 8
                    ' The child's path is rebuilt the same way as the parent's, because below a
                    ' special label FullPath still starts with the label.
                    Directory = node.FullPath
                    If Left(Directory, 14) = "eigene Dateien" Then
                        Directory = sf.PfadEigeneDateien & "\" & Right(Directory, Len(Directory) - 14)
                    ElseIf Left(Directory, 13) = "eigene Bilder" Then
                        Directory = sf.PfadEigeneBilder & "\" & Right(Directory, Len(Directory) - 13)
                    ElseIf Left(Directory, 7) = "Desktop" Then
                        Directory = sf.PfadDesktop & "\" & Right(Directory, Len(Directory) - 7)
                    End If
                    ' Reading a folder without access throws here; the inner Catch logs it and the
                    ' loop goes on with the next folder.
                    If System.IO.Directory.GetDirectories(Directory).Length > 0 Then
                        node.Nodes.Add(".")
                    End If
                Catch ex As Exception
                    sf.fehlerLog("Readdirektory 004" & vbNewLine & ex.Message)
                End Try


            Next
        Catch ex As Exception
            sf.fehlerLog("Readdirektory 001" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Catalog overload: the path is p_verzeichnis joined with the node's FullPath, and both
    ''' catalog subfolders and matching files become children.
    ''' </summary>
    Public Sub ReadDirectories(ByVal tn As TreeNode, ByVal p_verzeichnis As String)
        Dim Directory As String = p_verzeichnis & "\" & tn.FullPath
        Dim dir As New System.IO.DirectoryInfo(Directory)
        Dim _ordner As IO.DirectoryInfo
        Dim node As TreeNode
        Dim x As String
        Dim I As Integer
        Dim file As IO.FileInfo

        Try
            tn.Nodes.Clear()
            For Each _ordner In dir.GetDirectories
                ' Catalog subfolders are read as in FillVerzeichnis and also get a placeholder to
                ' load their content on selection.
                If IO.File.Exists(_ordner.FullName & "\Katalog.ini") = True Then
                    Try
                        FileOpen(1, _ordner.FullName & "\Katalog.ini", OpenMode.Input)
                        Input(1, x)
                        Input(1, x)
                        Input(1, x)
                        Input(1, x)
                        Input(1, x)
                        I = Val(Right(x, Len(x) - InStr(x, "=")))
                        FileClose(1)

                        node = tn.Nodes.Add(_ordner.Name)
                        node.ImageIndex = 9 + I
                        node.SelectedImageIndex = 8
                        Directory = p_verzeichnis & "\" & node.FullPath
                        node.Nodes.Add(".")
                    Catch ex As Exception
                        FileClose(1)
                        sf.fehlerLog("Readdirectories 002" & vbNewLine & ex.Message)
                    End Try
                End If
            Next

            For Each file In dir.GetFiles
                ' ".Verk" and ".Virt" files are always listed; any other file is listed if it has
                ' an extension and its upper-case form occurs in filterExt.
                If file.Extension = ".Verk" Or file.Extension = ".Virt" Or (file.Extension > "" And InStr(filterExt, UCase(file.Extension)) > 0) Then
                    Try
                        node = tn.Nodes.Add(file.Name)
                        ' Files get image 9 for both states, while folders use 8 when selected;
                        ' refreshKatalog uses this to tell a file node from a folder.
                        node.ImageIndex = 9
                        node.SelectedImageIndex = 9
                    Catch ex As Exception
                        sf.fehlerLog("Readdirektory 005" & vbNewLine & ex.Message)
                    End Try
                End If
            Next

        Catch ex As Exception
            sf.fehlerLog("Readdirectories 003" & vbNewLine & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Makes p_fullpath the current folder: finds or creates its thumbnail collection, loads its
    ''' images, sizes the scroll area and repaints.
    ''' </summary>
    Public Function SelectPath(ByVal p_fullpath As String)
        ' Selection and pending image loads are cleared first, so nothing from the previous folder
        ' stays marked or loading.
        foto.RecAuswahlLöschen()
        formmain.MenuItemAlleMarkieren.Enabled = True
        Pool.BildladenClear()
        Dim x As Integer
        If Directory.Exists(p_fullpath) = True Then
            Try
                PathSelect = p_fullpath
                Album(1).thumbSelect = 0
                formmain.PanelSeite.AutoScrollPosition = New Point(0, 0)
                If ClassThumbBild.count > 0 Then
                    ' The loop runs from 0 up to count inclusive, resetting the flags of every
                    ' image entry.
                    For x = 0 To ClassThumbBild.count
                        bild(x).anzuzeigen = False
                        bild(x).gezeichnet = False
                        bild(x).selektiert = False
                    Next
                End If
                If Directory.Exists(PathSelect) Then
                    ' Folders outside the Arbeitsplatz tree are slideshow folders: their XML is
                    ' loaded and no sort order is shown, since the order comes from the slideshow.
                    If treeOrdnerartSelect <> ClassThumbColl.MyOrdnertyp.Arbeitsplatz Then
                        diashow.ladenXML(PathSelect)
                        foto.diashowOrdner = True
                        formmain.MenuItemSortDatum.Checked = False
                        formmain.MenuItemSortGröße.Checked = False
                        formmain.MenuItemSortName.Checked = False
                    Else
                        formmain.MenuItemSortName.Checked = (foto.Sortierung = FileInfoCompareType.Name)
                        formmain.MenuItemSortDatum.Checked = (foto.Sortierung = FileInfoCompareType.CreateDate)
                        formmain.MenuItemSortGröße.Checked = (foto.Sortierung = FileInfoCompareType.Size)
                        foto.diashowOrdner = False
                    End If
                    ' An existing collection whose folder equals PathSelect is reused and marked;
                    ' if several match, the last one stays in thumbSelect.
                    If Album(0).thumbCount > 0 Then
                        For x = 1 To Album(1).thumbCount
                            If thumb(Album(1).thumbId(x)).verzeichnis = PathSelect Then
                                thumb(Album(1).thumbId(x)).selected = True
                                Album(1).thumbSelect = x
                            Else
                                thumb(Album(1).thumbId(x)).selected = False
                            End If
                        Next
                    End If
                    ' No collection was found, so a new one is created for this folder and filled
                    ' below.
                    If Album(1).thumbSelect = 0 Then
                        Album(1).thumbSelect = CInt(Album(1).thumbNeu())
                        thumb(Album(1).thumbSelect).verzeichnis = PathSelect
                        thumb(Album(1).thumbSelect).selected = True

                        If Not thumb(Album(1).thumbSelect).ordnerTyp = ClassThumbColl.MyOrdnertyp.Arbeitsplatz Then
                            Dim files As IO.FileInfo
                            Dim diashowci As Integer
                            ' Images of a slideshow folder come from the diashowBild entries, each
                            ' joined to PathSelect.
                            For diashowci = 1 To ClassDiashowBild.count
                                files = New IO.FileInfo(PathSelect & "\" & diashowBild(diashowci).Bilddatei)
                                x = CInt(thumb(Album(1).thumbSelect).bildNeu(files.FullName))
                                bild(x).dateigröße = CInt(files.Length)
                                ' A ".VERK" file is a link: fileKatalog keeps the link file, and
                                ' file is set to the link target after verknüpfungLaden.
                                If bild(x).extension = ".VERK" Then
                                    bild(x).fileKatalog = bild(x).file
                                    bild(x).art = ClassThumbBild.MyThumbBildart.Verknüpfung
                                    bild(x).verknüpfungLaden()
                                    bild(x).file = bild(x).verknüpfung
                                Else
                                    ' An image with a sibling ".Kopi" file of the same base name
                                    ' is a copy; for "a.jpg" the check is "a.Kopi", which becomes
                                    ' fileKatalog.
                                    If IO.File.Exists(Left(files.FullName, Len(files.FullName) - Len(files.Extension)) & ".Kopi") = True Then
                                        bild(x).art = ClassThumbBild.MyThumbBildart.Kopie
                                        bild(x).verknüpfungLaden()
                                        bild(x).fileKatalog = Left(files.FullName, Len(files.FullName) - Len(files.Extension)) & ".Kopi"
                                    End If
                                End If
                            Next
                        Else
                            ' ############# ermitteln der Bilder des Ordners ############
                            Dim d As New IO.DirectoryInfo(PathSelect)
                            Dim fIO() As IO.FileInfo = d.GetFiles
                            Dim f As IO.FileInfo
                            ' Plain folders are sorted by foto.Sortierung before images are added,
                            ' so the image order follows the checked sort menu item.
                            Array.Sort(fIO, New ClassFileInfoComparer(foto.Sortierung))
                            For Each f In fIO
                                ' The length test needs a dot and at least three letters; ".JPG"
                                ' passes, ".gz" does not even if filterExt contains it.
                                If InStr(filterExt, UCase(f.Extension)) >= 1 And Len(f.Extension) >= 4 Then
                                    x = thumb(Album(1).thumbSelect).bildNeu(f.FullName)
                                    bild(x).dateigröße = CInt(f.Length)
                                    If bild(x).extension = ".VERK" Then
                                        bild(x).fileKatalog = bild(x).file
                                        bild(x).art = ClassThumbBild.MyThumbBildart.Verknüpfung
                                        bild(x).verknüpfungLaden()
                                        bild(x).file = bild(x).verknüpfung
                                    Else
                                        If IO.File.Exists(Left(f.FullName, Len(f.FullName) - Len(f.Extension)) & ".Kopi") = True Then
                                            bild(x).art = ClassThumbBild.MyThumbBildart.Kopie
                                            bild(x).verknüpfungLaden()
                                            bild(x).fileKatalog = Left(f.FullName, Len(f.FullName) - Len(f.Extension)) & ".Kopi"
                                        End If
                                    End If

                                End If
                            Next
                            '' ############################## Ende Bild-ermittein
                        End If
                    End If
                    ' The collection is taken through Album(0).index, and the shared SelectedIndex
                    ' is set to match it.
                    Dim thumbTMP As ClassThumbColl = thumb(Album(Album(0).index).thumbSelect)
                    ClassThumbColl.SelectedIndex = Album(Album(0).index).thumbSelect
                    thumbTMP.Seite = 1
                    If thumbTMP.bildCount > 0 Then

                        '##### thumbAnzahlDarstellungsbereichHöhe

                        Dim x1 As Integer = anzeige.thumbAbstand
                        Dim y2 As Integer = anzeige.thumbAbstand
                        ' Simulates the grid row by row: with panel width 500, thumb width 100 and
                        ' spacing 10, x1 goes 10, 120, 230, 340, 450, then 550 would pass 500, so
                        ' the fifth image starts a new row and y2 grows by one row.
                        For x = 1 To thumbTMP.bildCount
                            If x1 + (anzeige.thumbBreite) > formmain.PanelSeite.Width Then
                                x1 = anzeige.thumbAbstand
                                y2 += anzeige.thumbHöhe + anzeige.thumbAbstand
                            End If
                            x1 += anzeige.thumbBreite + anzeige.thumbAbstand

                        Next x
                        ' The last row is added after the loop, since y2 grows only on a wrap.
                        y2 += anzeige.thumbHöhe + anzeige.thumbAbstand
                        ' After the For loop x is one past bildCount, so for 12 images
                        ' SeiteBilderanzahl is 13 and SeiteAnzahl is CInt(12 / 13) = 1.
                        thumbTMP.SeiteBilderanzahl = x
                        thumbTMP.SeiteAnzahl = CInt(thumbTMP.bildCount / thumbTMP.SeiteBilderanzahl)
                        thumbTMP.höheAnzeige = y2

                        ' Only the scroll height changes; the width keeps its current minimum.
                        formmain.PanelSeite.AutoScrollMinSize = New Size(formmain.PanelSeite.AutoScrollMinSize.Width, thumbTMP.höheAnzeige)

                        ' Every image of the collection is marked for display before anzeige.paint
                        ' draws them.
                        For x = thumbTMP.bildCount To 1 Step -1
                            bild(thumbTMP.bildId(x)).anzuzeigen = True
                        Next


                    End If
                    thumbTMP = Nothing
                End If

            Catch ex As Exception
                ' Errors while reading the folder are shown to the user and logged; painting below
                ' still happens.
                MSG("Dateianzeigefehler", "Hinweis!" & vbNewLine & ex.Message, "ok")
                sf.fehlerLog("Dateianzeigefehler Select Path 001" & vbNewLine & ex.Message)
            End Try

        Else
            ' A missing folder leaves no collection selected.
            Album(1).thumbSelect = 0
        End If
        anzeige.paint()

        ' Runs in every case, also with thumbSelect 0 when the folder does not exist.
        thumb(Album(1).thumbSelect).OptionenAnzeigen()
    End Function

    ''' <summary>
    ''' Reloads the catalog folder of the node selected in TreeViewKatalog.
    ''' </summary>
    Public Sub refreshKatalog()
        Dim n As TreeNode = formmain.TreeViewKatalog.SelectedNode
        ' Image 9 as the selected image marks a file node, so its parent folder is reloaded
        ' instead.
        If n.SelectedImageIndex = 9 Then
            n = n.Parent
        End If
        ReadDirectories(n, pathKatalog)
    End Sub
End Class
