' Holds the program's print, mail, slideshow and compression settings as plain properties, and
' applies edits to every selected picture in the shared bild array, indexed from 1 to
' ClassThumbBild.count. The colour, rotation and EXIF methods walk that array, change each
' selected picture and then either call vorschau or write the file's comment metadata through
' Leadtools. druckSeite is a PrintPage handler that pages through the same selection and keeps its
' position in druckNächstes between calls. The remaining methods act on formmain: clearing the
' crop selection, drawing a clipped rubber-band frame, opening the slideshow dialog and copying
' the design colours onto its controls.
Imports System.Drawing.Rectangle
Imports System.IO
Public Class ClassFoto

    'interne Variablen
    Private bool1, bool2, bool3, bool4, bool5, bool6, bool7, bool8, bool9, bool10 As Boolean
    Private rec1, rec2, rec3 As Rectangle
    Private i1, i2, i3, i4 As Single
    Private i5, i6 As Integer
    Private i7, i8, i9, i10, i13 As Single
    Private i11, i12, i14, i15, i16, i17, i18, i19, i20, i21, i22 As Integer
    Private s1, s2, s3, s4, s5, s6, s7, s8, s9 As String
#Region " Properties "

    Public Property FensterGroßbild() As Boolean
        Get
            Return bool1
        End Get
        Set(ByVal Value As Boolean)
            bool1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Left print margin in millimetres; druckSeite converts it and the other three margins with
    ''' sf.MMZoll(...) * 100 into page units before insetting the page bounds.
    ''' </summary>
    Public Property druckRandLinks() As Single
        Get
            Return i1
        End Get
        Set(ByVal Value As Single)
            i1 = Value
        End Set
    End Property

    Public Property druckRandRechts() As Single
        Get
            Return i2
        End Get
        Set(ByVal Value As Single)
            i2 = Value
        End Set
    End Property

    Public Property druckRandOben() As Single
        Get
            Return i3
        End Get
        Set(ByVal Value As Single)
            i3 = Value
        End Set
    End Property

    Public Property druckRandUnten() As Single
        Get
            Return i4
        End Get
        Set(ByVal Value As Single)
            i4 = Value
        End Set
    End Property

    ''' <summary>
    ''' Pictures per printed page; druckSeite derives its grid from it, e.g. 5 gives 3 columns and 2
    ''' rows.
    ''' </summary>
    Public Property druckBildAnzahl() As Integer
        Get
            Return i5
        End Get
        Set(ByVal Value As Integer)
            i5 = Value
        End Set
    End Property

    Public Property druckAusrichtung() As Integer
        Get
            Return i6
        End Get
        Set(ByVal Value As Integer)
            i6 = Value
        End Set
    End Property

    ''' <summary>
    ''' Gap between grid cells in millimetres; with n columns there are n - 1 gaps, which are taken
    ''' off the width before it is split into cells.
    ''' </summary>
    Public Property druckBildAbstandX() As Single
        Get
            Return i7
        End Get
        Set(ByVal Value As Single)
            i7 = Value
        End Set
    End Property

    Public Property druckBildAbstandY() As Single
        Get
            Return i8
        End Get
        Set(ByVal Value As Single)
            i8 = Value
        End Set
    End Property

    Public Property verhältnisFoto() As Single
        Get
            Return i10
        End Get
        Set(ByVal Value As Single)
            i10 = Value
        End Set
    End Property

    ''' <summary>
    ''' Distance in millimetres by which the grey shadow rectangle is shifted right and down behind
    ''' each printed picture.
    ''' </summary>
    Public Property druckSchattenStärke() As Single
        Get
            Return i9
        End Get
        Set(ByVal Value As Single)
            i9 = Value
        End Set
    End Property

    Public Property diashowLängeStandard() As Integer
        Get
            Return i11
        End Get
        Set(ByVal Value As Integer)
            i11 = Value
        End Set
    End Property


    Public Property Kompression() As Integer
        Get
            Return i12
        End Get
        Set(ByVal Value As Integer)
            i12 = Value
        End Set
    End Property

    Public Property VerhältnisZuschnitt() As Single
        Get
            Return i13
        End Get
        Set(ByVal Value As Single)
            i13 = Value
        End Set
    End Property

    Public Property KatalogTyp() As Integer
        Get
            Return i14
        End Get
        Set(ByVal Value As Integer)
            i14 = Value
        End Set
    End Property

    Public Property mailBildgröße() As Integer
        Get
            Return i15
        End Get
        Set(ByVal Value As Integer)
            i15 = Value
        End Set
    End Property

    Public Property mailKompression() As Integer
        Get
            Return i16
        End Get
        Set(ByVal Value As Integer)
            i16 = Value
        End Set
    End Property

    Public Property fontBeschriftungSize() As Integer
        Get
            Return i17
        End Get
        Set(ByVal Value As Integer)
            i17 = Value
        End Set
    End Property

    Public Property bildrahmenStärke() As Integer
        Get
            Return i18
        End Get
        Set(ByVal Value As Integer)
            i18 = Value
        End Set
    End Property

    ''' <summary>
    ''' Point size of the Arial font used for the header, the footer and the caption under each
    ''' picture.
    ''' </summary>
    Public Property druckSchriftgröße() As Integer
        Get
            Return i19
        End Get
        Set(ByVal Value As Integer)
            i19 = Value
        End Set
    End Property

    ''' <summary>
    ''' Pen width of the frame drawn around each printed picture when druckRahmenEinfach is set.
    ''' </summary>
    Public Property druckRahmenStärke() As Integer
        Get
            Return i20
        End Get
        Set(ByVal Value As Integer)
            i20 = Value
        End Set
    End Property

    Public Property Sortierung() As Integer
        Get
            Return i21
        End Get
        Set(ByVal Value As Integer)
            i21 = Value
        End Set
    End Property

    Public Property DiashowÜbergang() As Integer
        Get
            Return i22
        End Get
        Set(ByVal Value As Integer)
            i22 = Value
        End Set
    End Property

    ''' <summary>
    ''' Header text; when it is empty or Nothing, druckSeite draws no header and the picture area
    ''' keeps its full height.
    ''' </summary>
    Public Property druckKopfzeile() As String
        Get
            Return s1
        End Get
        Set(ByVal Value As String)
            s1 = Value
        End Set
    End Property

    Public Property druckFußzeile() As String
        Get
            Return s2
        End Get
        Set(ByVal Value As String)
            s2 = Value
        End Set
    End Property

    Public Property druckDruckername() As String
        Get
            Return s3
        End Get
        Set(ByVal Value As String)
            s3 = Value
        End Set
    End Property

    Public Property mailServer() As String
        Get
            Return s4
        End Get
        Set(ByVal Value As String)
            s4 = Value
        End Set
    End Property

    Public Property mailBenutzer() As String
        Get
            Return s5
        End Get
        Set(ByVal Value As String)
            s5 = Value
        End Set
    End Property

    Public Property mailPasswort() As String
        Get
            Return s6
        End Get
        Set(ByVal Value As String)
            s6 = Value
        End Set
    End Property

    Public Property mailAdresse() As String
        Get
            Return s7
        End Get
        Set(ByVal Value As String)
            s7 = Value
        End Set
    End Property

    Public Property mailVon() As String
        Get
            Return s8
        End Get
        Set(ByVal Value As String)
            s8 = Value
        End Set
    End Property

    ''' <summary>
    ''' When set, a grey rectangle of the picture's size is filled before the picture is drawn, so
    ''' only its offset edge shows.
    ''' </summary>
    Public Property druckSchatten() As Boolean
        Get
            Return bool2
        End Get
        Set(ByVal Value As Boolean)
            bool2 = Value
        End Set
    End Property

    Public Property druckRahmenEinfach() As Boolean
        Get
            Return bool3
        End Get
        Set(ByVal Value As Boolean)
            bool3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Prints the EXIF title as the first caption line, but only for pictures whose ExifTitel is
    ''' not empty.
    ''' </summary>
    Public Property druckBildtitel() As Boolean
        Get
            Return bool4
        End Get
        Set(ByVal Value As Boolean)
            bool4 = Value
        End Set
    End Property

    ''' <summary>
    ''' Appends the file name to the caption, after the title line if there is one.
    ''' </summary>
    Public Property druckDateiname() As Boolean
        Get
            Return bool5
        End Get
        Set(ByVal Value As Boolean)
            bool5 = Value
        End Set
    End Property

    Public Property druckRahmenDia() As Boolean
        Get
            Return bool6
        End Get
        Set(ByVal Value As Boolean)
            bool6 = Value
        End Set
    End Property

    Public Property druckBildbeschreibung() As Boolean
        Get
            Return bool7
        End Get
        Set(ByVal Value As Boolean)
            bool7 = Value
        End Set
    End Property

    Public Property bearbeitungsAbbruch() As Boolean
        Get
            Return bool8
        End Get
        Set(ByVal Value As Boolean)
            bool8 = Value
        End Set
    End Property

    Public Property Sortiermodus() As Boolean
        Get
            Return bool9
        End Get
        Set(ByVal Value As Boolean)
            bool9 = Value
        End Set
    End Property

    Public Property diashowOrdner() As Boolean
        Get
            Return bool10
        End Get
        Set(ByVal Value As Boolean)
            bool10 = Value
        End Set
    End Property


#End Region

#Region " Allgemein "
    ''' <summary>
    ''' Clears the rubber-band and crop selections and disables every command that needs a
    ''' selection; when both selections are already empty it does nothing.
    ''' </summary>
    Public Function RecAuswahlLöschen()
        Dim frm As FrmMain
        ' Or evaluates both IsEmpty checks, and either one being non-empty is enough to reset all
        ' four rectangles.
        If Not recAuswahl.IsEmpty Or Not recRubber.IsEmpty Then
            frm = formmain
            frm.LinkLabelZuschneiden.Enabled = False
            frm.LinkLabelRoteAugen.Enabled = False
            frm.LinkLabelZoomen.Enabled = False
            frm.LinkLabelZuschnitt14.Enabled = False
            frm.MenuItemZuschneiden14.Enabled = False
            frm.MenuItemZuschneiden.Enabled = False
            frm.MenuItemZoomen.Enabled = False
            frm.MenuItemRoteAugen.Enabled = False
            ' Focus goes to the page panel so that no disabled link label keeps it.
            frm.PanelSeite.Focus()
            frm = Nothing
            ' A new Rectangle has all values at zero, so IsEmpty is True and the check above fails
            ' on the next call until a new selection is made.
            recRubber = New Rectangle
            recAuswahl = New Rectangle
            ' The thumbnail class's selection is cleared too.
            ClassThumbBild.recAuswahl = New Rectangle
            recClip = New Rectangle
        End If
    End Function

#End Region

#Region " Bearbeitungsfunktionen "

#Region " Farbe "
    ''' <summary>
    ''' Sets the sharpness of each selected picture to stärke and rebuilds its preview; unselected
    ''' pictures keep their values.
    ''' </summary>
    Public Function Schärfe(ByVal stärke As Integer)
        Dim i As Integer
        Cursor.Current = Cursors.WaitCursor
        ' The wait cursor is shown for the whole loop because vorschau runs once for each selected
        ' picture.
        For i = 1 To ClassThumbBild.count
            If bild(i).selektiert Then
                bild(i).schärfe = stärke
                bild(i).vorschau()
            End If
        Next
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Same pass as Schärfe, but sets contrast on each selected picture.
    ''' </summary>
    Public Function Kontrast(ByVal stärke As Integer)
        Dim i As Integer
        Cursor.Current = Cursors.WaitCursor
        For i = 1 To ClassThumbBild.count
            If bild(i).selektiert Then
                bild(i).kontrast = stärke
                bild(i).vorschau()
            End If
        Next
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Same pass as Schärfe, but sets brightness on each selected picture.
    ''' </summary>
    Public Function Helligkeit(ByVal stärke As Integer)
        Dim i As Integer
        Cursor.Current = Cursors.WaitCursor
        For i = 1 To ClassThumbBild.count
            If bild(i).selektiert Then
                bild(i).helligkeit = stärke
                bild(i).vorschau()
            End If
        Next
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Same pass as Schärfe, but sets colour intensity on each selected picture.
    ''' </summary>
    Public Function Farbintensität(ByVal stärke As Integer)
        Dim i As Integer
        Cursor.Current = Cursors.WaitCursor
        For i = 1 To ClassThumbBild.count
            If bild(i).selektiert Then
                bild(i).farbintensität = stärke
                bild(i).vorschau()
            End If
        Next
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Sets the rotation angle of each selected picture to winkel, replacing the previous angle,
    ''' and rebuilds its preview.
    ''' </summary>
    Public Function Drehen(ByVal winkel As Integer)
        Dim i As Integer
        Cursor.Current = Cursors.WaitCursor
        For i = 1 To ClassThumbBild.count
            If bild(i).selektiert Then
                bild(i).drehung = winkel
                bild(i).vorschau()
            End If
        Next
        Cursor.Current = Cursors.Default
    End Function

#End Region

#Region " Exif-Informationen "

    ''' <summary>
    ''' Writes text as the title into the Description comment of each selected JPG or TIF file and,
    ''' only on success, updates the picture's cached ExifTitel.
    ''' </summary>
    Public Function exifTitel(ByVal text As String)
        Dim i As Integer
        Dim rasterCommentMetadata1 As Leadtools.RasterCommentMetadata
        Dim myCodecs As Leadtools.Codecs.RasterCodecs
        ' The text goes through sf.UmlauteErsetzen once, before the loop, because it is later
        ' stored with FromAscii.
        text = sf.UmlauteErsetzen(text)
        For i = 1 To ClassThumbBild.count
            ' Pictures of other file types are skipped even when selected.
            If bild(i).selektiert And (bild(i).FileArt = ClassThumbBild.MyBildTyp.JPG Or bild(i).FileArt = ClassThumbBild.MyBildTyp.TIF) Then
                Try
                    ' A read-only file has its attributes replaced by Archive alone, so that
                    ' WriteComment can change it; any error here is ignored and the write below is
                    ' still attempted.
                    Dim attr As FileAttributes = System.IO.File.GetAttributes(bild(i).file)
                    If (attr And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                        System.IO.File.SetAttributes(bild(i).file, FileAttributes.Archive)
                    End If
                Catch ex As Exception
                End Try
                Try
                    rasterCommentMetadata1 = New Leadtools.RasterCommentMetadata()
                    myCodecs = New Leadtools.Codecs.RasterCodecs()
                    rasterCommentMetadata1.Type = Leadtools.RasterCommentMetadataType.Description
                    ' Keeps the picture's current keywords after the separator, so setting the
                    ' title does not erase them.
                    rasterCommentMetadata1.FromAscii(text & "|" & bild(i).ExifStichworte)
                    ' The comment is written to page 1 of the file.
                    myCodecs.WriteComment(bild(i).file, 1, rasterCommentMetadata1)
                    bild(i).ExifTitel = text
                Catch ex As Exception
                    ' A failed write is only logged; the cached title stays as it was and the loop
                    ' goes on with the next picture.
                    sf.fehlerLog("EXIF-Error" & ex.Message)
                End Try
            End If
        Next i
    End Function

    ''' <summary>
    ''' Writes text as the Artist comment of each selected JPG or TIF file, handling read-only files
    ''' and errors the same way as exifTitel.
    ''' </summary>
    Public Function exifAutor(ByVal text As String)
        Dim i As Integer
        Dim rasterCommentMetadata1 As Leadtools.RasterCommentMetadata
        Dim myCodecs As Leadtools.Codecs.RasterCodecs
        text = sf.UmlauteErsetzen(text)
        For i = 1 To ClassThumbBild.count
            If bild(i).selektiert And (bild(i).FileArt = ClassThumbBild.MyBildTyp.JPG Or bild(i).FileArt = ClassThumbBild.MyBildTyp.TIF) Then
                Try
                    Dim attr As FileAttributes
                    attr = System.IO.File.GetAttributes(bild(i).file)
                    If (attr And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                        System.IO.File.SetAttributes(bild(i).file, FileAttributes.Archive)
                    End If
                Catch ex As Exception
                End Try
                Try
                    rasterCommentMetadata1 = New Leadtools.RasterCommentMetadata()
                    myCodecs = New Leadtools.Codecs.RasterCodecs()
                    ' Artist is a comment type separate from Description, so the author is stored
                    ' alone, without the "title|keywords" form.
                    rasterCommentMetadata1.Type = Leadtools.RasterCommentMetadataType.Artist
                    rasterCommentMetadata1.FromAscii(text)
                    myCodecs.WriteComment(bild(i).file, 1, rasterCommentMetadata1)
                    bild(i).ExifAutor = text
                Catch ex As Exception
                    sf.fehlerLog("EXIF-Error" & ex.Message)
                End Try
            End If
        Next i
    End Function

    ''' <summary>
    ''' Writes text as the keywords of each selected JPG or TIF file, rebuilding the shared
    ''' Description comment from the cached ExifTitel.
    ''' </summary>
    Public Function exifStichworte(ByVal text As String)
        Dim i As Integer
        Dim rasterCommentMetadata1 As Leadtools.RasterCommentMetadata
        Dim myCodecs As Leadtools.Codecs.RasterCodecs
        text = sf.UmlauteErsetzen(text)
        For i = 1 To ClassThumbBild.count
            If bild(i).selektiert And (bild(i).FileArt = ClassThumbBild.MyBildTyp.JPG Or bild(i).FileArt = ClassThumbBild.MyBildTyp.TIF) Then
                Try
                    Dim attr As FileAttributes
                    attr = System.IO.File.GetAttributes(bild(i).file)
                    If (attr And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                        System.IO.File.SetAttributes(bild(i).file, FileAttributes.Archive)
                    End If
                Catch ex As Exception
                End Try
                Try
                    rasterCommentMetadata1 = New Leadtools.RasterCommentMetadata()
                    myCodecs = New Leadtools.Codecs.RasterCodecs()
                    rasterCommentMetadata1.Type = Leadtools.RasterCommentMetadataType.Description
                    ' Keywords share the Description comment with the title and are stored as
                    ' "title|keywords". exifTitel writes the same form, keeping the keywords.
                    rasterCommentMetadata1.FromAscii(bild(i).ExifTitel & "|" & text)
                    myCodecs.WriteComment(bild(i).file, 1, rasterCommentMetadata1)
                    ' The cached keywords change only after WriteComment succeeds, so exifTitel
                    ' keeps combining with the keywords that are actually in the file.
                    bild(i).ExifStichworte = text
                Catch ex As Exception
                    sf.fehlerLog("EXIF-Error" & ex.Message)
                End Try
            End If
        Next i
    End Function

#End Region

#Region " Thumbmenü "
    ''' <summary>
    ''' Calls deleteFile on each selected picture and then reloads the thumbnails of the folder
    ''' selected in the tree.
    ''' </summary>
    Public Function deleteFile()
        Dim i As Integer
        i = 0
        ' Unlike a For loop, whose limit is evaluated once, this loop reads ClassThumbBild.count
        ' again on every pass.
        Do
            i = i + 1
            If i > ClassThumbBild.count Then Exit Do
            If bild(i).selektiert Then
                bild(i).deleteFile()
            End If
        Loop
        ' The thumbnail view is rebuilt once, after all deletions, from ClassTree.PathSelect.
        Album(1).refreshThumbVerzeichnis(ClassTree.PathSelect)
    End Function

    ''' <summary>
    ''' Switches each selected picture to full preview and reloads and repaints it at the current
    ''' thumbnail size.
    ''' </summary>
    Public Function echtvorschau()
        Dim i As Integer
        For i = 1 To ClassThumbBild.count
            If bild(i).selektiert Then
                bild(i).echtvorschau = True
                ' The two size arguments are entries 1 and 2 of the design table for
                ' anzeige.thumbGröße.
                bild(i).load(design(anzeige.thumbGröße, 1), design(anzeige.thumbGröße, 2))
                bild(i).paintThread()
            End If
        Next
    End Function

    ''' <summary>
    ''' Index in bild of the last picture printed; the next page starts its search at druckNächstes
    ''' + 1.
    ''' </summary>
    Private druckNächstes As Integer
    ''' <summary>
    ''' PrintPage handler: lays druckBildAnzahl selected pictures per page in a grid inside the
    ''' margins. Margins, spacing and shadow are in mm; the page counts in 1/100 inch. The next
    ''' picture is kept in druckNächstes, which returns to 0 after the last page, so the preview
    ''' and the print from it both start at the first picture.
    ''' </summary>
    Public Sub druckSeite(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' The font size comes from druckSchriftgröße.
        Dim font As New Font("Arial", druckSchriftgröße)
        Dim rec, zelle, platz As RectangleF
        Dim spalten, zeilen, n, i As Integer
        Dim bildRaster As Leadtools.IRasterImage
        Dim img As Image
        Dim text As String
        ' Insets the page bounds by the four margins, converted from millimetres with
        ' sf.MMZoll(...) * 100.
        rec = RectangleF.FromLTRB(e.PageBounds.Left + sf.MMZoll(druckRandLinks) * 100, e.PageBounds.Top + sf.MMZoll(druckRandOben) * 100, _
                                  e.PageBounds.Right - sf.MMZoll(druckRandRechts) * 100, e.PageBounds.Bottom - sf.MMZoll(druckRandUnten) * 100)
        ' Header and footer take one line each off the picture area.
        If druckKopfzeile > "" Then
            e.Graphics.DrawString(druckKopfzeile, font, Brushes.Black, rec.X, rec.Y)
            ' The header is drawn at the top of the inset area, and the picture area then starts
            ' two line heights lower.
            rec.Y += font.GetHeight(e.Graphics) * 2
            rec.Height -= font.GetHeight(e.Graphics) * 2
        End If
        If druckFußzeile > "" Then
            ' The footer takes two line heights off the bottom and is drawn one line height below
            ' the new bottom, inside the space it freed.
            rec.Height -= font.GetHeight(e.Graphics) * 2
            e.Graphics.DrawString(druckFußzeile, font, Brushes.Black, rec.X, rec.Bottom + font.GetHeight(e.Graphics))
        End If
        ' A near-square grid: for 5 pictures, Sqrt(5) is about 2.24, so 3 columns, and 5 / 3 is
        ' about 1.67, so 2 rows; for 4 pictures, 2 by 2.
        spalten = CInt(Math.Ceiling(Math.Sqrt(druckBildAnzahl)))
        zeilen = CInt(Math.Ceiling(druckBildAnzahl / spalten))
        ' Cell size is the area less the gaps, divided evenly; e.g. a width of 700 with 3 columns
        ' and a gap of 20 units gives (700 - 2 * 20) / 3 = 220.
        zelle.Width = (rec.Width - (spalten - 1) * sf.MMZoll(druckBildAbstandX) * 100) / spalten
        zelle.Height = (rec.Height - (zeilen - 1) * sf.MMZoll(druckBildAbstandY) * 100) / zeilen
        ' n counts pictures on this page and starts at 0 on every call, since it is a local.
        For i = druckNächstes + 1 To ClassThumbBild.count
            If bild(i).selektiert Then
                ' The page is full only when another selected picture is waiting, so i then points
                ' at a picture for the next page.
                If n = druckBildAnzahl Then Exit For
                ' Cell n is placed left to right, then top to bottom; e.g. with 3 columns, n = 4
                ' is column 4 Mod 3 = 1 and row 4 \ 3 = 1.
                zelle.X = rec.X + (n Mod spalten) * (zelle.Width + sf.MMZoll(druckBildAbstandX) * 100)
                zelle.Y = rec.Y + (n \ spalten) * (zelle.Height + sf.MMZoll(druckBildAbstandY) * 100)
                text = ""
                ' The caption is built from the optional title line and the optional file name; it
                ' may be empty.
                If druckBildtitel And bild(i).ExifTitel > "" Then text = bild(i).ExifTitel & vbNewLine
                If druckDateiname Then text &= bild(i).filename
                platz = zelle
                ' The caption height, measured at the cell width, is taken off the bottom of the
                ' cell so the text fits under the picture.
                platz.Height -= e.Graphics.MeasureString(text, font, CInt(zelle.Width)).Height
                bildRaster = bild(i).load()
                ' The picture is loaded at full size for printing and reached as a GDI+ Image;
                ' both are disposed once drawing is done.
                img = bildRaster.CreateGdiPlusGraphics.Image
                ' The result of sf.recEinpassen for the image size replaces platz and is the
                ' rectangle used for the shadow, the picture and the frame.
                platz = sf.recEinpassen(platz, img.Size)
                If druckSchatten Then
                    ' The shadow is filled first so the picture drawn next covers all of it except
                    ' the offset edge.
                    e.Graphics.FillRectangle(Brushes.Gray, platz.X + sf.MMZoll(druckSchattenStärke) * 100, platz.Y + sf.MMZoll(druckSchattenStärke) * 100, platz.Width, platz.Height)
                End If
                e.Graphics.DrawImage(img, platz)
                If druckRahmenEinfach Then
                    e.Graphics.DrawRectangle(New Pen(Color.Black, druckRahmenStärke), platz.X, platz.Y, platz.Width, platz.Height)
                End If
                ' The caption fills the space from the picture's bottom to the cell's bottom,
                ' wrapping at the cell width.
                e.Graphics.DrawString(text, font, Brushes.Black, New RectangleF(zelle.X, platz.Bottom, zelle.Width, zelle.Bottom - platz.Bottom))
                img.Dispose()
                bildRaster.Dispose()
                druckNächstes = i
                n += 1
            End If
        Next
        ' After a break at a full page, i is at most count and another page follows; after the
        ' loop runs out, i is count + 1 and printing ends.
        e.HasMorePages = i <= ClassThumbBild.count
        If Not e.HasMorePages Then druckNächstes = 0
    End Sub

#End Region
#End Region

#Region " Diverses "
    ''' <summary>
    ''' Clips rec in place to recclip, keeps it at least 5 by 5 pixels and draws it as a dashed
    ''' reversible frame; the caller gets the clipped rectangle back through ByRef.
    ''' </summary>
    Public Sub rubber(ByRef rec As System.Drawing.Rectangle, ByVal recclip As System.Drawing.Rectangle)

        Dim screenPos As Point

        Dim i, j As Integer
        ' clip to allowed range
        i = Math.Max(rec.X, recclip.X)
        j = Math.Max(rec.Y, recclip.Y)
        ' Moving the left or top edge inward shrinks the size by the same amount; e.g. rec
        ' (10,10,100,50) with recclip (20,0,80,200) becomes X 20, width 90.
        rec.Width -= i - rec.X
        rec.Height -= j - rec.Y
        rec.X = i
        rec.Y = j

        screenPos.X = formmain.PanelSeite.Width - 4
        screenPos.Y = formmain.PanelSeite.Height - 4
        ' The right and bottom edges are then clamped; in the example, Min(110, 100) = 100 gives
        ' width 80, and the height stays 50 since 60 is inside 200.
        i = Math.Min(rec.X + rec.Width, recclip.X + recclip.Width)
        j = Math.Min(rec.Y + rec.Height, recclip.Y + recclip.Height)
        rec.Width = i - rec.X
        rec.Height = j - rec.Y

        ' Verhindern, dass der Rahmen verschwindet
        If rec.Width < 5 Then rec.Width = 5
        If rec.Height < 5 Then rec.Height = 5

        ' DrawReversibleFrame takes screen coordinates and inverts the pixels, so drawing the same
        ' rectangle a second time removes the frame.
        ControlPaint.DrawReversibleFrame(rec, Color.Black, FrameStyle.Dashed)

    End Sub


    ''' <summary>
    ''' Opens the slideshow form modally; the call returns only when that form is closed.
    ''' </summary>
    Public Sub diashow()
        Dim frm As New FrmDiashow
        frm.ShowDialog()
    End Sub

#End Region
    ''' <summary>
    ''' Copies the current design colours onto formmain's controls; the values are assigned once, so
    ''' a later change to design shows only after another call.
    ''' </summary>
    Public Sub farbeSetzen()

        With formmain
            .BackColor = design.ColorToolbar
            ' The page panel takes its colour from anzeige.Color, not from the design.
            .PanelSeite.BackColor = anzeige.Color
            .TextBoxBildBreite.BackColor = design.ColorTextbox
            .TextBoxBilddatei.BackColor = design.ColorTextbox
            .TextBoxBildHöhe.BackColor = design.ColorTextbox
            ' These boxes get a variant of the textbox colour from sf.FarbeHeller with -25, which
            ' sets them apart from the boxes that use design.ColorTextbox directly.
            .TextBoxDateigröße.BackColor = sf.FarbeHeller(design.ColorTextbox, -25)
            .TextBoxErstellungsdatum.BackColor = sf.FarbeHeller(design.ColorTextbox, -25)
            .TextBoxOrdnerAnzahl.BackColor = sf.FarbeHeller(design.ColorTextbox, -25)
            .TextBoxOrdnerErstellung.BackColor = sf.FarbeHeller(design.ColorTextbox, -25)
            .TextBoxOrdnerGröße.BackColor = sf.FarbeHeller(design.ColorTextbox, -25)
            .TextBoxOrdnerName.BackColor = design.ColorTextbox
            .TextBoxBeschriften.BackColor = design.ColorTextbox
            .ComboBoxEinheit.BackColor = design.ColorTextbox
            .ComboBoxBildtyp.BackColor = design.ColorTextbox
            .ComboBoxBeschriftung.BackColor = design.ColorTextbox
            .ComboBoxFarbenanzahl.BackColor = design.ColorTextbox
            .ComboBoxBildrahmen.BackColor = design.ColorTextbox
            .ComboBoxÜbergangseffekt.BackColor = design.ColorTextbox
            .ComboBoxÜbergangEinzelbild.BackColor = design.ColorTextbox
            .ComboBoxMenüpunkt.BackColor = design.ColorTextbox
            .TrackBarDrehung.BackColor = design.ColorTextbox
            .TrackBarFarbintensität.BackColor = design.ColorTextbox
            .TrackBarHelligkeit.BackColor = design.ColorTextbox
            .TrackBarKontrast.BackColor = design.ColorTextbox
            .TrackBarScharf.BackColor = design.ColorTextbox
            ' Buttons use the toolbar colour, like the form background, rather than the textbox
            ' colour.
            .ButtonEchtvorschau.BackColor = design.ColorToolbar
            .ButtonÜbernehmen.BackColor = design.ColorToolbar
            .TextBoxVerzeichnis.BackColor = sf.FarbeHeller(design.ColorTextbox, -25)
            .TextBoxVerzeichnisDatei.BackColor = sf.FarbeHeller(design.ColorTextbox, -25)
            .TextBoxExifInfo.BackColor = sf.FarbeHeller(design.ColorTextbox, -25)
            .TextBoxExifAutor.BackColor = design.ColorTextbox
            .TextBoxExifStichwörter.BackColor = design.ColorTextbox
            .TextBoxExifTitel.BackColor = design.ColorTextbox
            .TextboxHintergrundmusik.BackColor = design.ColorTextbox
            .TextBoxFußzeile.BackColor = design.ColorTextbox
            .TextBoxKopfzeile.BackColor = design.ColorTextbox
            .TextBoxMenübild.BackColor = design.ColorTextbox
            .TextBoxMenütext.BackColor = design.ColorTextbox
            .TextBoxSoundBild.BackColor = design.ColorTextbox
            .NumericUpDownDiaAnzeigedauer.BackColor = design.ColorTextbox
            .NumericUpDownBildAnzeigedauer.BackColor = design.ColorTextbox
            .NumericUpDownÜberblendschritte.BackColor = design.ColorTextbox
            .PictureBoxHistogramm.BackColor = design.ColorTextbox

            'Label-Farben
            .LinkLabelBildtypÄndern.LinkColor = design.ColorLink
            .LinkLabelGrößeÄndern.LinkColor = design.ColorLink
            ' The two tree views are coloured like text boxes, although they sit among the link
            ' labels.
            .TreeViewArbeitsplatz.BackColor = design.ColorTextbox
            .TreeViewKatalog.BackColor = design.ColorTextbox
            .LinkLabelDiashow.LinkColor = design.ColorLink
            .LinkLabelDreheLinks.LinkColor = design.ColorLink
            .LinkLabelDreheRechts.LinkColor = design.ColorLink
            .LinkLabelHilfe.LinkColor = design.ColorLink
            .LinkLabelKatalog.LinkColor = design.ColorLink
            .LinkLabelLöschen.LinkColor = design.ColorLink
            .LinkLabelOrdner.LinkColor = design.ColorLink
            .LinkLabelRoteAugen.LinkColor = design.ColorLink
            .LinkLabelSpiegeln.LinkColor = design.ColorLink
            .LinkLabelSupport.LinkColor = design.ColorLink
            .LinkLabelUpdate.LinkColor = design.ColorLink
            .LinkLabelVerbesserungsvorschläge.LinkColor = design.ColorLink
            .LinkLabelVollbild.LinkColor = design.ColorLink
            .LinkLabelZuschneiden.LinkColor = design.ColorLink
            .LinkLabelZuschnitt14.LinkColor = design.ColorLink
            .LinkLabelZoomen.LinkColor = design.ColorLink
            .LinkLabelFreischalten.LinkColor = design.ColorLink
            .LinkLabelVollversion.LinkColor = design.ColorLink
            .LinkLabelRahmenSetzen.LinkColor = design.ColorLink
            .LinkLabelSound.LinkColor = design.ColorLink
            .LinkLabelMenübild.LinkColor = design.ColorLink
            .LinkLabelHintergrundmusik.LinkColor = design.ColorLink
            .LinklabelBildSounddatei.LinkColor = design.ColorLink
            .LinkLabelFontFußzeile.LinkColor = design.ColorLink
            .LinkLabelFontKopfzeile.LinkColor = design.ColorLink
            .LinkLabelDiashowExport.LinkColor = design.ColorLink
            .LinkLabel2.LinkColor = design.ColorLink
            .LinkLabelDiashowExport2.LinkColor = design.ColorLink
            ' The two workspace slideshow controls use the textbox colour like the other combo and
            ' numeric boxes.
            .ComboBoxÜbergangArbeitsplatz.BackColor = design.ColorTextbox
            .NumericUpDownAnzeigedauerArbeitsplatz.BackColor = design.ColorTextbox

        End With

    End Sub

End Class
