Imports Leadtools
Imports Leadtools.Codecs
Imports TelreNor

Namespace Tests

    ' Regeln von ClassThumbBild über den Ersatz der Bildbibliothek (stubs/Leadtools): bearbeite
    ' (virtuelle Bilder), save und load, auf selbst gemachten Bildern.
    <TestFixture, Apartment(Threading.ApartmentState.STA)>
    Public Class BildbearbeitungTest

        ''' <summary>
        ''' Both colours differ from each other and from white, so the pixel checks can tell the red
        ''' stripe, the blue area and any white rotation border apart.
        ''' </summary>
        Private Shared ReadOnly Rot As Color = Color.FromArgb(200, 30, 30)
        Private Shared ReadOnly Blau As Color = Color.FromArgb(40, 60, 160)
        ''' <summary>
        ''' Each test gets a new temp folder with a GUID name, so runs never share files; Aufräumen
        ''' deletes it again.
        ''' </summary>
        Private ordner As String

        <SetUp>
        Public Sub Vorbereiten()
            ordner = IO.Path.Combine(IO.Path.GetTempPath(), "bildbearbeitung-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(ordner)
            ' The program and temp paths of a new ModInit.sf point into the test folder, so
            ' anything ClassThumbBild writes through them lands where TearDown removes it.
            ModInit.sf = New ClassSFTool()
            ModInit.sf.PfadProgramm = ordner
            ModInit.sf.PfadTemp = ordner
        End Sub

        <TearDown>
        Public Sub Aufräumen()
            ' The delete is recursive, so files written by the save tests go too.
            IO.Directory.Delete(ordner, True)
        End Sub

        ' 40×20 Pixel: die linken 5 Spalten rot, der Rest blau.
        Private Function bildDatei(ByVal name As String, ByVal format As Imaging.ImageFormat) As String
            Dim datei = IO.Path.Combine(ordner, name)
            Using bmp As New Bitmap(40, 20)
                Using g = Graphics.FromImage(bmp)
                    g.Clear(Blau)
                    g.FillRectangle(New SolidBrush(Rot), 0, 0, 5, 20)
                End Using
                ' The format is passed through, so the same helper yields both the BMP source and
                ' the JPEG that the save test overwrites.
                bmp.Save(datei, format)
            End Using
            Return datei
        End Function

        ' Wie ClassThumbBild.load das Original lädt.
        Private Function laden(ByVal datei As String) As IRasterImage
            Return New RasterCodecs().Load(datei)
        End Function

        Private Function bild() As IRasterImage
            ' Each call rewrites bild.bmp and loads a fresh image, so every edit works on its own
            ' copy; the JPEG test calls it once per size measurement.
            Return laden(bildDatei("bild.bmp", Imaging.ImageFormat.Bmp))
        End Function

        Private Function pixel(ByVal image As IRasterImage, ByVal x As Integer, ByVal y As Integer) As Color
            ' The image is converted to a GDI+ Bitmap only to read one pixel; x and y must lie
            ' inside the image or GetPixel throws.
            Using bmp = CType(image.CreateGdiPlusGraphics.Image, Bitmap)
                Return bmp.GetPixel(x, y)
            End Using
        End Function

        ' Bearbeitet wie die Vorschau und "Übernehmen" (ClassThumbBild.bearbeite).
        Private Function bearbeitet(ByVal einstellen As Action(Of ClassThumbBild)) As IRasterImage
            Dim thumb As New ClassThumbBild()
            ' Settings go onto the thumb before bearbeite runs; bearbeite changes the passed image
            ' in place, so the same object is returned.
            einstellen(thumb)
            Dim image = bild()
            thumb.bearbeite(image)
            Return image
        End Function

        <Test>
        Public Sub SpiegelnLegtLinkeSpalteNachRechts()
            Dim image = bearbeitet(Sub(t) t.gespiegelt = True)
            ' Mirrored horizontally, the red columns 0 to 4 move to 35 to 39, so column 39 is red
            ' and column 0 blue, here sampled on row 10.
            Assert.AreEqual(Rot.ToArgb(), pixel(image, 39, 10).ToArgb())
            Assert.AreEqual(Blau.ToArgb(), pixel(image, 0, 10).ToArgb())
        End Sub

        ' 5°: die Leinwand wächst (weiß gefüllt), bearbeite schneidet den Rand wieder ab.
        <Test>
        Public Sub SchiefDrehenSchneidetDenWeißenRandAb()
            Dim image = bearbeitet(Sub(t) t.drehung = 50)
            ' Cropping leaves 32×13, smaller than the 40×20 source on both sides; the four extreme
            ' pixels are then checked for leftover white.
            Assert.AreEqual(New Size(32, 13), New Size(image.Width, image.Height))
            For Each ecke In {New Point(0, 0), New Point(31, 0), New Point(0, 12), New Point(31, 12)}
                Assert.AreNotEqual(Color.White.ToArgb(), pixel(image, ecke.X, ecke.Y).ToArgb(), ecke.ToString())
            Next
        End Sub

        ' 45°: der Rand wäre breiter als das Bild; bearbeite fängt den Fehler des leeren
        ' Ausschnitts ab und das Bild bleibt ganz.
        <Test>
        Public Sub ZuBreiterDrehrandBleibtUnbeschnitten()
            Dim image = bearbeitet(Sub(t) t.drehung = 450)
            ' At 45° the grown canvas is about (40 + 20) × 0.707 ≈ 42.4, so 42×42; the white
            ' corner pixel at 0,0 shows that nothing was cut off.
            Assert.AreEqual(New Size(42, 42), New Size(image.Width, image.Height))
            Assert.AreEqual(Color.White.ToArgb(), pixel(image, 0, 0).ToArgb())
        End Sub

        ' ClassThumbBild.save schreibt JPG als Exif-JPEG mit der Kompression aus foto.Kompression.
        <Test>
        Public Sub JpegWirdAlsExifMitDerGewähltenKompressionGespeichert()
            Dim thumb As New ClassThumbBild()
            thumb.file = bildDatei("foto.jpg", Imaging.ImageFormat.Jpeg)
            ' The lambda sets the global Kompression, saves a fresh image over thumb.file and
            ' returns its length; arguments run left to right, so the file finally on disk comes
            ' from the save with value 7.
            Dim größe = Function(kompression As Integer) As Long
                            ModInit.foto.Kompression = kompression
                            thumb.save(bild())
                            Return New IO.FileInfo(thumb.file).Length
                        End Function
            ' A lower value gives the larger file, so 0 compresses less than 7.
            Assert.Greater(größe(0), größe(7))
            Dim image = laden(thumb.file)
            Assert.AreEqual(RasterImageFormat.ExifJpeg, image.OriginalFormat)
            ' Width 40 shows the saved JPEG keeps the original size.
            Assert.AreEqual(40, image.Width)
        End Sub

        <Test>
        Public Sub BmpWirdInDerFarbtiefeDesBildesGespeichert()
            Dim thumb As New ClassThumbBild()
            thumb.file = IO.Path.Combine(ordner, "tief.bmp")
            ' The depth to write comes from the thumb's bitsPerPixel, not from the loaded image.
            thumb.bitsPerPixel = 8
            thumb.save(bild())
            Dim image = laden(thumb.file)
            Assert.AreEqual(8, image.BitsPerPixel)
            ' At 8 bits both colours still come back exactly: 0,0 lies in the red stripe, 39,19 in
            ' the blue corner.
            Assert.AreEqual(Rot.ToArgb(), pixel(image, 0, 0).ToArgb())
            Assert.AreEqual(Blau.ToArgb(), pixel(image, 39, 19).ToArgb())
        End Sub

        <Test>
        Public Sub DateiOhneBildWirdNichtGeladen()
            Dim datei = IO.Path.Combine(ordner, "kaputt.jpg")
            ' A .jpg name with text content, so only the content can make the load fail.
            IO.File.WriteAllText(datei, "kein Bild")
            Dim thumb As New ClassThumbBild()
            thumb.file = datei
            ' The failed load does not throw out of load; it sets fehlerBeimLaden and leaves image
            ' as Nothing.
            thumb.load(200, 150)
            Assert.IsTrue(thumb.fehlerBeimLaden)
            Assert.IsNull(thumb.image)
        End Sub

    End Class

End Namespace
