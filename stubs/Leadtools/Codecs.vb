' Replacement of the imaging library that the program imports as the Leadtools namespaces; that
' library cannot be had. This file holds the codecs: loading any picture System.Drawing decodes
' (format told by the file's first bytes, depth kept), saving JPEG with a quality factor, BMP,
' GIF, TIFF at the requested depth and a headerless raw pixel dump, and the Exif comments,
' read and written in place through TagLibSharp.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports TagLib.IFD
Imports TagLib.IFD.Entries
Imports TagLib.IFD.Tags

Namespace Leadtools.Codecs

    Public Class CodecsImageInfo
        Public ReadOnly Property Width As Integer
        Public ReadOnly Property Height As Integer

        Friend Sub New(breite As Integer, höhe As Integer)
            Width = breite
            Height = höhe
        End Sub
    End Class

    Public Class CodecsJpegSaveOptions
        ''' <summary>2 = best quality ... 255 = strongest compression.</summary>
        Public Property QualityFactor As Integer = 2
        ''' <summary>Kept only: it does not touch JPEG output.</summary>
        Public Property CmpQualityFactorPredefined As Integer
    End Class

    Public Class CodecsJpegOptions
        Public ReadOnly Property Save As New CodecsJpegSaveOptions
    End Class

    Public Class CodecsOptions
        Public ReadOnly Property Jpeg As New CodecsJpegOptions
    End Class

    Public Class RasterCodecs
        Public ReadOnly Property Options As New CodecsOptions

        Private Const TagExif As UShort = IFDEntryTag.ExifIFD

        ''' <summary>The file's format from its first bytes; Nothing when it is none of these.</summary>
        Private Shared Function Erkennen(kopf As Byte()) As RasterImageFormat?
            If kopf.Length < 4 Then Return Nothing
            If kopf(0) = &HFF AndAlso kopf(1) = &HD8 Then Return If(HatExif(kopf), RasterImageFormat.ExifJpeg, RasterImageFormat.Jpeg)
            If kopf(0) = AscW("B"c) AndAlso kopf(1) = AscW("M"c) Then Return RasterImageFormat.Bmp
            If kopf(0) = AscW("G"c) AndAlso kopf(1) = AscW("I"c) AndAlso kopf(2) = AscW("F"c) Then Return RasterImageFormat.Gif
            If (kopf(0) = &H49 AndAlso kopf(1) = &H49 AndAlso kopf(2) = 42) OrElse (kopf(0) = &H4D AndAlso kopf(1) = &H4D AndAlso kopf(3) = 42) Then Return RasterImageFormat.Tif
            Return Nothing
        End Function

        ''' <summary>Walks the JPEG segments before the scan for an APP1 that starts with "Exif".</summary>
        Private Shared Function HatExif(daten As Byte()) As Boolean
            Dim i = 2
            While i + 9 < daten.Length AndAlso daten(i) = &HFF AndAlso daten(i + 1) <> &HDA
                If daten(i + 1) = &HE1 AndAlso System.Text.Encoding.ASCII.GetString(daten, i + 4, 4) = "Exif" Then Return True
                i += 2 + daten(i + 2) * 256 + daten(i + 3)
            End While
            Return False
        End Function

        ''' <summary>Reads the whole file first, so no handle stays open on it.</summary>
        Public Function Load(fileName As String) As IRasterImage
            Dim daten = File.ReadAllBytes(fileName)
            Dim format = Erkennen(daten)
            If Not format.HasValue Then Throw New InvalidDataException(fileName & ": kein lesbares Bildformat")
            Using strom As New MemoryStream(daten), quelle = Image.FromStream(strom)
                Return New RasterImage(quelle, Image.GetPixelFormatSize(quelle.PixelFormat), format.Value)
            End Using
        End Function

        ''' <summary>Loads and resizes to exactly width x height (bitsPerPixel 0 keeps the depth).</summary>
        Public Function Load(fileName As String, width As Integer, height As Integer, bitsPerPixel As Integer, flags As RasterSizeFlags, order As Integer) As IRasterImage
            Dim bild = Load(fileName)
            Dim cmd As New ImageProcessing.SizeCommand With {.Width = width, .Height = height, .Flags = flags}
            cmd.Run(bild)
            Return bild
        End Function

        Public Function GetInformation(fileName As String, totalPages As Boolean) As CodecsImageInfo
            Using bild = Load(fileName)
                Return New CodecsImageInfo(bild.Width, bild.Height)
            End Using
        End Function

        ''' <summary>bitsPerPixel 0 keeps the image's own depth.</summary>
        Public Sub Save(image As IRasterImage, fileName As String, format As RasterImageFormat, bitsPerPixel As Integer)
            Dim quelle = CType(image, RasterImage).Bild
            If bitsPerPixel = 0 Then bitsPerPixel = image.BitsPerPixel
            Select Case format
                Case RasterImageFormat.Jpeg, RasterImageFormat.ExifJpeg
                    Dim qualität = (255L - Math.Max(2, Math.Min(255, Options.Jpeg.Save.QualityFactor))) * 100 \ 253
                    Dim parameter As New EncoderParameters(1)
                    parameter.Param(0) = New EncoderParameter(Encoder.Quality, qualität)
                    Dim jpeg = Array.Find(ImageCodecInfo.GetImageEncoders(), Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
                    ' JPEG drops the alpha channel itself: always 24 bits.
                    ' Through a FileStream, so that MONO_IOMAP maps backslashes in the path (GDI+ does not).
                    Using strom = File.Create(fileName)
                        quelle.Save(strom, jpeg, parameter)
                    End Using
                    If format = RasterImageFormat.ExifJpeg Then ExifAnlegen(fileName, quelle.Size)
                Case RasterImageFormat.Raw
                    File.WriteAllBytes(fileName, Tiefen.Rohdaten(quelle, bitsPerPixel))
                Case Else
                    ' GIF holds at most 8 bits; libgdiplus writes TIFF only at 24 or 32.
                    If format = RasterImageFormat.Gif Then bitsPerPixel = Math.Min(bitsPerPixel, 8)
                    If format = RasterImageFormat.Tif AndAlso bitsPerPixel < 24 Then bitsPerPixel = 24
                    Dim art = If(format = RasterImageFormat.Gif, ImageFormat.Gif, If(format = RasterImageFormat.Tif, ImageFormat.Tiff, ImageFormat.Bmp))
                    Using bild = Tiefen.MitTiefe(quelle, bitsPerPixel)
                        Using strom = File.Create(fileName)
                            bild.Save(strom, art)
                        End Using
                    End Using
            End Select
        End Sub

        ''' <summary>An Exif block with the pixel size, so that the file is an Exif JPEG.</summary>
        Private Shared Sub ExifAnlegen(fileName As String, größe As Size)
            Using strom As New FileStream(fileName, FileMode.Open)
                Using datei = Öffnen(strom)
                    Dim exif = Verzeichnis(datei, TagExif, True)
                    exif.SetEntry(0, New LongIFDEntry(ExifEntryTag.PixelXDimension, CUInt(größe.Width)))
                    exif.SetEntry(0, New LongIFDEntry(ExifEntryTag.PixelYDimension, CUInt(größe.Height)))
                    datei.Save()
                End Using
            End Using
        End Sub

        ''' <summary>Nothing when the file holds no such tag.</summary>
        Public Function ReadComment(fileName As String, pageNumber As Integer, type As RasterCommentMetadataType) As RasterCommentMetadata
            Using strom As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                Return ReadComment(strom, pageNumber, type)
            End Using
        End Function

        Public Function ReadComment(stream As Stream, pageNumber As Integer, type As RasterCommentMetadataType) As RasterCommentMetadata
            Dim tagnummer = RasterCommentMetadata.Tag(type)
            Using datei = Öffnen(stream)
                Dim verzeichnis = RasterCodecs.Verzeichnis(datei, tagnummer, False)
                Dim eintrag = If(verzeichnis Is Nothing, Nothing, verzeichnis.GetEntry(0, tagnummer))
                If eintrag Is Nothing Then Return Nothing
                Return New RasterCommentMetadata With {.Type = type, .Eintrag = eintrag}
            End Using
        End Function

        Public Sub WriteComment(fileName As String, pageNumber As Integer, comment As RasterCommentMetadata)
            Using strom As New FileStream(fileName, FileMode.Open)
                Schreiben(strom, {comment})
            End Using
        End Sub

        Public Sub WriteComments(stream As Stream, pageNumber As Integer, comments As RasterCommentMetadataCollection)
            Schreiben(stream, comments)
        End Sub

        ''' <summary>Sets each tag in the JPEG or TIFF in the stream; the pixels are not touched.</summary>
        Private Shared Sub Schreiben(stream As Stream, kommentare As IEnumerable(Of RasterCommentMetadata))
            Using datei = Öffnen(stream)
                For Each kommentar In kommentare
                    Dim eintrag = kommentar.Schreibeintrag()
                    Verzeichnis(datei, eintrag.Tag, True).SetEntry(0, eintrag)
                Next
                datei.Save()
            End Using
        End Sub

        Private Shared Function Öffnen(stream As Stream) As TagLib.File
            stream.Position = 0
            Dim kopf(15) As Byte
            stream.Read(kopf, 0, kopf.Length)
            Dim format = Erkennen(kopf)
            Dim art As String
            If format = RasterImageFormat.Tif Then
                art = "image/tiff"
            ElseIf format = RasterImageFormat.Jpeg OrElse format = RasterImageFormat.ExifJpeg Then
                art = "image/jpeg"
            Else
                Throw New NotSupportedException("Kommentare nur in JPEG- und TIFF-Dateien")
            End If
            stream.Position = 0
            Return TagLib.File.Create(New Strom(stream), art, TagLib.ReadStyle.None)
        End Function

        ''' <summary>The directory that holds tagnummer: the first one or its Exif sub-directory.</summary>
        Private Shared Function Verzeichnis(datei As TagLib.File, tagnummer As UShort, anlegen As Boolean) As IFDStructure
            Dim ifd = CType(datei.GetTag(TagLib.TagTypes.TiffIFD, anlegen), IFDTag)
            If ifd Is Nothing Then Return Nothing
            If RasterCommentMetadata.InHauptverzeichnis(tagnummer) Then Return ifd.Structure
            If anlegen Then Return ifd.ExifIFD
            Dim exif = TryCast(ifd.Structure.GetEntry(0, TagExif), SubIFDEntry)
            Return If(exif Is Nothing, Nothing, exif.Structure)
        End Function

        ''' <summary>TagLibSharp's view of a stream the caller opened and closes.</summary>
        Private Class Strom
            Implements TagLib.File.IFileAbstraction

            Private ReadOnly inhalt As Stream

            Public Sub New(stream As Stream)
                inhalt = stream
            End Sub

            Public ReadOnly Property Name As String Implements TagLib.File.IFileAbstraction.Name
                Get
                    Return If(TryCast(inhalt, FileStream)?.Name, "")
                End Get
            End Property

            Public ReadOnly Property ReadStream As Stream Implements TagLib.File.IFileAbstraction.ReadStream
                Get
                    Return inhalt
                End Get
            End Property

            Public ReadOnly Property WriteStream As Stream Implements TagLib.File.IFileAbstraction.WriteStream
                Get
                    Return inhalt
                End Get
            End Property

            Public Sub CloseStream(stream As Stream) Implements TagLib.File.IFileAbstraction.CloseStream
            End Sub
        End Class
    End Class

End Namespace
