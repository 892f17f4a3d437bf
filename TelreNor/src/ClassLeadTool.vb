' Edits an IRasterImage in place through LEADTOOLS commands, and reads and writes EXIF-style
' comments in image files through RasterCodecs. Each adjustment comes in two forms. One works on
' the whole image. The other takes a Rectangle, sets the image region to it, runs the same command
' and then empties the region. Strength arguments are multiplied by a fixed factor before they
' reach the library.
Imports Leadtools
Imports Leadtools.Codecs
Imports Leadtools.ImageProcessing.Effects
Imports Leadtools.ImageProcessing.Color

Public Class ClassLeadTool
    ''' <summary>
    ''' Backing store for the comments property; readComments clears it each time it is called.
    ''' </summary>
    Private com As New Leadtools.RasterCommentMetadataCollection

    Property comments() As Leadtools.RasterCommentMetadataCollection
        Get
            Return com
        End Get
        Set(ByVal Value As Leadtools.RasterCommentMetadataCollection)
            com = Value
        End Set
    End Property

    Public Function Schärfe(ByVal image As Leadtools.IRasterImage, ByVal stärke As Integer)
        Dim cmd As New Leadtools.ImageProcessing.Effects.SharpenCommand()

        ' stärke is multiplied by 20, so a stärke of 3 gives a Sharpness of 60; contrast,
        ' brightness and saturation use the same factor.
        cmd.Sharpness = stärke * 20

        cmd.Run(image)
    End Function

    Public Function Schärfe(ByVal image As Leadtools.IRasterImage, ByVal stärke As Integer, ByVal rec As Rectangle)
        Dim cmd As New Leadtools.ImageProcessing.Effects.SharpenCommand()

        ' Set replaces any region already on the image, so the command only touches the pixels
        ' inside rec. The region is emptied again afterwards, so a later command on the same
        ' image works on the whole image.
        image.AddRectangleToRegion(RasterRegionXForm.Default, rec, RasterRegionCombineMode.Set)
        cmd.Sharpness = stärke * 20

        cmd.Run(image)
        image.MakeRegionEmpty()
    End Function

    Public Function Kontrast(ByVal image As Leadtools.IRasterImage, ByVal stärke As Integer)
        Dim cmd As New Leadtools.ImageProcessing.Color.ChangeContrastCommand()

        ' Same factor as Schärfe, so a stärke of -2 gives a Contrast of -40.
        cmd.Contrast = stärke * 20

        cmd.Run(image)
    End Function

    Public Function Kontrast(ByVal image As Leadtools.IRasterImage, ByVal stärke As Integer, ByVal rec As Rectangle)

        ' As in the sharpen overload, only pixels inside rec change, and the region is emptied
        ' after the run.
        image.AddRectangleToRegion(RasterRegionXForm.Default, rec, RasterRegionCombineMode.Set)
        Dim cmd As New Leadtools.ImageProcessing.Color.ChangeContrastCommand()

        cmd.Contrast = stärke * 20

        cmd.Run(image)
        image.MakeRegionEmpty()
    End Function

    Public Function Helligkeit(ByVal image As Leadtools.IRasterImage, ByVal stärke As Integer)
        Dim cmd As New Leadtools.ImageProcessing.Color.ChangeIntensityCommand()

        ' Brightness also gets stärke times 20, so 5 gives 100.
        cmd.Brightness = stärke * 20

        cmd.Run(image)
    End Function

    Public Function Helligkeit(ByVal image As Leadtools.IRasterImage, ByVal stärke As Integer, ByVal rec As Rectangle)
        image.AddRectangleToRegion(RasterRegionXForm.Default, rec, RasterRegionCombineMode.Set)
        Dim cmd As New Leadtools.ImageProcessing.Color.ChangeIntensityCommand()

        cmd.Brightness = stärke * 20

        cmd.Run(image)
        image.MakeRegionEmpty()
    End Function

    Public Function farbintensität(ByVal image As Leadtools.IRasterImage, ByVal stärke As Integer)
        Dim cmd As New Leadtools.ImageProcessing.Color.ChangeSaturationCommand()
        cmd.Change = stärke * 20
        cmd.Run(image)
    End Function

    Public Function farbintensität(ByVal image As Leadtools.IRasterImage, ByVal stärke As Integer, ByVal rec As Rectangle)
        image.AddRectangleToRegion(RasterRegionXForm.Default, rec, RasterRegionCombineMode.Set)
        Dim cmd As New Leadtools.ImageProcessing.Color.ChangeSaturationCommand()
        ' Only the rectangle's pixels change; the factor of 20 applies here as well.
        cmd.Change = stärke * 20
        cmd.Run(image)
        image.MakeRegionEmpty()
    End Function

    Public Function drehen(ByVal image As Leadtools.IRasterImage, ByVal winkel As Integer)
        Dim cmd As New Leadtools.ImageProcessing.RotateCommand()
        ' The angle handed to the library is ten times winkel, so a winkel of 9 gives 90.
        cmd.Angle = winkel * 10
        cmd.FillColor = New Leadtools.RasterColor(255, 255, 255)
        ' Resize lets the image grow to hold the rotated content, and the corners this uncovers
        ' take the white FillColor set above.
        cmd.Flags = ImageProcessing.RotateCommandFlags.Resize
        cmd.Run(image)
    End Function

    Public Function spiegeln(ByVal image As Leadtools.IRasterImage)
        Dim cmd As New Leadtools.ImageProcessing.FlipCommand()
        ' Horizontal set to True mirrors the image left to right.
        cmd.Horizontal = True
        cmd.Run(image)
    End Function

    Public Function größeNeu(ByVal image As Leadtools.IRasterImage, ByVal breite As Integer, ByVal höhe As Integer)
        Dim cmd As New Leadtools.ImageProcessing.SizeCommand()
        ' With no size flags, width and height are applied exactly as given, so the aspect ratio
        ' holds only if the caller passes matching values.
        cmd.Flags = RasterSizeFlags.None
        cmd.Width = breite
        cmd.Height = höhe
        cmd.Run(image)

    End Function

    Public Function zuschneiden(ByVal image As Leadtools.IRasterImage, ByVal rec As Rectangle)
        Dim cmd As New Leadtools.ImageProcessing.CropCommand()
        ' The image is cut down to rec; unlike the region-based methods, no region is set or
        ' cleared here.
        cmd.Rectangle = rec
        cmd.Run(image)
    End Function

    Public Function roteAugenEntfernen(ByVal image As Leadtools.IRasterImage, ByVal rec As Rectangle)
        ' The red-eye command is limited to rec, and the region is emptied afterwards like in the
        ' other region overloads.
        image.AddRectangleToRegion(RasterRegionXForm.Default, rec, RasterRegionCombineMode.Set)
        Dim cmd As New ImageProcessing.Color.RemoveRedEyeCommand()
        cmd.NewColor = New Leadtools.RasterColor(10, 10, 10)
        ' Threshold, Lightness and the near-black replacement colour are fixed here, so callers
        ' cannot change them.
        cmd.Threshold = 125
        cmd.Lightness = 100
        cmd.Run(image)
        image.MakeRegionEmpty()
    End Function

    Public Function readComments(ByVal file As String) As Leadtools.RasterCommentMetadataCollection
        comments.Clear()
        Dim raster As New Leadtools.Codecs.RasterCodecs
        ' Assigning to the function name sets the return value, which is a new collection and not
        ' the comments property cleared above.
        readComments = New RasterCommentMetadataCollection
        ' A missing file throws from the FileStream constructor, which runs before Resume Next
        ' takes effect.
        Dim str As New IO.FileStream(file, System.IO.FileMode.Open)

        ' Resume Next means a ReadComment that throws, such as for a tag the file lacks, adds
        ' nothing, and reading goes on with the next tag.
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.Flash))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.FNumber))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.ExposureTime))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.Artist))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.DateTime))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.Description))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.Aperture))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.SubjectDistance))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.Copyright))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.WhiteBalance))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.MeteringMode))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.Model))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.Make))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.ISOSpeedRatings))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.Brightness))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.Contrast))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.DateTimeDigitized))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.DateTimeOriginal))
        On Error Resume Next
        readComments.Add(raster.ReadComment(str, 0, RasterCommentMetadataType.FlashEnergy))

        ' The stream is closed here only after every tag has been tried.
        str.Close()
    End Function

    Public Function writeComments(ByVal file As String, ByVal comments As Leadtools.RasterCommentMetadataCollection)
        Try
            Dim raster As New Leadtools.Codecs.RasterCodecs
            ' Using closes the stream even when WriteComments throws; page argument 0 matches the
            ' one readComments uses.
            Using str As New IO.FileStream(file, System.IO.FileMode.Open)
                raster.WriteComments(str, 0, comments)
            End Using
        Catch ex As Exception
            ' Any failure is logged with its message and not rethrown, so the caller gets no sign
            ' that the write failed.
            sf.fehlerLog("writecomment - " & ex.Message)
        End Try
    End Function

End Class
