''' <summary>
''' Holds one folder's thumbnail list, kept in the shared array ModInit.thumb at the position given
''' by its id. neu appends a new entry, and bildNeu registers a picture file through
''' ModInit.bild(0).neu and stores the returned picture number in this entry. paint lays out the
''' pictures of the current page in a grid, and delete removes them. The shared count and
''' SelectedIndex are the same for every instance, so the array and the selection are kept across
''' all entries.
''' </summary>
Public Class ClassThumbColl
    Public Enum MyOrdnertyp
        Arbeitsplatz
        Original
        Kopie
        Diashow
        Bilddatei
    End Enum
    Private i1, i2, i3, i4, i5, i6 As Integer
    Private i7 As Single
    Private i8 As Integer
    Private bool1, bool2 As Boolean
    Private s1, s2 As String
    Private image1 As Image
    ''' <summary>
    ''' Picture numbers, 1-based up to bildCount, and each one indexes ModInit.bild. It starts with
    ''' only slot 0, so bildNeu must grow it before any picture is stored.
    ''' </summary>
    Private feld1(0) As Integer
    ''' <summary>
    ''' share1 backs count and share2 backs SelectedIndex, and both are shared by all instances.
    ''' </summary>
    Private Shared share1, share2 As Integer
    Private typ1 As MyOrdnertyp
    Public Shared Property count() As Integer
        Get
            Return share1
        End Get
        Set(ByVal p_wert As Integer)
            share1 = p_wert
        End Set
    End Property
    Public Property id() As Integer
        Get
            Return i1
        End Get
        Set(ByVal p_wert As Integer)
            i1 = p_wert
        End Set
    End Property
    Public Property höheAnzeige() As Integer
        Get
            Return i2
        End Get
        Set(ByVal p_wert As Integer)
            i2 = p_wert
        End Set
    End Property
    Public Property bildCount() As Integer
        Get
            Return i3
        End Get
        Set(ByVal p_wert As Integer)
            i3 = p_wert
        End Set
    End Property
    Public Property Seite() As Integer
        Get
            Return i4
        End Get
        Set(ByVal p_wert As Integer)
            i4 = p_wert
        End Set
    End Property
    Public Property SeiteBilderanzahl() As Integer
        Get
            Return i5
        End Get
        Set(ByVal p_wert As Integer)
            i5 = p_wert
        End Set
    End Property
    Public Property SeiteAnzahl() As Integer
        Get
            Return i6
        End Get
        Set(ByVal p_wert As Integer)
            i6 = p_wert
        End Set
    End Property
    Public Property BilderDateiengröße() As Single
        Get
            Return i7
        End Get
        Set(ByVal p_wert As Single)
            i7 = p_wert
        End Set
    End Property
    ''' <summary>
    ''' nr is untyped and must lie between 0 and the current upper bound of feld1. Any larger value
    ''' throws.
    ''' </summary>
    Default Public Property bildId(ByVal nr) As Integer
        Get
            Return feld1(nr)
        End Get
        Set(ByVal p_wert As Integer)
            feld1(nr) = p_wert
        End Set
    End Property
    Public Property verzeichnis() As String
        Get
            Return s1
        End Get
        Set(ByVal p_wert As String)
            s1 = p_wert
        End Set
    End Property
    Public Property erstellungsdatum() As String
        Get
            Return s2
        End Get
        Set(ByVal p_wert As String)
            s2 = p_wert
        End Set
    End Property
    Public Property ordnerTyp() As MyOrdnertyp
        Get
            Return typ1
        End Get
        Set(ByVal p_wert As MyOrdnertyp)
            typ1 = p_wert
        End Set
    End Property
    Public Shared Property SelectedIndex() As Integer
        Get
            Return share2
        End Get
        Set(ByVal p_wert As Integer)
            share2 = p_wert
        End Set
    End Property
    Public Property selected() As Boolean
        Get
            Return bool1
        End Get
        Set(ByVal p_wert As Boolean)
            bool1 = p_wert
            ' Only selecting makes this id the shared SelectedIndex.
            If p_wert Then SelectedIndex = id
        End Set
    End Property
    Public Function neu()
        ' The new count becomes both the array slot and the id. For example, with count 0 the
        ' entry goes to slot 1, the array bound becomes 2 and neu returns 1.
        ClassThumbColl.count = ClassThumbColl.count + 1
        ReDim Preserve ModInit.thumb(ClassThumbColl.count + 1)
        ModInit.thumb(ClassThumbColl.count) = New ClassThumbColl
        With ModInit.thumb(ClassThumbColl.count)
            .id = ClassThumbColl.count
            .ordnerTyp = ClassTree.treeOrdnerartSelect
        End With
        Return ClassThumbColl.count 'ID des neuen Eintrags übergeben!!
    End Function
    ''' <summary>
    ''' Reads bildCount through ModInit.thumb(id) but writes to this object's feld1, so it relies on
    ''' this object being the one stored at slot id.
    ''' </summary>
    Public Function bildNeu(ByVal p_file)
        ModInit.thumb(id).bildCount = ModInit.thumb(id).bildCount + 1
        ' Keeps one spare slot past the newest picture number, which is stored at index bildCount.
        ReDim Preserve feld1(ModInit.thumb(id).bildCount + 1)
        Dim nummer As Integer = ModInit.bild(0).neu(p_file)
        Dim info As New IO.FileInfo(p_file)
        ' Converts bytes to megabytes as a Single. For example, 3,145,728 bytes adds 3.0.
        ' FileInfo.Length throws if the file is missing, and by then the count has already been
        ' raised.
        BilderDateiengröße += (info.Length / 1024 / 1024)
        bildId(ModInit.thumb(id).bildCount) = nummer
        Return nummer
    End Function
    Public Function clear()
        ' Shrinking to bound 1 keeps slots 0 and 1 and drops every entry above them.
        ClassThumbColl.count = 0
        ReDim Preserve ModInit.thumb(ClassThumbColl.count + 1)
        ModInit.bild(0).clear()

    End Function
    Public Function paint(ByVal p_gr As Graphics)
        ' a and b are the x and y of the next thumbnail, and both start one gap in from the
        ' top-left.
        Dim a As Integer = ModInit.anzeige.thumbAbstand
        Dim b As Integer = ModInit.anzeige.thumbAbstand
        If bildCount > 0 Then
            Dim index As Integer = Seite * SeiteBilderanzahl - SeiteBilderanzahl + 1 'Beispiel: Seite 3 * (Bilder/Seite 4) - (Bilder/Seite 4) +1 = 9 '9 stimmt dies ist bei page 3 das erste Bild
            'nun einfach so lange die bilder zeichnen bis SeiteBildAnzahl erreicht ist, also 1-4 oder wenn es das letzte bild der Seite ist oder bis bilderanzahl erreicht ist
            Dim bilderCount As Integer = 0
            ' The loop ends after SeiteBilderanzahl pictures or at the last picture, whichever
            ' comes first, so the last page can be partly filled.
            For i = index To bildCount
                bilderCount += 1
                If bilderCount > SeiteBilderanzahl Then Exit For
                ModInit.bild(bildId(i)).anzuzeigen = True
                ModInit.bild(bildId(i)).x = a
                ModInit.bild(bildId(i)).y = b
                ModInit.bild(bildId(i)).breite = ModInit.anzeige.thumbBreite
                ModInit.bild(bildId(i)).höhe = ModInit.anzeige.thumbHöhe
                ModInit.bild(bildId(i)).paint(p_gr, a, b, ModInit.anzeige.thumbBreite, ModInit.anzeige.thumbHöhe)
                a += ModInit.anzeige.thumbBreite + ModInit.anzeige.thumbAbstand ' nur Breite der Seite nicht des Bildschirms
                ' Wraps to a new row when the next thumbnail would cross the panel edge. For
                ' example, with a gap of 10, a width of 100 and a panel of 350, x goes 10, 120,
                ' 230, and then 340+100>350 starts a new row.
                If (a + ModInit.anzeige.thumbBreite) > ModInit.formmain.PanelSeite.Width Then
                    a = ModInit.anzeige.thumbAbstand
                    b += ModInit.anzeige.thumbHöhe + ModInit.anzeige.thumbAbstand
                End If
            Next
        End If
    End Function
    Public Function delete()
        If bildCount > 0 Then
            ' Only the Bild objects are deleted. bildCount and feld1 keep their values.
            For i = 1 To bildCount
                ModInit.bild(bildId(i)).delete() ' Alle Bild-Objekte löschen
            Next
        End If
        ' An empty folder makes OptionenAnzeigen show the start tab instead of the folder details.
        verzeichnis = ""
        ' Setting False leaves the shared SelectedIndex as it is.
        selected = False
    End Function
    Public Sub OptionenAnzeigen()
        Try
            ' Fills the folder details on the main form, or switches to the start-info tab when no
            ' folder is set. Any error is written to the log and not rethrown.
            If verzeichnis <> "" Then
                ' The "f" format gives two decimals, for example 3.5 becomes "3.50 Mb".
                ModInit.formmain.TextBoxOrdnerGröße.Text = BilderDateiengröße.ToString("f") & " Mb"
                ModInit.formmain.TextBoxOrdnerAnzahl.Text = bildCount
                ModInit.formmain.NumericUpDownAnzeigedauerArbeitsplatz.Value = ModInit.foto.diashowLängeStandard
                ModInit.formmain.ComboBoxÜbergangArbeitsplatz.SelectedIndex = ModInit.foto.DiashowÜbergang

                ' A slideshow needs at least one picture, and MenuItem5 follows the link's state.
                If bildCount = 0 Then ModInit.formmain.LinkLabelDiashow.Enabled = False Else ModInit.formmain.LinkLabelDiashow.Enabled = True
                ModInit.formmain.MenuItem5.Enabled = ModInit.formmain.LinkLabelDiashow.Enabled
                Dim infoDir As New IO.DirectoryInfo(verzeichnis)
                ModInit.formmain.TextBoxVerzeichnis.Text = verzeichnis
                ModInit.formmain.TextBoxOrdnerName.Text = infoDir.Name
                Try
                    ' A failure here leaves the previous creation-date text in place.
                    ModInit.formmain.TextBoxOrdnerErstellung.Text = IO.Directory.GetCreationTime(verzeichnis)
                Catch ex As Exception

                End Try

                ' Only an Arbeitsplatz entry shows the duration and transition controls and hides
                ' GroupBox1. Every other type does the reverse, and LinkLabel2 is shown in both
                ' cases.
                If ordnerTyp <> MyOrdnertyp.Arbeitsplatz Then
                    ModInit.formmain.GroupBox1.Visible = True
                    ModInit.formmain.NumericUpDownAnzeigedauerArbeitsplatz.Visible = False
                    ModInit.formmain.ComboBoxÜbergangArbeitsplatz.Visible = False
                    ModInit.formmain.LinkLabel2.Visible = True
                Else
                    ModInit.formmain.GroupBox1.Visible = False
                    ModInit.formmain.NumericUpDownAnzeigedauerArbeitsplatz.Visible = True
                    ModInit.formmain.ComboBoxÜbergangArbeitsplatz.Visible = True
                    ModInit.formmain.LinkLabel2.Visible = True
                End If
            Else
                ModInit.tab.TabPageStatusÄndern(ClassTabPage.MyTabpage.Startinfo)
            End If
        Catch ex As Exception
            ModInit.sf.fehlerLog("ThumpCollOptionen " & ex.Message)
        End Try
    End Sub
End Class
