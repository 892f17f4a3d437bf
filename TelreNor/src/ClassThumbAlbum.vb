''' <summary>
''' Holds albums of thumbnails: neu appends a new album to the global Album array, and each album
''' keeps the ids of its thumbnails in slots 1 to thumbCount, created through thumb(0).neu. The
''' painting and folder methods work on Album(1) whatever instance they are called on, and
''' deleteAlleThumbVerzeichnis stops the loader, clears that album and reloads the current folder.
''' Setting thumbSelect also copies the value into ClassThumbColl.SelectedIndex.
''' </summary>
Public Class ClassThumbAlbum

    Private i1, i2, i3, i4 As Integer
    Private bool1, bool2 As Boolean
    Private s1, s2 As String
    Private image1 As Image

    ''' <summary>
    ''' Thumbnail ids at slots 1 to thumbCount; slot 0 is unused.
    ''' </summary>
    Private feld1() As Object
    Sub New()
        ReDim feld1(0)
    End Sub

    ''' <summary>
    ''' Both shared: count numbers albums across the class, and index is an instance property backed
    ''' by share2, so every album reads and writes the same value.
    ''' </summary>
    Private Shared share1, share2 As Integer
    Public Shared Property count() As Integer
        Get
            Return share1
        End Get
        Set(ByVal Value As Integer)
            share1 = Value
        End Set
    End Property
    Public Property id() As Integer
        Get
            Return i2
        End Get
        Set(ByVal Value As Integer)
            i2 = Value
        End Set
    End Property
    Public Property thumbCount() As Integer
        Get
            Return i3
        End Get
        Set(ByVal Value As Integer)
            i3 = Value
        End Set
    End Property
    Public Property thumbSelect() As Integer
        Get
            Return i4
        End Get
        Set(ByVal Value As Integer)
            i4 = Value
            Me.thumbSelectChange()
        End Set
    End Property
    Public Property index() As Integer
        Get
            Return share2
        End Get
        Set(ByVal Value As Integer)
            share2 = Value
        End Set
    End Property
    Public Property name() As String
        Get
            Return s1
        End Get
        Set(ByVal Value As String)
            s1 = Value
        End Set
    End Property
    Public Property selected() As Boolean
        Get
            Return bool1
        End Get
        Set(ByVal Value As Boolean)
            bool1 = Value
        End Set
    End Property
    Default Public Property thumbId(ByVal nr As Integer) As Integer
        Get
            Return feld1(nr)
        End Get
        Set(ByVal Value As Integer)
            feld1(nr) = Value
        End Set
    End Property

    ''' <summary>
    ''' Album ids equal their slot in Album and start at 1. Example: from count 0 the call sets
    ''' count 1, resizes Album to upper bound 2, fills slot 1 and returns 1.
    ''' </summary>
    Function neu(ByVal p_name As String)
        count = count + 1
        ReDim Preserve Album(count + 1)
        Album(count) = New ClassThumbAlbum
        With Album(count)
            .id = count
            .name = p_name
            .thumbCount = 0
        End With
        Return count
    End Function

    ''' <summary>
    ''' Adds a thumbnail to the album at Album(id), which is this object when it was created by neu;
    ''' the id from thumb(0).neu goes into slot thumbCount after the array grows to upper bound
    ''' thumbCount + 1.
    ''' </summary>
    Function thumbNeu()
        Album(id).thumbCount = Album(id).thumbCount + 1
        ReDim Preserve feld1(Album(id).thumbCount + 1)
        Dim nummer As Integer = thumb(0).neu
        feld1(thumbCount) = nummer
        Return nummer
    End Function

    Function paint(ByVal p_gr As Graphics)
        thumb(Album(1).thumbSelect).paint(p_gr)
    End Function

    ''' <summary>
    ''' Deletes album 1's thumbnails whose folder equals Pfad; thumbCount and the id list stay
    ''' unchanged.
    ''' </summary>
    Sub deleteThumbVerzeichnis(ByVal Pfad As String)
        If Album(1).thumbCount > 0 Then
            Dim i As Integer
            For i = 1 To Album(1).thumbCount
                If thumb(Album(1).thumbId(i)).verzeichnis = Pfad Then
                    thumb(Album(1).thumbId(i)).delete()
                End If
            Next
        End If
    End Sub

    Sub refreshThumbVerzeichnis(ByVal Pfad As String)
        If Album(1).thumbCount > 0 Then
            Dim i As Integer
            For i = 1 To Album(1).thumbCount
                If thumb(Album(1).thumbId(i)).verzeichnis = Pfad Then
                    thumb(Album(1).thumbId(i)).delete()
                End If
            Next
        End If

        ' Pfad is selected in treeArbeitsplatz even when no thumbnail was deleted.
        treeArbeitsplatz.SelectPath(Pfad)
    End Sub

    Sub deleteAlleThumbVerzeichnis()

        ' Asks the loader to suspend after its current picture before the thumbnails are cleared.
        ModInit.thread.ThreadLadenAbbruch = True

        If Album(1).thumbCount > 0 Then
            ModInit.thumb(0).clear()
            Album(1).thumbCount = 0
        End If

        ' Unless the start page is shown, the current path is reselected in the tree that matches
        ' the folder type and the right area switches to folder info.
        If Not ModInit.tab.TabpageRechtsStatus = ClassTabPage.MyTabpage.Startinfo Then
            If ClassTree.treeOrdnerartSelect = ClassThumbColl.MyOrdnertyp.Arbeitsplatz Then
                ModInit.treeArbeitsplatz.SelectPath(ClassTree.PathSelect)
            Else
                ModInit.treeKatalog.SelectPath(ClassTree.PathSelect)
            End If

            ModInit.tab.TabPageStatusÄndern(ClassTabPage.MyTabpage.Ordner)
        End If
    End Sub

    ''' <summary>
    ''' Called from the thumbSelect setter after the new value is stored.
    ''' </summary>
    Sub thumbSelectChange()
        ClassThumbColl.SelectedIndex = thumbSelect
    End Sub

End Class
