' Represents one picture on a thumbnail page: it keeps the file facts, the cell layout, the edit
' values and the loaded LEADTOOLS thumbnail, draws the picture onto formmain.PanelSeite and
' applies edits to the full-size file. Instances live in the global array bild, indexed by id. neu
' appends to it, the shared count holds the last used slot, and index and bild_select follow the
' selection. Drawing happens in two steps: paint lays out the cell and draws what is ready,
' handing unloaded ids to Pool.BildladenAdd, while load(breite, höhe) builds the scaled thumbnail
' and paintThread draws it once. Permanent edits follow the same path: load() for the full image,
' a lead operation, save(image), then refresh to rebuild the thumbnail. Most methods hold SyncLock
' Me, so these steps do not interleave on one instance.
Imports System.IO
Imports Leadtools
Imports Leadtools.Codecs
Imports Leadtools.ImageProcessing
Imports Leadtools.ImageProcessing.Color
Imports Leadtools.ImageProcessing.Effects
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.IntPtr
Imports System.ComponentModel
Imports System.Drawing.Text
Public Class ClassThumbBild

    ''' <summary>
    ''' The member order matters. Bildoptionen uses FileArt directly as
    ''' ComboBoxBildtyp.SelectedIndex and as the row of farbenAnzahl, and bildFormatÄndern picks its
    ''' row the same way, so reordering or inserting members shifts both.
    ''' </summary>
    Public Enum MyBildTyp
        JPG
        BMP
        TIF
        GIF
        RAW
    End Enum

    ''' <summary>
    ''' neu sets Original, and load(breite, höhe) sets Verknüpfung or Kopie depending on the file.
    ''' For Virtuell the edit values are applied by bearbeite on every load. For Verknüpfung and
    ''' Virtuell, deleteFile removes fileKatalog instead of the picture file.
    ''' </summary>
    Public Enum MyThumbBildart
        Original
        Verknüpfung
        Kopie
        Virtuell
    End Enum

    '------------Shared Var----------------------
    Private Shared share1 As Int32
    Private Shared share3 As Int32
    ''' <summary>
    ''' share1 backs count, share3 backs index and share2 backs locked. Because they are Shared,
    ''' they hold one value for the whole bild array, not one per picture.
    ''' </summary>
    Private Shared share2 As Boolean

    ''' <summary>
    ''' Highest slot used in bild. neu raises it before creating the instance, so with count = 5 the
    ''' next picture goes to bild(6) with id 6. clear resets it to 0, and loops such as
    ''' getSelectedCount run 1 To count.
    ''' </summary>
    Public Shared Property count() As Int32
        Get
            Return share1
        End Get
        Set(ByVal Value As Int32)
            share1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Id of the picture last selected through selektieren, or 0 after a deselection, because
    ''' assigning Nothing to an Int32 gives 0. Bildoptionen fills the picture fields only while it
    ''' is above 0.
    ''' </summary>
    Public Shared Property index() As Int32
        Get
            Return share3
        End Get
        Set(ByVal Value As Int32)
            share3 = Value
        End Set
    End Property

    '-----------nums---------------------------
    Private i1 As Int32
    Private i2 As Int32
    Private i3 As Int32
    Private i4 As Int32
    Private i5 As Int32
    Private i6 As Int32
    Private i7 As Int32
    Private i8 As Int32
    Private i9 As Int32
    Private i10 As Int32
    Private i11 As Int32
    Private i12 As Int32
    Private i13 As Int32
    Private i14 As Int32
    Private i15 As Int32
    Private i16 As Int32
    Private i17 As Int32
    Private i18 As Single
    Private i19 As Int32
    Private i20 As Int32
    Private i21 As Int32
    Private i22 As Int32


    ''' <summary>
    ''' neu sets this to the slot number in bild, so bild(id) is this instance. selektieren relies
    ''' on that to set bild_select.
    ''' </summary>
    Public Property id() As Int32
        Get
            Return i2
        End Get
        Set(ByVal Value As Int32)
            i2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Records anzeige.thumbGröße when a thumbnail load succeeds, so it tells which size class the
    ''' held image was made for.
    ''' </summary>
    Public Property größe() As Int32
        Get
            Return i3
        End Get
        Set(ByVal Value As Int32)
            i3 = Value
        End Set
    End Property
    ''' <summary>
    ''' x, y, breite and höhe form the cell rectangle in panel content coordinates, stored by paint.
    ''' paintThread, selektieren and selektierenAlle redraw from them without new layout input.
    ''' </summary>
    Public Property x() As Int32
        Get
            Return i4
        End Get
        Set(ByVal Value As Int32)
            i4 = Value
        End Set
    End Property
    Public Property y() As Int32
        Get
            Return i5
        End Get
        Set(ByVal Value As Int32)
            i5 = Value
        End Set
    End Property
    ''' <summary>
    ''' paint draws while this is at least 0, but paintThread and selektierenAlle draw only while it
    ''' is above 0. A picture that paint has never laid out keeps 0 and is skipped by those two.
    ''' </summary>
    Public Property breite() As Int32
        Get
            Return i6
        End Get
        Set(ByVal Value As Int32)
            i6 = Value
        End Set
    End Property
    Public Property höhe() As Int32
        Get
            Return i7
        End Get
        Set(ByVal Value As Int32)
            i7 = Value
        End Set
    End Property
    ''' <summary>
    ''' File length in bytes, updated whenever the file is loaded or rewritten. Bildoptionen shows
    ''' it divided by 1000 as Kb.
    ''' </summary>
    Public Property dateigröße() As Int32
        Get
            Return i8
        End Get
        Set(ByVal Value As Int32)
            i8 = Value
        End Set
    End Property
    ''' <summary>
    ''' schärfe, kontrast, helligkeit, farbintensität and drehung are edit values. bearbeite passes
    ''' each one to lead only when it is not 0, so 0 means untouched.
    ''' </summary>
    Public Property schärfe() As Int32
        Get
            Return i9
        End Get
        Set(ByVal Value As Int32)
            i9 = Value
        End Set
    End Property
    Public Property kontrast() As Int32
        Get
            Return i10
        End Get
        Set(ByVal Value As Int32)
            i10 = Value
        End Set
    End Property
    Public Property helligkeit() As Int32
        Get
            Return i11
        End Get
        Set(ByVal Value As Int32)
            i11 = Value
        End Set
    End Property
    Public Property farbintensität() As Int32
        Get
            Return i12
        End Get
        Set(ByVal Value As Int32)
            i12 = Value
        End Set
    End Property
    ''' <summary>
    ''' bearbeite divides this by 10 before using it as degrees for the crop margin, so a value of
    ''' 50 is handled there as 5 degrees.
    ''' </summary>
    Public Property drehung() As Int32
        Get
            Return i13
        End Get
        Set(ByVal Value As Int32)
            i13 = Value
        End Set
    End Property
    Public Property drehungGroß() As Int32
        Get
            Return i15
        End Get
        Set(ByVal Value As Int32)
            i15 = Value
        End Set
    End Property
    ''' <summary>
    ''' breiteBild and höheBild hold the pixel size of the full picture, as read from the codec or
    ''' set by größeÄndern, not the size of the thumbnail.
    ''' </summary>
    Public Property breiteBild() As Int32
        Get
            Return i16
        End Get
        Set(ByVal Value As Int32)
            i16 = Value
        End Set
    End Property
    Public Property höheBild() As Int32
        Get
            Return i17
        End Get
        Set(ByVal Value As Int32)
            i17 = Value
        End Set
    End Property
    ''' <summary>
    ''' Width divided by height of the image last loaded: the scaled thumbnail in load(breite,
    ''' höhe), the full picture in load().
    ''' </summary>
    Public Property verhältnisBild() As Single
        Get
            Return i18
        End Get
        Set(ByVal Value As Single)
            i18 = Value
        End Set
    End Property
    ''' <summary>
    ''' For a Virtuell picture, Bildoptionen shows these instead of breiteBild and höheBild, but
    ''' only when both are above 0.
    ''' </summary>
    Public Property breiteNeu() As Int32
        Get
            Return i19
        End Get
        Set(ByVal Value As Int32)
            i19 = Value
        End Set
    End Property
    Public Property höheNeu() As Int32
        Get
            Return i20
        End Get
        Set(ByVal Value As Int32)
            i20 = Value
        End Set
    End Property
    Public Property DiashowLänge() As Int32
        Get
            Return i21
        End Get
        Set(ByVal Value As Int32)
            i21 = Value
        End Set
    End Property
    ''' <summary>
    ''' Colour depth of the loaded image. save passes it to codec.Save, and Bildoptionen selects the
    ''' matching farbenAnzahl entry.
    ''' </summary>
    Public Property bitsPerPixel() As Int32
        Get
            Return i22
        End Get
        Set(ByVal Value As Int32)
            i22 = Value
        End Set
    End Property
    '------------enums----------------------
    Private bildart As MyThumbBildart
    Public Property art() As MyThumbBildart
        Get
            Return bildart
        End Get
        Set(ByVal Value As MyThumbBildart)
            bildart = Value
        End Set
    End Property


    '-------------recs-------------------

    Private Shared rec1 As Drawing.Rectangle
    Private rec2 As Drawing.Rectangle

    ''' <summary>
    ''' One selection rectangle shared by all instances. Bildoptionen clears it to an empty
    ''' rectangle before filling the form.
    ''' </summary>
    Public Shared Property recAuswahl() As Drawing.Rectangle
        Get
            Return rec1
        End Get
        Set(ByVal Value As Drawing.Rectangle)
            rec1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Part of the full picture to show in the thumbnail. When it is not empty, load(breite, höhe)
    ''' loads the whole file, crops to this rectangle and scales the result. zuschneiden, drehen and
    ''' spiegeln empty it because they change the picture geometry.
    ''' </summary>
    Public Property recZoom() As Drawing.Rectangle
        Get
            Return rec2
        End Get
        Set(ByVal Value As Drawing.Rectangle)
            rec2 = Value
        End Set
    End Property

    '----------Streams-------------
    Private myFileStream As FileStream

    '-----------------------twain----------
    Private dateiart As MyBildTyp


    '-------------Props----------------------

    '--------------Enum-------------
    Public Property FileArt() As MyBildTyp
        Get
            Return dateiart
        End Get
        Set(ByVal Value As MyBildTyp)
            dateiart = Value
        End Set
    End Property
    '---------------------------------
    Public Property file() As String
        Get
            Return s1
        End Get
        Set(ByVal Value As String)
            s1 = Value

            ' Setting file derives the other name fields. For "a.jpg" the extension becomes
            ' ".JPG", FileArt becomes JPG, filename "a.jpg" and fileNameOhneExt "a". An extension
            ' outside the five cases leaves FileArt at its previous value. erstellungsdatum
            ' receives CreationTime converted to a string in the current culture.
            Dim myfile As New IO.FileInfo(s1)
            extension = UCase(myfile.Extension)
            Select Case extension
                Case ".JPG"
                    FileArt = MyBildTyp.JPG
                Case ".BMP"
                    FileArt = MyBildTyp.BMP
                Case ".TIF"
                    FileArt = MyBildTyp.TIF
                Case ".GIF"
                    FileArt = MyBildTyp.GIF
                Case ".RAW"
                    FileArt = MyBildTyp.RAW
            End Select
            filename = myfile.Name
            fileNameOhneExt = Left(filename, Len(filename) - Len(extension))
            path = myfile.DirectoryName
            erstellungsdatum = myfile.CreationTime
        End Set
    End Property
    ''' <summary>
    ''' Directory of file, set by the file setter. Setting path alone does not change file.
    ''' </summary>
    Public Property path() As String
        Get
            Return s2
        End Get
        Set(ByVal Value As String)
            s2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Written only by save(p_file) in this class.
    ''' </summary>
    Public Property pathSave() As String
        Get
            Return s3
        End Get
        Set(ByVal Value As String)
            s3 = Value
        End Set
    End Property
    Public Property filename() As String
        Get
            Return s4
        End Get
        Set(ByVal Value As String)
            s4 = Value
        End Set
    End Property
    Public Property erstellungsdatum() As String
        Get
            Return s5
        End Get
        Set(ByVal Value As String)
            s5 = Value
        End Set
    End Property
    Public Property extension() As String
        Get
            Return s6
        End Get
        Set(ByVal Value As String)
            s6 = Value
        End Set
    End Property
    ''' <summary>
    ''' First field read by verknüpfungLaden for Kopie and Verknüpfung pictures.
    ''' </summary>
    Public Property verknüpfung() As String
        Get
            Return s7
        End Get
        Set(ByVal Value As String)
            s7 = Value
        End Set
    End Property
    ''' <summary>
    ''' Catalog file of the picture. deleteFile removes it for Verknüpfung and Virtuell, and
    ''' bildFormatÄndern rewrites it with the new path for Verknüpfung.
    ''' </summary>
    Public Property fileKatalog() As String
        Get
            Return s8
        End Get
        Set(ByVal Value As String)
            s8 = Value
        End Set
    End Property
    Public Property nodeFullPath() As String
        Get
            Return s9
        End Get
        Set(ByVal Value As String)
            s9 = Value
        End Set
    End Property
    Public Property fileNameOhneExt() As String
        Get
            Return s10
        End Get
        Set(ByVal Value As String)
            s10 = Value
        End Set
    End Property
    ''' <summary>
    ''' The Exif properties are filled by readExif as display strings and shown by Bildoptionen only
    ''' for JPG pictures.
    ''' </summary>
    Public Property ExifDatum() As String
        Get
            Return s11
        End Get
        Set(ByVal Value As String)
            s11 = Value
        End Set
    End Property
    Public Property ExifAutor() As String
        Get
            Return s12
        End Get
        Set(ByVal Value As String)
            s12 = Value
        End Set
    End Property
    Public Property ExifTitel() As String
        Get
            Return s13
        End Get
        Set(ByVal Value As String)
            s13 = Value
        End Set
    End Property
    Public Property ExifStichworte() As String
        Get
            Return s14
        End Get
        Set(ByVal Value As String)
            s14 = Value
        End Set
    End Property
    Public Property ExifBlende() As String
        Get
            Return s15
        End Get
        Set(ByVal Value As String)
            s15 = Value
        End Set
    End Property
    Public Property ExifZeit() As String
        Get
            Return s16
        End Get
        Set(ByVal Value As String)
            s16 = Value
        End Set
    End Property
    Public Property ExifEnfernung() As String
        Get
            Return s17
        End Get
        Set(ByVal Value As String)
            s17 = Value
        End Set
    End Property
    Public Property ExifBlitz() As String
        Get
            Return s18
        End Get
        Set(ByVal Value As String)
            s18 = Value
        End Set
    End Property
    Public Property ExifBildbeschreibung() As String
        Get
            Return s19
        End Get
        Set(ByVal Value As String)
            s19 = Value
        End Set
    End Property
    Public Property ExifKategorie() As String
        Get
            Return s20
        End Get
        Set(ByVal Value As String)
            s20 = Value
        End Set
    End Property
    Public Property ExifKamera() As String
        Get
            Return s21
        End Get
        Set(ByVal Value As String)
            s21 = Value
        End Set
    End Property

    '--------------bools--------------
    Private bool1 As Boolean
    Private bool2 As Boolean
    Private bool3 As Boolean
    Private bool4 As Boolean
    Private bool5 As Boolean
    Private bool6 As Boolean
    Private bool7 As Boolean
    Private bool8 As Boolean
    Private bool9 As Boolean
    Private bool10 As Boolean
    Private bool11 As Boolean
    Private bool12 As Boolean


    ''' <summary>
    ''' Cleared by delete and deleteFile and set again by refresh. paintThread and selektierenAlle
    ''' draw only pictures with this flag.
    ''' </summary>
    Public Property anzuzeigen() As Boolean
        Get
            Return bool1
        End Get
        Set(ByVal Value As Boolean)
            bool1 = Value
        End Set
    End Property
    ''' <summary>
    ''' True once load(breite, höhe) has stored a thumbnail in image. paint and paintThread also
    ''' need image to be non-Nothing before they draw the picture.
    ''' </summary>
    Public Property geladen() As Boolean
        Get
            Return bool2
        End Get
        Set(ByVal Value As Boolean)
            bool2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Marks that the current thumbnail has been drawn. paintThread draws only while this is False
    ''' and then sets it, so it draws once per load. vorschau and refresh reset it to force a
    ''' redraw.
    ''' </summary>
    Public Property gezeichnet() As Boolean
        Get
            Return bool3
        End Get
        Set(ByVal Value As Boolean)
            bool3 = Value
        End Set
    End Property
    Public Shared Property locked() As Boolean
        Get
            Return share2
        End Get
        Set(ByVal Value As Boolean)
            share2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Decides the gradient in every drawing method and is what the loops search when they look for
    ''' bild_select.
    ''' </summary>
    Public Property selektiert() As Boolean
        Get
            Return bool4
        End Get
        Set(ByVal Value As Boolean)
            bool4 = Value
        End Set
    End Property
    Public Property gespiegelt() As Boolean
        Get
            Return bool5
        End Get
        Set(ByVal Value As Boolean)
            bool5 = Value
        End Set
    End Property
    ''' <summary>
    ''' When set, load(breite, höhe) applies bearbeite to the thumbnail, as it also does for
    ''' echtvorschau and Virtuell.
    ''' </summary>
    Public Property bearbeiten() As Boolean
        Get
            Return bool8
        End Get
        Set(ByVal Value As Boolean)
            bool8 = Value
        End Set
    End Property
    ''' <summary>
    ''' selektieren and selektierenAlle skip the redraw for pictures with this flag.
    ''' </summary>
    Public Property übernehmen() As Boolean
        Get
            Return bool9
        End Get
        Set(ByVal Value As Boolean)
            bool9 = Value
        End Set
    End Property
    ''' <summary>
    ''' When selektieren deselects a picture with this flag, the edited thumbnail is dropped and
    ''' reloaded plain.
    ''' </summary>
    Public Property echtvorschau() As Boolean
        Get
            Return bool10
        End Get
        Set(ByVal Value As Boolean)
            bool10 = Value
        End Set
    End Property
    ''' <summary>
    ''' Set when load(breite, höhe) fails. While it is True, that method does not try to open the
    ''' file again.
    ''' </summary>
    Public Property fehlerBeimLaden() As Boolean
        Get
            Return bool11
        End Get
        Set(ByVal Value As Boolean)
            bool11 = Value
        End Set
    End Property


    '--------------strings-----------
    Private s1 As String
    Private s2 As String
    Private s3 As String
    Private s4 As String
    Private s5 As String
    Private s6 As String
    Private s7 As String
    Private s8 As String
    Private s9 As String
    Private s10 As String
    Private s11 As String
    Private s12 As String
    Private s13 As String
    Private s14 As String
    Private s15 As String
    Private s16 As String
    Private s17 As String
    Private s18 As String
    Private s19 As String
    Private s20 As String
    Private s21 As String


    '--------------Object-------------
    Private image1 As IRasterImage
    Private image2 As IRasterImage

    '============================================================= Properties ==============================================================================

    Public Property image() As IRasterImage
        Get
            Return image1
        End Get
        Set(ByVal Value As IRasterImage)
            image1 = Value
        End Set
    End Property
    ''' <summary>
    ''' image holds the thumbnail that is drawn. imagePuffer holds an unedited copy made by
    ''' vorschau, which selektieren(False) puts back and delete releases.
    ''' </summary>
    Public Property imagePuffer() As IRasterImage
        Get
            Return image2
        End Get
        Set(ByVal Value As IRasterImage)
            image2 = Value
        End Set
    End Property

    '======================================================== Paint =======================================================================================
    Public Function paint(ByVal gr As Graphics, ByVal p_x As Int32, ByVal p_y As Int32, ByVal p_breite As Int32, ByVal p_höhe As Int32)
        ' paint lays out one cell at the given position and size, draws its frame, and draws the
        ' thumbnail if one is loaded. The work runs under SyncLock Me, so a load on the same
        ' instance cannot replace image between the checks and the drawing.
        SyncLock Me
            ' AutoScrollPosition.Y is 0 or negative. With a panel 600 high scrolled down by 1000
            ' (Y = -1000), a cell is drawn when its bottom lies below 1000 and its top above 600 *
            ' 5 + 1000 = 4000, so drawing covers the view and five panel heights beyond its top.
            If Me.breite >= 0 And (p_y + p_höhe + formmain.PanelSeite.AutoScrollPosition.Y) > 0 Then
                If p_y < formmain.PanelSeite.Height * 5 - formmain.PanelSeite.AutoScrollPosition.Y Then
                    Try
                        ' The layout is kept on the instance, because paintThread, selektieren and
                        ' selektierenAlle redraw from these fields later.
                        Me.x = p_x
                        Me.y = p_y
                        Me.breite = p_breite
                        Me.höhe = p_höhe


                        Dim recGlow As New RectangleF
                        recGlow.X = p_x
                        recGlow.Y = p_y
                        recGlow.Width = p_breite
                        recGlow.Height = p_höhe

                        Dim recGDI As New Drawing.Rectangle
                        recGDI.X = p_x
                        recGDI.Y = p_y
                        recGDI.Width = p_breite
                        recGDI.Height = p_höhe

                        ' Both brushes are created on every call, but only one fills the cell,
                        ' chosen by selektiert. The gradient runs at 45 degrees across the cell.
                        Dim liniebrush As New LinearGradientBrush(recGlow, design.diaColor1, design.diaColor2, 45)
                        Dim liniebrushSelektiert As New LinearGradientBrush(recGlow, design.diaSelectColor1, design.diaSelectColor2, 45)
                        If selektiert Then
                            gr.FillRectangle(liniebrushSelektiert, p_x, p_y, p_breite, p_höhe)
                        Else
                            gr.FillRectangle(liniebrush, p_x, p_y, p_breite, p_höhe)
                        End If

                        ' White top and left edges with black right and bottom edges give the cell
                        ' a raised border. The black lines start one pixel in, so the corners stay
                        ' white.
                        gr.DrawLine(Pens.WhiteSmoke, recGlow.X, recGlow.Y, recGlow.Right, recGlow.Y)
                        gr.DrawLine(Pens.WhiteSmoke, recGlow.X, recGlow.Y, recGlow.X, recGlow.Bottom)
                        gr.DrawLine(Pens.Black, recGlow.Right, recGlow.Y + 1, recGlow.Right, recGlow.Bottom)
                        gr.DrawLine(Pens.Black, recGlow.X + 1, recGlow.Bottom, recGlow.Right, recGlow.Bottom)

                        ' Drawing the picture here sets gezeichnet, so a later paintThread for the
                        ' same load does nothing.
                        If geladen And Not IsNothing(image) Then
                            gezeichnet = True

                            ' Centres the image using integer division. A cell 200 wide and an
                            ' image 187 wide give (200 - 187) \ 2 = 6, so the image starts at p_x
                            ' + 6, and this frame starts one pixel earlier and is 189 wide.
                            recGlow.X = p_x + ((p_breite - image.Width) \ 2) - 1
                            recGlow.Y = p_y + ((p_höhe - image.Height) \ 2) - 1
                            recGlow.Width = image.Width + 2
                            recGlow.Height = image.Height + 2

                            ' The colours are the reverse of the cell border, so the picture looks
                            ' set into the cell.
                            gr.DrawLine(Pens.Black, recGlow.X, recGlow.Y, recGlow.Right, recGlow.Y)
                            gr.DrawLine(Pens.Black, recGlow.X, recGlow.Y, recGlow.X, recGlow.Bottom)
                            gr.DrawLine(Pens.WhiteSmoke, recGlow.Right, recGlow.Y, recGlow.Right, recGlow.Bottom)
                            gr.DrawLine(Pens.WhiteSmoke, recGlow.X, recGlow.Bottom, recGlow.Right, recGlow.Bottom)

                            recGDI.X = p_x + ((p_breite - image.Width) \ 2)
                            recGDI.Y = p_y + ((p_höhe - image.Height) \ 2)
                            recGDI.Width = image.Width
                            recGDI.Height = image.Height

                            ' The LEADTOOLS image is drawn through a GDI+ Image taken from its
                            ' graphics container, and that Image is disposed right after drawing.
                            Dim bild As Image = image.CreateGdiPlusGraphics.Image
                            gr.DrawImage(bild, recGDI)
                            bild.Dispose()
                        Else
                            ' Without a loaded thumbnail only the empty cell is drawn, and the id
                            ' is handed to Pool.BildladenAdd.
                            Pool.BildladenAdd(id)
                        End If
                    Catch ex As Exception
                        ' A failure is shown through MSG with the file name, and its message goes
                        ' to sf.fehlerLog with a tag naming this method.
                        MSG("Bildateifehler", "Beim Anzeigen der Bilddatei" & file & " ist ein Fehler aufgetreten! " & ex.ToString, "ok")
                        sf.fehlerLog("ClassBild-Paint 001" & vbNewLine & ex.Message)
                    End Try
                End If
            End If
        End SyncLock
    End Function
    ''' <summary>
    ''' paintThread draws the loaded thumbnail straight onto the panel from the layout stored by
    ''' paint. It is called by vorschau and refresh. Unlike paint, it fills the cell and frames the
    ''' picture but does not draw the outer cell border.
    ''' </summary>
    Public Function paintThread()
        SyncLock Me
            Try
                Dim grafik1 As Graphics
                grafik1 = formmain.PanelSeite.CreateGraphics
                ' Panel graphics start at the visible corner, while x and y are content
                ' coordinates. Translating by the scroll offset maps one onto the other.
                grafik1.TranslateTransform(formmain.PanelSeite.AutoScrollPosition.X, formmain.PanelSeite.AutoScrollPosition.Y)
                ' Each of these conditions stops the drawing on its own: no image, an image
                ' already drawn, a hidden picture, or a cell never laid out (breite 0).
                If geladen And Not IsNothing(image) And Not gezeichnet And anzuzeigen And breite > 0 Then
                    Dim recGlow As New RectangleF
                    recGlow.X = x
                    recGlow.Y = y
                    recGlow.Width = breite
                    recGlow.Height = höhe

                    Dim recGDI As New Drawing.Rectangle

                    Dim liniebrush As New LinearGradientBrush(recGlow, design.diaColor1, design.diaColor2, 45)
                    Dim liniebrushSelektiert As New LinearGradientBrush(recGlow, design.diaSelectColor1, design.diaSelectColor2, 45)
                    If selektiert Then
                        grafik1.FillRectangle(liniebrushSelektiert, x, y, breite, höhe)
                    Else
                        grafik1.FillRectangle(liniebrush, x, y, breite, höhe)
                    End If
                    recGlow.X = x + ((breite - image.Width) \ 2) - 1
                    recGlow.Y = y + ((höhe - image.Height) \ 2) - 1
                    recGlow.Width = image.Width + 2
                    recGlow.Height = image.Height + 2

                    grafik1.DrawLine(Pens.Black, recGlow.X, recGlow.Y, recGlow.Right, recGlow.Y)
                    grafik1.DrawLine(Pens.Black, recGlow.X, recGlow.Y, recGlow.X, recGlow.Bottom)
                    grafik1.DrawLine(Pens.WhiteSmoke, recGlow.Right, recGlow.Y, recGlow.Right, recGlow.Bottom)
                    grafik1.DrawLine(Pens.WhiteSmoke, recGlow.X, recGlow.Bottom, recGlow.Right, recGlow.Bottom)

                    recGDI.X = x + ((breite - image.Width) \ 2)
                    recGDI.Y = y + ((höhe - image.Height) \ 2)
                    recGDI.Height = image.Height
                    recGDI.Width = image.Width

                    Dim bild As Image = image.CreateGdiPlusGraphics.Image
                    grafik1.DrawImage(bild, recGDI)
                    bild.Dispose()
                    gezeichnet = True
                End If
            Catch ex As Exception
                MSG("Bildateifehler", "Beim Anzeigen der Bilddatei" & file & " ist ein Fehler aufgetreten! " & ex.ToString, "ok")
                sf.fehlerLog("ClassBild-PaintThrad 001" & vbNewLine & ex.Message)
            End Try
        End SyncLock
    End Function

    '===============================================================load======================================================================================
    Public Function load(ByVal p_breite, ByVal p_höhe)
        ' load(breite, höhe) builds the thumbnail for a cell of the given size. It resolves link
        ' and copy files, reads the picture facts and Exif data, and returns the shared count, not
        ' the image. The parameters are untyped, so the arithmetic on them is late-bound.
        SyncLock Me
            Dim sizeCommand As New SizeCommand
            Dim breitenc As Int32
            Dim höhec As Int32
            Dim fileold As String
            Dim myfile As FileInfo
            Dim codec As New RasterCodecs


            ' The border design.diaRand is taken off each side. A cell 200 by 150 with a border of
            ' 5 leaves 190 by 140 for the image.
            p_breite = p_breite - (design.diaRand * 2)
            p_höhe = p_höhe - (design.diaRand * 2)
            Try

                myfile = New FileInfo(filename)

                ' For a link file, the real picture path is the first field of the file, read with
                ' Input, and art becomes Verknüpfung.
                If UCase(myfile.Extension) = ".VÉRK" Then
                    '-------Ermitteln der Datei anhand eines Verknüpfungscodes------
                    FileOpen(1, file, OpenMode.Input)
                    Input(1, fileold)
                    FileClose(1)
                    art = MyThumbBildart.Verknüpfung
                Else
                    '------Ermitteln ob es eine Kopie ist-----------
                    If IO.File.Exists(Left(file, Len(file) - Len(extension)) & ".Kopi") Then
                        ' A sibling file with the same base name and the extension .Kopi marks the
                        ' picture as Kopie. The picture itself is still read from file.
                        art = MyThumbBildart.Kopie
                    End If
                    fileold = file
                End If

                '---------öffnen des Bildes----------------
                If IO.File.Exists(fileold) And (fehlerBeimLaden = False) Then
                    ' This block runs only when the resolved file exists and no earlier attempt
                    ' failed. Otherwise nothing changes and geladen keeps its value.
                    Dim mydatei As FileInfo
                    Dim info As CodecsImageInfo
                    Dim filezoom As IRasterImage

                    mydatei = New FileInfo(file)
                    Me.dateigröße = mydatei.Length
                    ' The width and height from GetInformation are those of the full picture and
                    ' give the aspect ratio used for fitting below.
                    info = codec.GetInformation(fileold, True)
                    If recZoom.IsEmpty = False Then
                        filezoom = codec.Load(fileold)
                    Else
                        ' The image is fitted by width first, then by height. A 4000 by 3000
                        ' picture in 190 by 140 gives 190 / (4000 / 3000) = 142.5, stored as 142
                        ' because Int32 conversion rounds half to even. That exceeds 140, so höhec
                        ' becomes 140 and breitenc becomes 140 * 1.333 = 186.7, stored as 187.
                        breitenc = p_breite
                        höhec = breitenc / (info.Width / info.Height)
                        If höhec > p_höhe Then
                            höhec = p_höhe
                            breitenc = höhec * (info.Width / info.Height)
                        End If
                        ' The codec is asked directly for an image of breitenc by höhec, so no
                        ' separate resize step follows on this path.
                        filezoom = codec.Load(fileold, breitenc, höhec, 0, 0, 0)
                    End If
                    ' breiteBild and höheBild come from info, which describes the full picture,
                    ' while verhältnisBild and bitsPerPixel come from the loaded image.
                    Me.breiteBild = info.Width
                    Me.höheBild = info.Height
                    Me.verhältnisBild = filezoom.Width / filezoom.Height
                    Me.bitsPerPixel = filezoom.BitsPerPixel

                    ' Exif data is read only for images whose OriginalFormat value lies strictly
                    ' between 95 and 99, that is 96, 97 or 98.
                    If (filezoom.OriginalFormat > 95) And (filezoom.OriginalFormat < 99) Then
                        readExif(fileold)
                    End If


                    ' With a zoom rectangle, the full picture is cropped first and then scaled by
                    ' the same fit-by-width-then-height rule, using the cropped aspect ratio.
                    If recZoom.IsEmpty = False Then
                        lead.zuschneiden(filezoom, recZoom)
                        breitenc = p_breite
                        höhec = breitenc / (filezoom.Width / filezoom.Height)
                        If höhec > p_höhe Then
                            höhec = p_höhe
                            breitenc = höhec * (filezoom.Width / filezoom.Height)
                        End If
                        sizeCommand.Flags = RasterSizeFlags.None
                        sizeCommand.Width = breitenc
                        sizeCommand.Height = höhec
                        sizeCommand.Run(filezoom)
                    End If

                    ' Edits are applied after scaling, so they work on the small image.
                    If bearbeiten Or echtvorschau Or art = MyThumbBildart.Virtuell Then
                        bearbeite(filezoom)
                    End If


                    ' image, geladen and größe are set only after every step above has succeeded.
                    ' On failure they keep their earlier values.
                    Me.image = filezoom
                    Me.geladen = True
                    Me.größe = anzeige.thumbGröße
                End If
            Catch ex As Exception

                Me.fehlerBeimLaden = True
                ' A link file that cannot be read must not keep file number 1 open.
                FileClose(1)
                sf.fehlerLog("ClassBild-Load 004" & vbNewLine & ex.Message)
            End Try
            ' Returns count whether or not loading worked. Success shows only in geladen and
            ' fehlerBeimLaden.
            Return Me.count
        End SyncLock
    End Function
    ''' <summary>
    ''' readExif reads a fixed set of Exif tags from page 1 of filereal and stores them as display
    ''' strings. On Error Resume Next makes a failing call continue with the next statement, so a
    ''' tag that cannot be read does not stop the others.
    ''' </summary>
    Public Sub readExif(ByVal filereal As String)
        Dim com As New RasterCommentMetadata
        Dim codec As New RasterCodecs

        On Error Resume Next
        com = codec.ReadComment(filereal, 1, RasterCommentMetadataType.Model)
        If Not IsNothing(com) Then
            Me.ExifKamera = com.ToAscii
        End If

        On Error Resume Next
        com = codec.ReadComment(filereal, 1, RasterCommentMetadataType.FNumber)
        If Not IsNothing(com) Then
            Dim data As RasterMetadataRational()
            data = com.ToRational
            If (Not data Is Nothing) Then
                Dim i As Integer
                Dim size As Integer
                Dim f As Single
                ' The f-number is stored as rationals. Each element overwrites ExifBlende, so the
                ' last one wins. 28/10 gives 2.8, shown with "f" as two decimals (2.80, with the
                ' culture's decimal separator). The array size also goes to the console.
                size = data.Length - 1
                Console.WriteLine(" Aperture: size = {0} ", size)
                For i = 0 To size
                    f = data(i).Numerator / data(i).Denominator
                    Me.ExifBlende = f.ToString("f")
                Next
            End If
        End If

        On Error Resume Next
        com = codec.ReadComment(filereal, 1, RasterCommentMetadataType.ExposureTime)
        If Not IsNothing(com) Then
            Dim data As RasterMetadataRational()
            data = com.ToRational
            If (Not data Is Nothing) Then
                Dim i As Integer
                For i = 0 To data.Length - 1
                    ' Exposure time is kept as the raw fraction, for example "1/125", again taking
                    ' the last element.
                    Me.ExifZeit = data(i).Numerator & "/" & data(i).Denominator
                Next
            End If
        End If

        On Error Resume Next
        com = codec.ReadComment(filereal, 1, RasterCommentMetadataType.DateTimeOriginal)
        If Not IsNothing(com) Then
            Me.ExifDatum = com.ToAscii()
        End If

        On Error Resume Next
        com = codec.ReadComment(filereal, 1, RasterCommentMetadataType.Flash)
        If Not IsNothing(com) Then
            ' Only a first Int16 value of exactly 1 shows "ein". Every other value shows "aus".
            If com.ToInt16()(0) = 1 Then
                Me.ExifBlitz = "ein"
            Else
                Me.ExifBlitz = "aus"
            End If
        End If

        On Error Resume Next
        com = codec.ReadComment(filereal, 1, RasterCommentMetadataType.SubjectDistance)
        If Not IsNothing(com) Then
            Dim data As RasterMetadataRational()
            data = com.ToRational
            If Not (data Is Nothing) Then
                Dim i As Integer
                For i = 0 To data.Length - 1
                    Dim y As Double
                    ' Numerator divided by denominator gives the distance, so 35/10 becomes "3.50
                    ' m".
                    y = data(i).Numerator / data(i).Denominator
                    Me.ExifEnfernung = y.ToString("f") & " m"
                Next
            End If
        End If

        On Error Resume Next
        com = codec.ReadComment(filereal, 1, RasterCommentMetadataType.Artist)
        If Not IsNothing(com) Then
            Me.ExifAutor = com.ToAscii()
        End If

        On Error Resume Next
        com = codec.ReadComment(filereal, 1, RasterCommentMetadataType.Description)
        If Not IsNothing(com) Then
            ' Description holds "title|keywords" (see ClassFoto.exifStichworte).
            Me.ExifTitel = Split(com.ToAscii(), "|")(0)
            ' Mid starts just after the title and the separator. For "Urlaub|Strand" the title is
            ' "Urlaub" and the keywords are "Strand". Without a separator, the whole text becomes
            ' the title and the keywords are empty.
            Me.ExifStichworte = Mid(com.ToAscii(), Len(Me.ExifTitel) + 2)
        End If


    End Sub

    '==============================================================spezielle Bildfunktionen =================================================================
    Public Function neu(ByVal p_file)
        '-------------------------------------------
        'neue Bildinstanz mit neuerId erzeugen
        '-------------------------------------------
        Me.count = Me.count + 1
        ' The array always keeps one slot beyond count: with count 6 it is resized to 0..7.
        ' Preserve keeps the existing instances.
        ReDim Preserve bild(Me.count + 1)
        bild(Me.count) = New ClassThumbBild
        ' The new instance gets its slot number as id. Setting file derives its name, path, type
        ' and creation date, and the diashow length comes from foto.diashowLängeStandard.
        With bild(Me.count)
            .id = Me.count
            .file = p_file
            .art = MyThumbBildart.Original
            .DiashowLänge = foto.diashowLängeStandard
        End With
        ' Returns the new id. Although neu is called on an instance, it only touches the shared
        ' count and the global bild array.
        Return Me.count
    End Function
    ''' <summary>
    ''' This overload only records p_file in pathSave and writes nothing to disk.
    ''' </summary>
    Public Function save(ByVal p_file)
        pathSave = p_file
    End Function
    ''' <summary>
    ''' selektieren selects or deselects this picture, redraws its cell on the panel at once, and
    ''' keeps bild_select on a selected picture. foto.RecAuswahlLöschen is called first in both
    ''' cases.
    ''' </summary>
    Public Function selektieren(ByVal p_an As Boolean)
        '------------------------------------------------------
        'selektieren / deselektieren der Bildinstanz
        '-------------------------------------------------------
        foto.RecAuswahlLöschen()

        ' Pictures marked übernehmen are not redrawn, but on deselection the bild_select search at
        ' the end still runs.
        If Not übernehmen Then
            Try
                'rec mit pos ermitteln
                Dim rec As RectangleF
                Dim rec2 As Drawing.Rectangle
                Dim grafik1 As Graphics
                ' rec is used for the border lines and rec2 for the picture. Both start as the
                ' stored cell.
                rec.X = Me.x
                rec.Y = Me.y
                rec.Width = Me.breite
                rec.Height = Me.höhe
                rec2.X = Me.x
                rec2.Y = Me.y
                rec2.Width = Me.breite
                rec2.Height = Me.höhe
                grafik1 = formmain.PanelSeite.CreateGraphics
                grafik1.TranslateTransform(formmain.PanelSeite.AutoScrollPosition.X, formmain.PanelSeite.AutoScrollPosition.Y)
                Dim liniebrush As New LinearGradientBrush(rec, design.diaColor1, design.diaColor2, 45)
                Dim liniebrushSelektiert As New LinearGradientBrush(rec, design.diaSelectColor1, design.diaSelectColor2, 45)

                '----bild erneuern-----------
                If p_an Then
                    Me.selektiert = True
                    ' Selecting makes this picture the shared index and sets bild_select to it
                    ' through its own slot in bild.
                    Me.index = Me.id
                    bild_select = Nothing
                    bild_select = bild(Me.id)
                    grafik1.FillRectangle(liniebrushSelektiert, Me.x, Me.y, Me.breite, Me.höhe)
                Else
                    Me.selektiert = False
                    ' Deselecting ends a preview: the unedited copy in imagePuffer replaces the
                    ' edited thumbnail, and the buffer is released. A buffer of width 0 is simply
                    ' dropped.
                    If Not IsNothing(imagePuffer) Then
                        If imagePuffer.Width > 0 Then
                            Me.image = imagePuffer.Clone
                            imagePuffer.Dispose()
                        End If
                        imagePuffer = Nothing
                    End If
                    ' A real-preview thumbnail is discarded and reloaded at the current size
                    ' class. echtvorschau is cleared first, so bearbeite runs on reload only if
                    ' bearbeiten or Virtuell applies.
                    If Me.echtvorschau Then
                        echtvorschau = False
                        geladen = False
                        image.Dispose()
                        image = Nothing
                        load(design(anzeige.thumbGröße, 1), design(anzeige.thumbGröße, 2))
                    End If
                    ' Deselecting sets index to 0 even if other pictures stay selected. The loop
                    ' below then repairs bild_select.
                    Me.index = Nothing
                    bild_select = Nothing
                    grafik1.FillRectangle(liniebrush, Me.x, Me.y, Me.breite, Me.höhe)
                End If

                grafik1.DrawLine(Pens.WhiteSmoke, rec.X, rec.Y, rec.Right, rec.Y)
                grafik1.DrawLine(Pens.WhiteSmoke, rec.X, rec.Y, rec.X, rec.Bottom)
                grafik1.DrawLine(Pens.Black, rec.Right, rec.Y + 1, rec.Right, rec.Bottom)
                grafik1.DrawLine(Pens.Black, rec.X + 1, rec.Bottom, rec.Right, rec.Bottom)

                If Me.geladen = True And Not IsNothing(Me.image) Then
                    Me.gezeichnet = True
                    rec.X = Me.x + ((Me.breite - Me.image.Width) \ 2) - 1
                    rec.Y = Me.y + ((Me.höhe - Me.image.Height) \ 2) - 1
                    rec.Width = Me.image.Width + 2
                    rec.Height = Me.image.Height + 2


                    grafik1.DrawLine(Pens.Black, rec.X, rec.Y, rec.Right, rec.Y)
                    grafik1.DrawLine(Pens.Black, rec.X, rec.Y, rec.X, rec.Bottom)
                    grafik1.DrawLine(Pens.WhiteSmoke, rec.Right, rec.Y, rec.Right, rec.Bottom)
                    grafik1.DrawLine(Pens.WhiteSmoke, rec.X, rec.Bottom, rec.Right, rec.Bottom)

                    rec2.X = Me.x + ((Me.breite - Me.image.Width) \ 2)
                    rec2.Y = Me.y + ((Me.höhe - Me.image.Height) \ 2)
                    rec2.Height = Me.image.Height
                    rec2.Width = Me.image.Width
                    Dim bild As Image = Me.image.CreateGdiPlusGraphics.Image
                    grafik1.DrawImage(bild, rec2)
                    bild.Dispose()
                End If
            Catch ex As Exception
                MSG("Bildateifehler", "Beim Anzeigen der Bilddatei" & file & " ist ein Fehler aufgetreten! " & ex.ToString, "ok")
                sf.fehlerLog("ClassBild-selektiern 001" & vbNewLine & ex.Message)
            End Try
        End If
        ' After a deselection, the still-selected picture with the lowest slot becomes
        ' bild_select, or bild_select is Nothing if none is left. The local index declared here
        ' hides the shared property.
        If Not p_an Then
            Dim i As Int32
            Dim index As Int32
            For i = 1 To count
                If bild(i).selektiert Then
                    index = i
                    Exit For
                End If
            Next
            If index > 0 Then
                bild_select = bild(index)
            Else
                bild_select = Nothing
            End If
        End If

    End Function
    ''' <summary>
    ''' selektierenAlle marks every picture that is shown, not übernehmen, and laid out, and redraws
    ''' each cell with the selection gradient. Afterwards bild_select points to the first picture
    ''' marked, or is Nothing if no picture qualified.
    ''' </summary>
    Public Function selektierenAlle()
        Dim i As Int32
        Dim j As Int32
        Dim rec As RectangleF
        Dim rec2 As Drawing.Rectangle
        Dim grafik1 As Graphics
        If Me.count > 0 Then
            For i = 1 To Me.count
                With bild(i)
                    If .anzuzeigen And Not .übernehmen And bild(i).breite > 0 Then
                        ' j = Nothing compares j with 0, so j takes only the first qualifying
                        ' slot.
                        If j = Nothing Then j = i
                        Try
                            rec.X = .x
                            rec.Y = .y
                            rec.Width = .breite
                            rec.Height = .höhe
                            rec2.X = .x
                            rec2.Y = .y
                            rec2.Width = .breite
                            rec2.Height = .höhe
                            ' A new panel Graphics is created for each picture and translated by
                            ' the scroll offset, as in paintThread.
                            grafik1 = formmain.PanelSeite.CreateGraphics
                            grafik1.TranslateTransform(formmain.PanelSeite.AutoScrollPosition.X, formmain.PanelSeite.AutoScrollPosition.Y)
                            Dim liniebrush As New LinearGradientBrush(rec, design.diaColor1, design.diaColor2, 45)
                            Dim liniebrushSelektiert As New LinearGradientBrush(rec, design.diaSelectColor1, design.diaSelectColor2, 45)

                            ' Each marked picture writes its id into the shared index, so after
                            ' the loop index holds the last one marked.
                            .selektiert = True
                            index = .id
                            bild_select = Nothing
                            bild_select = bild(Me.id)
                            grafik1.FillRectangle(liniebrushSelektiert, .x, .y, .breite, .höhe)

                            grafik1.DrawLine(Pens.WhiteSmoke, rec.X, rec.Y, rec.Right, rec.Y)
                            grafik1.DrawLine(Pens.WhiteSmoke, rec.X, rec.Y, rec.X, rec.Bottom)
                            grafik1.DrawLine(Pens.Black, rec.Right, rec.Y + 1, rec.Right, rec.Bottom)
                            grafik1.DrawLine(Pens.Black, rec.X + 1, rec.Bottom, rec.Right, rec.Bottom)

                            If .geladen = True And Not IsNothing(.image) Then
                                .gezeichnet = True
                                rec.X = .x + ((.breite - .image.Width) \ 2) - 1
                                rec.Y = .y + ((.höhe - .image.Height) \ 2) - 1
                                rec.Width = .image.Width + 2
                                rec.Height = .image.Height + 2

                                grafik1.DrawLine(Pens.Black, rec.X, rec.Y, rec.Right, rec.Y)
                                grafik1.DrawLine(Pens.Black, rec.X, rec.Y, rec.X, rec.Bottom)
                                grafik1.DrawLine(Pens.WhiteSmoke, rec.Right, rec.Y, rec.Right, rec.Bottom)
                                grafik1.DrawLine(Pens.WhiteSmoke, rec.X, rec.Bottom, rec.Right, rec.Bottom)

                                rec2.X = .x + ((.breite - .image.Width) \ 2)
                                rec2.Y = .y + ((.höhe - .image.Height) \ 2)
                                rec2.Height = .image.Height
                                rec2.Width = .image.Width
                                Dim bild As Image = .image.CreateGdiPlusGraphics.Image
                                grafik1.DrawImage(bild, rec2)
                                bild.Dispose()
                            End If
                        Catch ex As Exception
                            MSG("Bildateifehler", "Beim Selektieren der Bilddatei" & file & " ist ein Fehler aufgetreten! " & ex.ToString, "ok")
                            sf.fehlerLog("ClassBild-SelektierenAlle 001" & vbNewLine & ex.Message)
                        End Try

                    End If
                End With
            Next
        End If


        If j > 0 Then
            bild_select = bild(j)
        Else
            bild_select = Nothing
        End If
    End Function
    Public Function Bildoptionen(ByVal einzelbild As Boolean)

        '------------Formeinstellungen je nach Art-----------------------------
        Dim datum As String
        Dim i As Int32

        foto.RecAuswahlLöschen()
        recAuswahl = Nothing

        With formmain
            ' Only JPG pictures show the Exif fields. For all other types their labels and boxes
            ' are hidden.
            If Me.FileArt = MyBildTyp.JPG Then
                .TextBoxExifInfo.Text = ""


                If ExifKamera > "" Then

                    .TextBoxExifInfo.Text &= ExifKamera

                End If

                If ExifDatum > "" Then
                    ' ExifDatum is expected in the Exif form YYYY:MM:DD hh:mm:ss. The first ten
                    ' characters are rebuilt as DD.MM.YY from positions 9-10, 6-7 and 3-4, and the
                    ' last eight characters give the time.
                    datum = Left(ExifDatum, 10)
                    datum = Right(datum, 2) & "." & Mid(datum, 6, 2) & "." & Mid(datum, 3, 2)
                    .TextBoxExifInfo.Text &= vbNewLine & "Datum      " & datum

                End If

                If ExifDatum > "" Then
                    .TextBoxExifInfo.Text &= vbNewLine & "Uhrzeit    " & Right(ExifDatum, 8)

                End If

                If ExifBlende > "" Then
                    .TextBoxExifInfo.Text &= vbNewLine & "Blende     " & ExifBlende
                End If

                If ExifZeit > "" Then
                    .TextBoxExifInfo.Text &= vbNewLine & "Zeit       " & ExifZeit
                End If

                If ExifEnfernung > "" Then
                    .TextBoxExifInfo.Text &= vbNewLine & "Entfernung " & ExifEnfernung
                End If

                If ExifBlitz > "" Then
                    .TextBoxExifInfo.Text &= vbNewLine & "Blitz      " & ExifBlitz
                End If

                .TextBoxExifAutor.Text = ExifAutor
                .TextBoxExifTitel.Text = ExifTitel
                .TextBoxExifStichwörter.Text = ExifStichworte


                ' The Exif info box and its label are shown only when at least one line was added
                ' above.
                If .TextBoxExifInfo.Text > "" Then
                    .TextBoxExifInfo.Visible = True
                    .LabelExif.Visible = True
                Else
                    .TextBoxExifInfo.Visible = False
                    .LabelExif.Visible = False
                End If
                .LabelTitel.Visible = True

                .LabelStichworte.Visible = True
                .LabelAutor.Visible = True
                .TextBoxExifAutor.Visible = True
                .TextBoxExifStichwörter.Visible = True
                .TextBoxExifTitel.Visible = True

            Else
                .LabelTitel.Visible = False
                .LabelStichworte.Visible = False
                .LabelAutor.Visible = False
                .LabelExif.Visible = False
                .TextBoxExifAutor.Visible = False
                .TextBoxExifInfo.Visible = False
                .TextBoxExifStichwörter.Visible = False
                .TextBoxExifTitel.Visible = False
            End If


            '--------------allgemeine Einstellungen------------
            .LinkLabelGrößeÄndern.Visible = False
            .LinkLabelBildtypÄndern.Visible = False
            .ComboBoxEinheit.SelectedIndex = 0
            .CheckBoxVerhältnisGleich.Checked = True
            .CheckBoxVerhältnisGleich.Visible = False
            .ComboBoxEinheit.Visible = False

            '---------------Bildoptionen--------------------
            If index > 0 Then
                ' The picture fields are filled only while the shared index is above 0, that is,
                ' after a selection.
                tab.TabPageStatusÄndern(ClassTabPage.MyTabpage.Bild)
                ' The diashow parameters are set only when the current folder type is not
                ' Arbeitsplatz.
                If Not thumb(ClassThumbColl.SelectedIndex).ordnerTyp = ClassThumbColl.MyOrdnertyp.Arbeitsplatz Then
                    diashow.setParameterBild(bild_select.filename)
                End If

                ' The values come from bild_select rather than from this instance, so any instance
                ' can be used to call Bildoptionen.
                .TextBoxBilddatei.Text = bild_select.fileNameOhneExt
                .TextBoxVerzeichnisDatei.Text = bild_select.file
                ' Shows the size in Kb with digit grouping: 1,234,567 bytes appear as "1,235 Kb",
                ' with the culture's group separator.
                .TextBoxDateigröße.Text = Format(bild_select.dateigröße / 1000, "###,###,##0") & " Kb"
                .TextBoxErstellungsdatum.Text = bild_select.erstellungsdatum
                .TextBoxBildBreite.Text = bild_select.breiteBild
                .TextBoxBildHöhe.Text = bild_select.höheBild
                .ComboBoxBildtyp.SelectedIndex = bild_select.FileArt
                .ComboBoxFarbenanzahl.Items.Clear()
                i = 0
                ' Lists the depths in the farbenAnzahl row of the file type, up to the first value
                ' that is not above 0. The entry equal to bitsPerPixel is selected. After
                ' Items.Clear, a depth not in the row leaves no entry selected.
                While farbenAnzahl(bild_select.FileArt, i) > 0
                    .ComboBoxFarbenanzahl.Items.Add(farbenAnzahl(bild_select.FileArt, i) & " Bits/Pixel")
                    If bitsPerPixel = farbenAnzahl(bild_select.FileArt, i) Then .ComboBoxFarbenanzahl.SelectedIndex = i
                    i = i + 1
                End While


                ' A Virtuell picture keeps its edit values, so they are shown on the track bars.
                ' For any other picture, the edit values of every selected picture and the track
                ' bars are reset to 0.
                If bild_select.art = MyThumbBildart.Virtuell Then

                    '--------------Bearbeitungskriterien zuweisen ---------------------------
                    .TrackBarScharf.Value = bild_select.schärfe
                    .TrackBarKontrast.Value = bild_select.kontrast
                    .TrackBarHelligkeit.Value = bild_select.helligkeit
                    .TrackBarDrehung.Value = bild_select.drehung
                    .TrackBarFarbintensität.Value = bild_select.farbintensität

                    If Me.breiteNeu > 0 And Me.höheNeu > 0 Then
                        .TextBoxBildBreite.Text = bild_select.breiteNeu
                        .TextBoxBildHöhe.Text = bild_select.höheNeu
                    End If
                Else
                    For i = 0 To count
                        If bild(i).selektiert Then
                            With bild(i)
                                .gespiegelt = False
                                .drehung = 0
                                .drehungGroß = 0
                                .farbintensität = 0
                                .helligkeit = 0
                                .kontrast = 0
                                .schärfe = 0
                            End With
                        End If
                    Next
                    formmain.TrackBarScharf.Value = 0
                    formmain.TrackBarKontrast.Value = 0
                    formmain.TrackBarHelligkeit.Value = 0
                    formmain.TrackBarDrehung.Value = 0
                    formmain.TrackBarFarbintensität.Value = 0

                End If
            End If

            formmain.ButtonEchtvorschau.Enabled = False
            formmain.ButtonÜbernehmen.Enabled = False
            ' The zoom-out entries are enabled only while this picture has a zoom rectangle.
            If Not recZoom.IsEmpty Then
                formmain.MenuItemZoomAus.Enabled = True

                formmain.LinkLabelZoomAus.Visible = True
                formmain.LinkLabelZoomAus.Enabled = True
            Else
                formmain.MenuItemZoomAus.Enabled = False

                formmain.LinkLabelZoomAus.Visible = False
                formmain.LinkLabelZoomAus.Enabled = False

            End If
        End With

        ' The histogram picture box is redrawn only when the right-hand tab with index 3 is
        ' selected.
        If tab.TabpageRechtsSelect = 3 Then
            formmain.PictureBoxHistogramm.Refresh()
        End If

    End Function

    '=========================================================== Bildbearbeitung=================================================================================================================
    Public Function deleteFile()
        '------------Informationsdatei löschen - und Datei wird in den Papierkorb verschoben-------------
        SyncLock Me
            ' deleteFile removes the file behind the picture and hides the picture. Any error in
            ' the outer Try is swallowed, so nothing is reported. The first step resets the file
            ' attributes to Archive, so a read-only file no longer blocks deletion, and its own
            ' errors are ignored.
            Try
                Try
                    If IO.File.GetAttributes(Me.file) Then
                        IO.File.SetAttributes(Me.file, IO.FileAttributes.Archive)
                    End If
                Catch
                End Try

                ' For Verknüpfung and Virtuell only the catalog file is deleted and the picture
                ' file stays. Every other kind deletes the picture file itself.
                If Me.art = MyThumbBildart.Verknüpfung Or Me.art = MyThumbBildart.Virtuell Then
                    If IO.File.GetAttributes(Me.fileKatalog) Then IO.File.Delete(Me.fileKatalog)
                Else
                    If IO.File.GetAttributes(Me.file) Then IO.File.Delete(Me.file)
                End If

                ' The instance stays in bild and count does not change. The picture is only
                ' hidden, deselected and its thumbnail released.
                Me.anzuzeigen = False
                Me.selektiert = False
                If Me.geladen Then
                    Me.image.Dispose()
                    Me.geladen = False
                End If
                tab.TabPageStatusÄndern(ClassTabPage.MyTabpage.Ordner)
            Catch
            End Try
        End SyncLock
    End Function
    Public Function delete()
        '-------------------------------------------------
        'Bild anzeigen und gegebenenfalls selektieren(false)
        '-----------------------------------------------------
        SyncLock Me
            ' delete hides and deselects the picture and releases both the thumbnail and the
            ' preview buffer, without touching any file.
            Me.anzuzeigen = False
            Me.selektiert = False
            If Me.geladen Then
                Me.image.Dispose()
                Me.geladen = False
            End If
            If Not IsNothing(Me.imagePuffer) Then
                Me.imagePuffer.Dispose()
                Me.imagePuffer = Nothing
            End If
        End SyncLock
    End Function
    Public Function clear()
        '-------------------------------------------
        'alle Picture Instanzen löschen
        '-------------------------------------------
        count = 0
        ' After clear the array holds slots 0 and 1 with their old contents, and the next neu
        ' overwrites slot 1.
        ReDim Preserve bild(count + 1)
    End Function
    Public Function vorschau()
        '------------------------------------------------
        'Vorschau der Bearbeitung auf die File anzeigen
        '--------------------------------------------------
        Try
            ' imagePuffer keeps the unedited thumbnail. The first preview stores a copy, and later
            ' previews restore image from it before editing, so each preview starts from the
            ' original thumbnail and edits do not pile up. A buffer of width 0 is refilled from
            ' image.
            If IsNothing(imagePuffer) And Not IsNothing(image) Then
                imagePuffer = Me.image.Clone
            Else
                If imagePuffer.Width > 0 Then
                    image = imagePuffer.Clone
                Else
                    imagePuffer = image.Clone
                End If
            End If

            ' gezeichnet is cleared so that paintThread draws the edited thumbnail. Errors here go
            ' only to sf.fehlerLog.
            bearbeite(image)
            Me.gezeichnet = False
            paintThread()
        Catch ex As Exception
            sf.fehlerLog("Bild-Vorschau" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' übernehme makes the current edit values permanent. It drops the preview buffer, loads the
    ''' full picture, edits it with bearbeite, saves it over the file and rebuilds the thumbnail
    ''' with refresh. The full image is disposed after the Try on both success and failure.
    ''' </summary>
    Public Function übernehme()
        '---------------------------------------------------------
        'Bild wird dauerhaft bearbeitet (neu geladen + abgespeichert)
        '-------------------------------------------------------------
        SyncLock Me
            Dim codec As RasterCodecs
            Dim filezoom As IRasterImage
            codec = New RasterCodecs
            Try
                If Not IsNothing(imagePuffer) Then
                    imagePuffer.Dispose()
                    imagePuffer = Nothing
                End If
                ' load() without arguments is the full-size loader further down, not the thumbnail
                ' loader.
                filezoom = load()
                bearbeite(filezoom)
                save(filezoom)
                refresh()
            Catch ex As Exception
                MSG("Fehler bei der Bildbearbeitung (Bild/Übernehmen)", Err.Description, "ok")
                sf.fehlerLog("ClassBild-Übernehmen 001" & vbNewLine & ex.Message)
            End Try
            If Not IsNothing(filezoom) Then filezoom.Dispose()

        End SyncLock
    End Function

    ''' <summary>
    ''' bearbeite changes the given image in place, in a fixed order: sharpness, contrast,
    ''' brightness, colour intensity, rotation with crop, then mirroring. It is used for both
    ''' thumbnails and full pictures.
    ''' </summary>
    Public Function bearbeite(ByVal imagelead As IRasterImage)
        '----------------------------------------------------------------
        'Bildeinstellungen (in lead) verändern
        '----------------------------------------------------------------
        If Not schärfe = 0 Then lead.Schärfe(imagelead, schärfe)
        If Not kontrast = 0 Then lead.Kontrast(imagelead, kontrast)
        If Not helligkeit = 0 Then lead.Helligkeit(imagelead, helligkeit)
        If Not farbintensität = 0 Then lead.Farbintensität(imagelead, farbintensität)
        If Not drehung = 0 Then
            lead.drehen(imagelead, drehung)
            Dim codec As New RasterCodecs
            Dim drehungneu As Single
            Dim punktec As Int32
            Dim rec As New Rectangle
            ' The crop removes a margin that grows with the angle. With drehung 50 and an image
            ' 187 by 140: 5 degrees, tan 5° ≈ 0.0875, times 187 ≈ 16.4, plus 1 gives 17. The crop
            ' then starts at 17,17 and is 153 by 106.
            drehungneu = drehung / 10
            If drehungneu < 0 Then drehungneu = drehungneu * -1
            punktec = Math.Tan(drehungneu * (Math.PI / 180)) * Math.Max(imagelead.Width, imagelead.Height) + 1
            rec.X = punktec
            rec.Y = punktec
            rec.Width = imagelead.Width - 2 * punktec
            rec.Height = imagelead.Height - 2 * punktec
            Try
                ' Any error from the crop is ignored.
                lead.zuschneiden(imagelead, rec)
            Catch
            End Try
        End If

        If Me.gespiegelt Then lead.spiegeln(imagelead)

    End Function

    '---------------------------------------------------alle Bildeigenschaften aktualisieren, Exit-Daten lesen...----------------------
    Public Sub verknüpfungLaden()
        ' For Kopie the companion file is read instead. "a.jpg" with extension ".JPG" gives
        ' "a.Kopi". The first field is stored in verknüpfung only for Kopie and Verknüpfung.
        ' Opening for input throws if the file does not exist, reading throws if it is empty;
        ' file number 1 is closed again either way.
        Dim dat As String
        dat = Me.file
        If Me.art = MyThumbBildart.Kopie Then dat = Left(dat, Len(dat) - Len(Me.extension)) & ".Kopi"

        FileOpen(1, dat, OpenMode.Input)
        Try
            If Me.art = MyThumbBildart.Kopie Or Me.art = MyThumbBildart.Verknüpfung Then
                ' Input can write back into the property because VB copies a ByRef property
                ' argument back after the call.
                Input(1, Me.verknüpfung)
            End If
        Finally
            FileClose(1)
        End Try
    End Sub
    ''' <summary>
    ''' load() reads the full picture from file, updates breiteBild, höheBild, dateigröße and
    ''' verhältnisBild from it, and returns it. The caller owns the image and must dispose it. The
    ''' result is Nothing when the file is missing or loading throws.
    ''' </summary>
    Public Function load() As IRasterImage
        '-----------------------------------------------------
        'original Bild laden
        '-----------------------------------------------------
        SyncLock Me
            Dim filelead As IRasterImage
            Dim codec As RasterCodecs

            Try
                codec = New RasterCodecs
                ' comments is cleared on every full load, before anything is read.
                comments.Clear()

                '-----------------alle Bildeigenschaften aktualisieren-------------------------
                If IO.File.Exists(Me.file) Then
                    ' The picture is decoded at full size here, unlike in the thumbnail path.
                    filelead = codec.Load(Me.file)
                    Me.breiteBild = filelead.Width
                    Me.höheBild = filelead.Height
                    Dim mydatei As New FileInfo(Me.file)
                    Me.dateigröße = mydatei.Length

                    Me.verhältnisBild = filelead.Width / filelead.Height

                    If Not IsNothing(filelead) Then

                        ' A Virtuell picture gets its edits on every full load, so the returned
                        ' image already carries them.
                        If Me.art = MyThumbBildart.Virtuell Then bearbeite(filelead)

                        ' For the same OriginalFormat range as in load(breite, höhe), the comments
                        ' are read into lead.comments, and save writes them back after an ExifJpeg
                        ' save.
                        If (filelead.OriginalFormat > 95) And (filelead.OriginalFormat < 99) Then
                            lead.comments = lead.readComments(Me.file)
                        End If

                        Return filelead
                    End If
                End If
            Catch ex As Exception
                MSG("Bildladefehler", "Die Datei " & Me.file & " konnte nicht geladen werden! " & ex.ToString, "ok")
                sf.fehlerLog("ClassBild-Load 006" & vbNewLine & ex.Message)
            End Try
        End SyncLock
    End Function
    ''' <summary>
    ''' save(image) writes the image over file in the format given by FileArt and the depth
    ''' bitsPerPixel, after passing id and file to undo.UndoAdd. An image of width 0 is not saved.
    ''' Errors are shown to the user and not passed on to the caller.
    ''' </summary>
    Public Sub save(ByVal imageLead As IRasterImage)
        '-------------------------------------------------------
        'Bild wird nach Bearbeitung (der beigefügten Instanz) gespeichert
        '--------------------------------------------------------------------------
        SyncLock Me
            Dim codec As RasterCodecs
            Dim bildformat As RasterImageFormat
            Dim bildtyp As MyBildTyp

            codec = New RasterCodecs
            ' For example, a Kompression of 3 gives -4 here.
            codec.Options.Jpeg.Save.CmpQualityFactorPredefined = -foto.Kompression - 1
            Try
                If imageLead.Width > 0 Then
                    '-----------------------------benötigte Dateiinfos zwischenspeichern----------------------------
                    undo.UndoAdd(Me.id, Me.file)
                    '-------------------Format-----------------------------
                    Select Case Me.FileArt
                        ' For JPG, a Kompression setting from 0 to 7 selects a QualityFactor from
                        ' 2 to 200. Any other value leaves the codec's default.
                        Case MyBildTyp.JPG
                            If foto.Kompression = 0 Then
                                codec.Options.Jpeg.Save.QualityFactor = 2
                            ElseIf foto.Kompression = 1 Then
                                codec.Options.Jpeg.Save.QualityFactor = 5
                            ElseIf foto.Kompression = 2 Then
                                codec.Options.Jpeg.Save.QualityFactor = 10
                            ElseIf foto.Kompression = 3 Then
                                codec.Options.Jpeg.Save.QualityFactor = 15
                            ElseIf foto.Kompression = 4 Then
                                codec.Options.Jpeg.Save.QualityFactor = 25
                            ElseIf foto.Kompression = 5 Then
                                codec.Options.Jpeg.Save.QualityFactor = 50
                            ElseIf foto.Kompression = 6 Then
                                codec.Options.Jpeg.Save.QualityFactor = 100
                            ElseIf foto.Kompression = 7 Then
                                codec.Options.Jpeg.Save.QualityFactor = 200
                            End If
                            bildformat = RasterImageFormat.ExifJpeg
                        Case MyBildTyp.BMP
                            bildformat = RasterImageFormat.Bmp
                        Case MyBildTyp.GIF
                            bildformat = RasterImageFormat.Gif
                        Case MyBildTyp.TIF
                            bildformat = RasterImageFormat.Tif
                        Case MyBildTyp.RAW
                            bildformat = RasterImageFormat.Raw    'definiertes Rohformat
                    End Select
                    Try
                        If IO.File.GetAttributes(Me.file) Then
                            IO.File.SetAttributes(Me.file, IO.FileAttributes.Archive)
                        End If
                    Catch
                    End Try

                    ' A failed save is passed on to the Catch below, which tells the user.
                    If Not IO.File.Exists(Me.file) Then
                        Try
                            codec.Save(imageLead, Me.file, bildformat, Me.bitsPerPixel)
                        Catch
                            Throw
                        End Try
                    Else
                        If IO.File.GetAttributes(Me.file) Then
                            Try
                                codec.Save(imageLead, Me.file, bildformat, Me.bitsPerPixel)
                            Catch
                                Throw
                            End Try
                        End If
                    End If

                    ' Comments read by the last load() are written back only for JPG output, and
                    ' only when there are any.
                    If bildformat = RasterImageFormat.ExifJpeg Then
                        If lead.comments.Count > 0 Then lead.writeComments(Me.file, lead.comments)
                    End If
                End If
            Catch ex As Exception
                MSG("Bildspeichernfehler", "Beim speichern der Bilddatei " & Me.file & " ist ein Fehler aufgetreten! " & ex.ToString, "ok")
                sf.fehlerLog("ClassBild-Save 001" & vbNewLine & ex.Message)
            End Try
        End SyncLock
    End Sub
    ''' <summary>
    ''' zuschneiden crops the full picture to rec, given in pixels of the full picture, and saves
    ''' it. An empty rec only triggers refresh. When recOK rejects rec, nothing is saved.
    ''' </summary>
    Public Sub zuschneiden(ByVal rec As Rectangle)
        '------------------------------------------------
        'Bild wird zugeschnitten
        '---------------------------------------------------
        SyncLock Me
            If rec.IsEmpty = False Then
                ' As in drehen, recZoom is cleared: it no longer fits the cropped picture.
                Me.recZoom = Nothing
                Dim codec As RasterCodecs
                Dim image As IRasterImage
                codec = New RasterCodecs
                Try
                    image = load()
                    If recOK(image, rec) Then
                        lead.zuschneiden(image, rec)
                        save(image)
                    End If
                Catch ex As Exception
                    MSG("Fehler bei der Bildbearbeitung (Bild/Übernehmen)", Err.Description, "ok")
                    sf.fehlerLog("ClassBild-Zuschneiden 001" & vbNewLine & ex.Message)
                End Try
                If Not IsNothing(image) Then image.Dispose()
            End If
            ' refresh runs even when nothing was saved, so the thumbnail is always rebuilt.
            refresh()
        End SyncLock
    End Sub
    ''' <summary>
    ''' roteAugenEntfernen follows the same load, check, save and refresh path as zuschneiden,
    ''' passing rec to lead.roteAugenEntfernen. Unlike zuschneiden, it keeps recZoom.
    ''' </summary>
    Public Sub roteAugenEntfernen(ByVal rec As Rectangle)
        '------------------------------------------------
        'Rote AUgen entfernen
        '---------------------------------------------------
        SyncLock Me
            If rec.IsEmpty = False Then
                Dim codec As RasterCodecs
                Dim image As IRasterImage
                codec = New RasterCodecs
                Try
                    image = load()
                    If recOK(image, rec) Then
                        lead.roteAugenEntfernen(image, rec)
                        save(image)
                    End If
                Catch ex As Exception
                    MSG("Fehler bei der Bildbearbeitung (Bild/Übernehmen)", Err.Description, "ok")
                    sf.fehlerLog("ClassBild-Zuschneiden 001" & vbNewLine & ex.Message)
                End Try
                If Not IsNothing(image) Then image.Dispose()
            End If
            refresh()
        End SyncLock
    End Sub
    ''' <summary>
    ''' bildFormatÄndern rewrites the picture in a new format or colour depth under a name with the
    ''' new extension, then removes the old file. Nothing happens when both already match.
    ''' </summary>
    Public Sub bildFormatÄndern(ByVal bildtyp As MyBildTyp, ByVal bits As Int32)
        '-------------------------------------------------
        'Bildformat / bitrate wird verändert! Eine neues Bild wird mit den Bildeigenschaften erzeugt. Die alte Datei wird gelöscht
        '-------------------------------------------------
        SyncLock Me
            Dim endung As String
            Dim gefunden As Int32
            Dim spalte As Int32



            Try
                ' With Or, a change of type alone or of depth alone is enough to start the
                ' conversion.
                If Not Me.FileArt = bildtyp Or Not Me.bitsPerPixel = bits Then
                    Dim dateiinfo As FileInfo
                    Dim filelead As IRasterImage

                    filelead = load()
                    ' load() returns Nothing when the file is missing or cannot be read (a read
                    ' error it shows to the user): then nothing changes. The old file is deleted
                    ' only after the new one is written, below.
                    If IsNothing(filelead) Then Exit Try
                    Dim alt As String = Me.file

                    ' The requested depth is stored first. JPG, TIF and RAW then force 24, while
                    ' BMP and GIF keep the requested depth only if their farbenAnzahl row lists
                    ' it.
                    Me.bitsPerPixel = bits
                    Select Case bildtyp
                        Case MyBildTyp.JPG
                            endung = "JPG"
                            Me.bitsPerPixel = 24
                        Case MyBildTyp.BMP
                            endung = "BMP"
                            ' spalte and gefunden start at 0, and only one Case runs, so
                            ' each scan walks its row from the start. The row ends at the first
                            ' value that is not greater than 0.
                            Do While farbenAnzahl(MyBildTyp.BMP, spalte) > 0
                                If farbenAnzahl(MyBildTyp.BMP, spalte) = Me.bitsPerPixel Then
                                    gefunden = -1
                                End If
                                spalte = spalte + 1
                            Loop
                            ' When the requested depth is not in the row, the last value of the
                            ' row is used, because spalte has stopped one past it.
                            If gefunden = 0 Then
                                Me.bitsPerPixel = farbenAnzahl(MyBildTyp.BMP, spalte - 1)
                            End If
                        Case MyBildTyp.TIF
                            endung = "TIF"
                            Me.bitsPerPixel = 24
                        Case MyBildTyp.GIF
                            endung = "GIF"
                            Do While farbenAnzahl(MyBildTyp.GIF, spalte) > 0
                                If farbenAnzahl(MyBildTyp.GIF, spalte) = Me.bitsPerPixel Then
                                    gefunden = -1
                                End If
                                spalte = spalte + 1
                            Loop
                            If gefunden = 0 Then
                                Me.bitsPerPixel = farbenAnzahl(MyBildTyp.GIF, spalte - 1)
                            End If
                        Case MyBildTyp.RAW
                            endung = "RAW"
                            Me.bitsPerPixel = 24
                    End Select
                    ' Replaces the last three characters, so "a.jpg" becomes "a.BMP". The file
                    ' setter then updates FileArt and the name fields, so save uses the new
                    ' format.
                    Me.file = Left(Me.file, Len(Me.file) - 3) & endung
                    save(filelead)
                    ' Without a new file the picture keeps its old one. A new file under another
                    ' name replaces the old one; a name that differs only in case is the same file.
                    If Not IO.File.Exists(Me.file) Then
                        Me.file = alt
                    ElseIf String.Compare(alt, Me.file, True) <> 0 Then
                        IO.File.Delete(alt)
                    End If

                    ' After the swap, dateigröße is read from the file now in use, and refresh
                    ' rebuilds the thumbnail.
                    filelead.Dispose()
                    dateiinfo = New FileInfo(Me.file)
                    Me.dateigröße = dateiinfo.Length

                    refresh()
                    If Me.art = MyThumbBildart.Verknüpfung Then
                        Try
                            If IO.File.GetAttributes(Me.fileKatalog) Then
                                IO.File.SetAttributes(Me.fileKatalog, IO.FileAttributes.Archive)
                            End If
                        Catch
                        End Try
                        Try
                            ' For a link, the catalog file is rewritten with the new path.
                            ' WriteLine writes the path as a quoted field, which is the form Input
                            ' reads back.
                            FileOpen(1, Me.fileKatalog, OpenMode.Output)
                            WriteLine(1, Me.file)
                            FileClose(1)
                        Catch ex As Exception
                            FileClose(1)
                            sf.fehlerLog("Bildtypänder-Katalog" & ex.Message)
                        End Try
                    End If

                End If
            Catch ex As Exception
                sf.fehlerLog("ClassBild-bildtyp" & vbNewLine & ex.Message)
            End Try
        End SyncLock
    End Sub
    ''' <summary>
    ''' refresh discards the thumbnail, marks the picture to be shown and rebuilds it at the current
    ''' size class, taking the width and height from columns 1 and 2 of design. It then draws the
    ''' picture with paintThread.
    ''' </summary>
    Public Sub refresh()
        SyncLock Me
            foto.RecAuswahlLöschen()
            If Not IsNothing(Me.image) Then Me.image.Dispose()
            Me.geladen = False
            Me.gezeichnet = False
            Me.anzuzeigen = True
            load(design(anzeige.thumbGröße, 1), design(anzeige.thumbGröße, 2))
            paintThread()
        End SyncLock
    End Sub
    ''' <summary>
    ''' drehen loads the full picture, rotates it by grad through lead.drehen, saves it and rebuilds
    ''' the thumbnail. The image is disposed after the Try either way, and errors go only to
    ''' sf.fehlerLog.
    ''' </summary>
    Public Sub drehen(ByVal grad As Int32)
        '--------------------------------------------------
        'Bild drehen
        '--------------------------------------------------
        SyncLock Me
            Dim codec As RasterCodecs
            Dim image As IRasterImage
            ' A rotation changes the picture geometry, so the zoom rectangle is cleared before the
            ' edit.
            Me.recZoom = Nothing
            codec = New RasterCodecs
            Try
                image = load()
                lead.drehen(image, grad)
                save(image)
                refresh()
            Catch ex As Exception
                sf.fehlerLog("ClassBild-drehen 001" & vbNewLine & ex.Message)
            End Try
            If Not IsNothing(image) Then image.Dispose()
        End SyncLock
    End Sub
    ''' <summary>
    ''' spiegeln follows the same load, edit, save and refresh path as drehen with lead.spiegeln,
    ''' and also shows errors through MSG.
    ''' </summary>
    Public Sub spiegeln()
        '-----------------------------------------------------------
        'Bild spiegeln
        '---------------------------------------------------------------
        SyncLock Me
            Dim codec As RasterCodecs
            Dim filelead As IRasterImage

            Me.recZoom = Nothing
            codec = New RasterCodecs
            Try
                filelead = load()
                lead.spiegeln(filelead)
                save(filelead)
                Me.geladen = False
                Me.gezeichnet = False
                refresh()
            Catch ex As Exception
                MSG("Fehler bei der Bildbearbeitung (Bild/Übernehmen)", Err.Description, "ok")
                sf.fehlerLog("ClassBild-drehen 001" & vbNewLine & ex.Message)
            End Try
            If Not IsNothing(filelead) Then filelead.Dispose()
        End SyncLock
    End Sub
    ''' <summary>
    ''' größeÄndern resamples the full picture to breite by höhe with lead.größeNeu, saves it and
    ''' stores the new size. The parameters hide the layout properties of the same names, so
    ''' breiteBild and höheBild get the new picture size while the cell layout stays unchanged.
    ''' </summary>
    Public Sub größeÄndern(ByVal breite As Int32, ByVal höhe As Int32)
        SyncLock Me
            Dim codec As RasterCodecs
            Dim filelead As IRasterImage

            codec = New RasterCodecs
            Try
                filelead = load()
                lead.größeNeu(filelead, breite, höhe)
                save(filelead)
                Dim mydatei As New FileInfo(Me.file)
                Me.dateigröße = mydatei.Length
                Me.breiteBild = breite
                Me.höheBild = höhe
                Me.geladen = False
                Me.gezeichnet = False
                refresh()
            Catch ex As Exception
                MSG("Fehler bei der Bildbearbeitung (Bild/Übernehmen)", Err.Description, "ok")
                sf.fehlerLog("ClassBild-größeändern 001" & vbNewLine & ex.Message)
            End Try
            If Not IsNothing(filelead) Then filelead.Dispose()
        End SyncLock
    End Sub
    ''' <summary>
    ''' Counts the selected pictures in slots 1 to count, using the function name as the counter,
    ''' which starts at 0.
    ''' </summary>
    Public Function getSelectedCount() As Int32
        Dim i As Int32
        For i = 1 To count
            If bild(i).selektiert Then
                getSelectedCount = getSelectedCount + 1
            End If
        Next
    End Function

    '-------------------------------------Histogram----------------------------------------------
    Public Function Histogram() As Integer()
        ' Runs a master-channel histogram on the thumbnail in image, not on the full picture, and
        ' returns the array the command fills.
        Dim histo As New HistogramCommand

        histo.Channel = HistogramCommandFlags.Master
        histo.Run(Me.image)
        Return histo.Histogram
    End Function
   
    '-------------------------------------Beschriften -----------------------------------------------
    Public Sub Beschriften(ByVal text As String)
        ' Beschriften writes text into the bottom right corner of the full picture, saves it and
        ' rebuilds the thumbnail.
        Dim codec As RasterCodecs
        Dim container As RasterImageGdiPlusGraphicsContainer
        Dim grafik As Graphics
        Dim image As IRasterImage
        Dim rec As RectangleF
        Try
            codec = New RasterCodecs
            image = load()
            container = image.CreateGdiPlusGraphics()
            grafik = container.Graphics
            Dim stringf As New StringFormat

            ' Far alignment on both axes puts the text at the bottom right of rec. rec starts at
            ' 0,0 and is 25 pixels narrower and 20 pixels shorter than the image, which leaves
            ' that gap to the edges.
            stringf.Alignment = StringAlignment.Far
            stringf.LineAlignment = StringAlignment.Far

            rec.Width = image.Width - 25
            rec.Height = image.Height - 20
            grafik.DrawString(text, New System.Drawing.Font("Times New Roman", foto.fontBeschriftungSize, FontStyle.Bold), Brushes.Black, rec, stringf)
            ' The white copy is drawn 2 pixels up and to the left of the black one, so the black
            ' text shows as a shadow.
            rec.X = rec.X - 2
            rec.Y = rec.Y - 2
            grafik.DrawString(text, New System.Drawing.Font("Times New Roman", foto.fontBeschriftungSize, FontStyle.Bold), Brushes.White, rec, stringf)

            grafik.Dispose()
            container.Dispose()
            save(image)
            image.Dispose()
            refresh()
        Catch ex As Exception
            sf.fehlerLog("Beschriften " & ex.Message)
        End Try
    End Sub
    '-------------------------------------Bildrahmen zufügen-----------------------------------------
    Public Sub bildrahmenSetzen()
        ' bildrahmenSetzen draws a black border of width foto.bildrahmenStärke around the full
        ' picture and saves it. It does not call refresh.
        Dim codec As RasterCodecs
        Dim container As RasterImageGdiPlusGraphicsContainer
        Dim grafik As Graphics
        Dim image As IRasterImage
        Dim rec As Rectangle
        Dim stift As Pen
        Try
            codec = New RasterCodecs
            image = load()
            container = image.CreateGdiPlusGraphics()
            grafik = container.Graphics
            stift = New Pen(Color.Black)
            stift.Width = foto.bildrahmenStärke
            ' Inset alignment keeps the whole pen width inside the rectangle, so the border stays
            ' within the image from 0,0 to its width and height.
            stift.Alignment = Drawing2D.PenAlignment.Inset
            rec.Width = image.Width
            rec.Height = image.Height
            grafik.DrawRectangle(stift, rec)

            grafik.Dispose()
            container.Dispose()
            save(image)
            image.Dispose()
        Catch ex As Exception
            sf.fehlerLog("Beschriften " & ex.Message)
        End Try
    End Sub
    '---------------------------------------Berechnungen Rect------------------------------------------------------------
    Public Function recOK(ByVal image As IRasterImage, ByVal rec As Rectangle) As Boolean
        ' recOK is True only for a rectangle with a non-negative origin and positive size that
        ' lies fully inside a non-empty image. In an image 100 by 80, (10, 10, 90, 50) passes
        ' because 10 + 90 = 100, while a width of 91 fails.
        If rec.X >= 0 And rec.Y >= 0 And image.Width > 0 And image.Height > 0 Then
            If rec.Width > 0 And rec.Height > 0 Then
                If (rec.X + rec.Width) <= image.Width Then
                    If (rec.Y + rec.Height) <= image.Height Then
                        Return True
                    End If
                End If
            End If
        End If
        recOK = False
    End Function
End Class
