Imports System.Drawing
Imports System.Drawing.Imaging

''' <summary>
''' Reads the date and GPS position that a photo's EXIF data hold.
''' </summary>
Public Class EXIF

    Private Const TAG_GPS_LATITUDE_REF As Integer = &H1
    Private Const TAG_GPS_LATITUDE As Integer = &H2
    Private Const TAG_GPS_LONGITUDE_REF As Integer = &H3
    Private Const TAG_GPS_LONGITUDE As Integer = &H4
    Private Const TAG_GPS_ALTITUDE_REF As Integer = &H5
    Private Const TAG_GPS_ALTITUDE As Integer = &H6
    Private Const TAG_GPS_IMG_DIRECTION As Integer = &H11
    Private Const TAG_DATE_TIME_ORIGINAL As Integer = &H9003
    Private Const TAG_RESOLUTION_UNIT As Integer = &H128

    ''' <summary>
    ''' The date the photo in a file was taken; 1 January 1900 when the file holds none. (Under Mono
    ''' an image read from a stream has no EXIF properties; one read from its file has them.)
    ''' </summary>
    Public Shared Function GetDateTime(ByVal path As String) As Date
        Try
            Using img As Image = Image.FromFile(path)
                Return GetDateTime(img)
            End Using
        Catch ex As Exception
            Return New Date(1900, 1, 1)
        End Try
    End Function

    ''' <summary>
    ''' The date the photo was taken (EXIF DateTimeOriginal); 1 January 1900 when it holds none.
    ''' </summary>
    Public Shared Function GetDateTime(ByVal img As Image) As Date
        Try
            Dim sDate As String = System.Text.Encoding.ASCII.GetString(img.GetPropertyItem(TAG_DATE_TIME_ORIGINAL).Value).TrimEnd(Chr(0))
            Return Date.ParseExact(sDate, "yyyy:MM:dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            Return New Date(1900, 1, 1)
        End Try
    End Function

    ''' <summary>
    ''' The GPS latitude; throws when the photo holds none.
    ''' </summary>
    Public Shared Function GetGPSLatitude(ByVal img As Image) As GeodeticLatLong
        Return GetGeodetic(img, TAG_GPS_LATITUDE, TAG_GPS_LATITUDE_REF, "S")
    End Function

    ''' <summary>
    ''' The GPS longitude; throws when the photo holds none.
    ''' </summary>
    Public Shared Function GetGPSLongitude(ByVal img As Image) As GeodeticLatLong
        Return GetGeodetic(img, TAG_GPS_LONGITUDE, TAG_GPS_LONGITUDE_REF, "W")
    End Function

    ''' <summary>
    ''' The GPS altitude in meters, negative below sea level; throws when the photo holds none.
    ''' </summary>
    Public Shared Function GetGPSAltitude(ByVal img As Image) As Double
        Dim dAltitude As Double = GetRational(GetRationals(img, TAG_GPS_ALTITUDE), 0)
        If img.PropertyIdList.Contains(TAG_GPS_ALTITUDE_REF) AndAlso img.GetPropertyItem(TAG_GPS_ALTITUDE_REF).Value(0) = 1 Then dAltitude = -dAltitude
        Return dAltitude
    End Function

    ''' <summary>
    ''' The direction the camera faced, in degrees; throws when the photo holds none.
    ''' </summary>
    Public Shared Function GetGPSImgDirection(ByVal img As Image) As Double
        Return GetRational(GetRationals(img, TAG_GPS_IMG_DIRECTION), 0)
    End Function

    ''' <summary>
    ''' Where the logo watermark goes on a geotagged photo.
    ''' </summary>
    Public Enum LogoWatermarkPosition
        BottomLeft
        TopLeft
        TopRight
        BottomRight
    End Enum

    ''' <summary>
    ''' Where the position text goes on a geotagged photo; None draws no text.
    ''' </summary>
    Public Enum LocationWatermarkPosition
        None
        BottomCenter
    End Enum

    ''' <summary>
    ''' Writes the date the photo was taken (EXIF DateTimeOriginal) into dest, a copy of src; src and
    ''' dest may be the same file.
    ''' </summary>
    Public Shared Sub SetDateTime(ByVal src As String, ByVal dest As String, ByVal dateTaken As Date)
        CopyPhoto(src, dest, False)
        Using jpeg As New TagLib.Jpeg.File(dest)
            GetIFDTag(jpeg).DateTimeOriginal = dateTaken
            jpeg.Save()
        End Using
    End Sub

    ''' <summary>
    ''' Writes dest, a copy of src without its GPS tags; src and dest may be the same file.
    ''' </summary>
    Public Shared Sub RemoveGPSAttributes(ByVal src As String, ByVal dest As String)
        CopyPhoto(src, dest, False)
        Using jpeg As New TagLib.Jpeg.File(dest)
            GetIFDTag(jpeg).Structure.RemoveTag(0, TagLib.IFD.Tags.IFDEntryTag.GPSIFD)
            jpeg.Save()
        End Using
    End Sub

    ''' <summary>
    ''' Writes dest, a copy of the photo src that holds the location's GPS latitude, longitude,
    ''' altitude (when valid), direction (its course, when valid) and the date and UTC time of the fix
    ''' (GPSDateStamp, GPSTimeStamp); the photo's own date stays. createSubfolders creates dest's
    ''' folder when it is missing; removeFromSource then removes the GPS tags from src. The location
    ''' watermark draws the position, altitude and time on the picture, and a watermark image is drawn
    ''' at the logo position; a drawn picture is saved anew with the source's EXIF data.
    ''' </summary>
    Public Shared Sub SetGPSAttributes(ByVal src As String, ByVal dest As String, ByVal location As TrackstickLocation,
                                       ByVal createSubfolders As Boolean, ByVal removeFromSource As Boolean, ByVal watermark As Image,
                                       ByVal locationPosition As LocationWatermarkPosition, ByVal logoPosition As LogoWatermarkPosition)
        If watermark Is Nothing And locationPosition = LocationWatermarkPosition.None Then
            CopyPhoto(src, dest, createSubfolders)
        Else
            If createSubfolders Then IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(dest)))
            Using bmp As Bitmap = LoadBitmap(src, 0)
                Using g As Graphics = Graphics.FromImage(bmp)
                    If locationPosition = LocationWatermarkPosition.BottomCenter Then DrawLocation(g, bmp.Size, location)
                    If watermark IsNot Nothing Then DrawLogo(g, bmp.Size, watermark, logoPosition)
                End Using
                SaveWithMetadata(bmp, src, dest)
            End Using
        End If

        ' The time of the fix as recorded (UTC), without the offsets the location prints with.
        Dim tlRecorded As TrackstickLocation = CType(location.Clone(), TrackstickLocation)
        tlRecorded.UseLocalTimeZone = False
        tlRecorded.UTCOffset = TimeSpan.Zero
        tlRecorded.AutoAdjustForDaylightSavings = False
        Dim dtFix As Date = tlRecorded.DateTimeEstimate

        Using jpeg As New TagLib.Jpeg.File(dest)
            Dim ifd As TagLib.IFD.IFDTag = GetIFDTag(jpeg)
            ifd.Latitude = location.Latitude
            ifd.Longitude = location.Longitude
            ' TagLib writes altitude and rational values as whole numbers: these take hundredths.
            Dim gps As TagLib.IFD.IFDStructure = ifd.GPSIFD
            If location.Altitude <> TrackstickLocation.INVALID_ALTITUDE Then
                gps.SetByteValue(0, TagLib.IFD.Tags.GPSEntryTag.GPSAltitudeRef, CByte(IIf(location.Altitude < 0, 1, 0)))
                gps.SetEntry(0, GetRationalEntry(TagLib.IFD.Tags.GPSEntryTag.GPSAltitude, Math.Abs(location.Altitude)))
            End If
            If location.Course <> TrackstickLocation.INVALID_COURSE Then
                gps.SetStringValue(0, TagLib.IFD.Tags.GPSEntryTag.GPSImgDirectionRef, "T")
                gps.SetEntry(0, GetRationalEntry(TagLib.IFD.Tags.GPSEntryTag.GPSImgDirection, location.Course))
            End If
            gps.SetStringValue(0, TagLib.IFD.Tags.GPSEntryTag.GPSDateStamp, dtFix.ToString("yyyy:MM:dd", Globalization.CultureInfo.InvariantCulture))
            gps.SetEntry(0, New TagLib.IFD.Entries.RationalArrayIFDEntry(TagLib.IFD.Tags.GPSEntryTag.GPSTimeStamp, New TagLib.IFD.Entries.Rational() {
                New TagLib.IFD.Entries.Rational(CUInt(dtFix.Hour), 1), New TagLib.IFD.Entries.Rational(CUInt(dtFix.Minute), 1), New TagLib.IFD.Entries.Rational(CUInt(dtFix.Second), 1)}))
            jpeg.Save()
        End Using

        If removeFromSource Then RemoveGPSAttributes(src, src)
    End Sub

    ''' <summary>
    ''' Writes dest, src scaled so that its longer side is at most pixels, with the source's EXIF data.
    ''' </summary>
    Public Shared Sub ResizeImage(ByVal src As String, ByVal dest As String, ByVal pixels As Integer)
        Using bmp As Bitmap = LoadBitmap(src, pixels)
            SaveWithMetadata(bmp, src, dest)
        End Using
    End Sub

    ''' <summary>
    ''' The tooltip of a photo: date taken, dimensions, file size and GPS position where it holds them.
    ''' A dateTimeFormat of "" prints the date in the general format.
    ''' </summary>
    Public Shared Function GetImageToolTip(ByVal img As Image, ByVal sizeBytes As Long, ByVal dateTimeFormat As String) As String
        Dim sbTip As New System.Text.StringBuilder
        Dim dtTaken As Date = GetDateTime(img)
        If dtTaken <> New Date(1900, 1, 1) Then sbTip.Append("Date taken: " & Format(dtTaken, dateTimeFormat) & vbNewLine)
        sbTip.Append("Dimensions: " & img.Width & " x " & img.Height & vbNewLine)
        sbTip.Append("Size: " & GetFileSizeString(sizeBytes))
        Try
            sbTip.Append(vbNewLine & "Latitude: " & Format(GetGPSLatitude(img).getDecimalDegrees, "0.000000") & vbNewLine &
                         "Longitude: " & Format(GetGPSLongitude(img).getDecimalDegrees, "0.000000"))
        Catch ex As Exception
            ' A photo without GPS tags shows no position.
        End Try
        Return sbTip.ToString
    End Function

    ''' <summary>
    ''' The tooltip of the photo in a file; "" when it cannot be read.
    ''' </summary>
    Public Shared Function GetImageToolTip(ByVal path As String, ByVal dateTimeFormat As String) As String
        Try
            Using img As Image = Image.FromFile(path)
                Return GetImageToolTip(img, New IO.FileInfo(path).Length, dateTimeFormat)
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' A byte count as "512 bytes", "1.5 KB", "2.3 MB" or "1.1 GB".
    ''' </summary>
    Public Shared Function GetFileSizeString(ByVal bytes As Long) As String
        If bytes < 1024 Then Return bytes & " bytes"
        If bytes < 1024L * 1024 Then Return Format(bytes / 1024, "0.0") & " KB"
        If bytes < 1024L * 1024 * 1024 Then Return Format(bytes / (1024L * 1024), "0.0") & " MB"
        Return Format(bytes / (1024L * 1024 * 1024), "0.0") & " GB"
    End Function

    ''' <summary>
    ''' Copies src to dest unless they are the same file.
    ''' </summary>
    Private Shared Sub CopyPhoto(ByVal src As String, ByVal dest As String, ByVal createFolder As Boolean)
        If String.Equals(IO.Path.GetFullPath(src), IO.Path.GetFullPath(dest), StringComparison.OrdinalIgnoreCase) Then Return
        If createFolder Then IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(dest)))
        IO.File.Copy(src, dest, True)
    End Sub

    ''' <summary>
    ''' The EXIF (TIFF IFD) tag of a JPEG, added when it has none.
    ''' </summary>
    Private Shared Function GetIFDTag(ByVal jpeg As TagLib.Jpeg.File) As TagLib.IFD.IFDTag
        Return CType(jpeg.GetTag(TagLib.TagTypes.TiffIFD, True), TagLib.IFD.IFDTag)
    End Function

    ''' <summary>
    ''' An unsigned rational entry of a value to two decimals.
    ''' </summary>
    Private Shared Function GetRationalEntry(ByVal tag As UShort, ByVal value As Double) As TagLib.IFD.IFDEntry
        Return New TagLib.IFD.Entries.RationalIFDEntry(tag, New TagLib.IFD.Entries.Rational(CUInt(Math.Round(value * 100)), 100))
    End Function

    ''' <summary>
    ''' A drawable copy of the picture in a file, scaled so that its longer side is at most maxPixels
    ''' (0: full size); the file is not kept open.
    ''' </summary>
    Private Shared Function LoadBitmap(ByVal path As String, ByVal maxPixels As Integer) As Bitmap
        Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            Using img As Image = Image.FromStream(fs)
                Dim dScale As Double = 1
                If maxPixels > 0 AndAlso Math.Max(img.Width, img.Height) > maxPixels Then dScale = maxPixels / Math.Max(img.Width, img.Height)
                Dim bmp As New Bitmap(Math.Max(1, CInt(img.Width * dScale)), Math.Max(1, CInt(img.Height * dScale)))
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    g.DrawImage(img, 0, 0, bmp.Width, bmp.Height)
                End Using
                Return bmp
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Draws the position, altitude and time of a location in white on a dark band at the bottom
    ''' center of a picture.
    ''' </summary>
    Private Shared Sub DrawLocation(ByVal g As Graphics, ByVal size As Size, ByVal location As TrackstickLocation)
        Dim sText As String = location.GetLatitude & ", " & location.GetLongitude
        If location.Altitude <> TrackstickLocation.INVALID_ALTITUDE Then sText &= "  " & location.GetAltitude
        sText &= "  " & location.GetDateTime
        Using font As New Font(FontFamily.GenericSansSerif, Math.Max(6, size.Height \ 30), FontStyle.Bold, GraphicsUnit.Pixel)
            Dim szText As SizeF = g.MeasureString(sText, font)
            Dim rcBand As New RectangleF((size.Width - szText.Width) / 2 - 4, size.Height - szText.Height - 8, szText.Width + 8, szText.Height + 4)
            Using brBand As New SolidBrush(Color.FromArgb(128, Color.Black))
                g.FillRectangle(brBand, rcBand)
            End Using
            g.DrawString(sText, font, Brushes.White, rcBand.X + 4, rcBand.Y + 2)
        End Using
    End Sub

    ''' <summary>
    ''' Draws a logo in a corner of a picture, at most a quarter of the picture's width.
    ''' </summary>
    Private Shared Sub DrawLogo(ByVal g As Graphics, ByVal size As Size, ByVal logo As Image, ByVal position As LogoWatermarkPosition)
        Dim dScale As Double = Math.Min(1, size.Width / 4 / logo.Width)
        Dim iWidth As Integer = Math.Max(1, CInt(logo.Width * dScale))
        Dim iHeight As Integer = Math.Max(1, CInt(logo.Height * dScale))
        Dim iMargin As Integer = Math.Max(2, size.Width \ 100)
        Dim x As Integer = iMargin, y As Integer = iMargin
        If position = LogoWatermarkPosition.TopRight Or position = LogoWatermarkPosition.BottomRight Then x = size.Width - iWidth - iMargin
        If position = LogoWatermarkPosition.BottomLeft Or position = LogoWatermarkPosition.BottomRight Then y = size.Height - iHeight - iMargin
        g.DrawImage(logo, x, y, iWidth, iHeight)
    End Sub

    ''' <summary>
    ''' Saves a picture as the JPEG file dest with the EXIF data of the photo src, which
    ''' System.Drawing does not write; dest may be src.
    ''' </summary>
    Private Shared Sub SaveWithMetadata(ByVal bmp As Bitmap, ByVal src As String, ByVal dest As String)
        Dim entries As New List(Of TagLib.IFD.IFDEntry)
        Using jpegSource As New TagLib.Jpeg.File(src)
            Dim ifdSource As TagLib.IFD.IFDTag = TryCast(jpegSource.GetTag(TagLib.TagTypes.TiffIFD), TagLib.IFD.IFDTag)
            If ifdSource IsNot Nothing AndAlso ifdSource.Structure.Directories.Length > 0 Then entries.AddRange(ifdSource.Structure.Directories(0).Values)
        End Using

        Dim jpegCodec As ImageCodecInfo = Array.Find(ImageCodecInfo.GetImageEncoders, Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
        Using encoderParams As New EncoderParameters(1)
            encoderParams.Param(0) = New EncoderParameter(Encoder.Quality, 90L)
            bmp.Save(dest, jpegCodec, encoderParams)
        End Using

        Using jpeg As New TagLib.Jpeg.File(dest)
            Dim ifd As TagLib.IFD.IFDTag = GetIFDTag(jpeg)
            For Each entry As TagLib.IFD.IFDEntry In entries
                ifd.Structure.SetEntry(0, entry)
            Next
            jpeg.Save()
        End Using
    End Sub

    ''' <summary>
    ''' Degrees, minutes and seconds (three rationals) with their N/S or E/W reference, as a geodetic
    ''' value of 600000 points a degree.
    ''' </summary>
    Private Shared Function GetGeodetic(ByVal img As Image, ByVal tag As Integer, ByVal refTag As Integer, ByVal negativeRef As String) As GeodeticLatLong
        Dim value() As Byte = GetRationals(img, tag)
        Dim dDegrees As Double = GetRational(value, 0) + GetRational(value, 1) / 60 + GetRational(value, 2) / 3600
        If img.PropertyIdList.Contains(refTag) AndAlso System.Text.Encoding.ASCII.GetString(img.GetPropertyItem(refTag).Value).StartsWith(negativeRef) Then dDegrees = -dDegrees
        Return New GeodeticLatLong(CLng(Math.Round(dDegrees * 600000)), 6)
    End Function

    ''' <summary>
    ''' The value of a property of unsigned rationals with its 32-bit integers little-endian. Windows
    ''' gives property values little-endian; Mono's System.Drawing gives them in the file's byte
    ''' order, big-endian in a Motorola (MM) file such as TagLib writes. The ResolutionUnit, a short
    ''' of 1 to 3 that Mono adds when the file has none, shows which.
    ''' </summary>
    Private Shared Function GetRationals(ByVal img As Image, ByVal tag As Integer) As Byte()
        Dim value() As Byte = CType(img.GetPropertyItem(tag).Value.Clone(), Byte())
        If img.PropertyIdList.Contains(TAG_RESOLUTION_UNIT) AndAlso img.GetPropertyItem(TAG_RESOLUTION_UNIT).Value(0) = 0 Then
            For i As Integer = 0 To value.Length - 4 Step 4
                Array.Reverse(value, i, 4)
            Next
        End If
        Return value
    End Function

    ''' <summary>
    ''' The index-th unsigned rational (two 32-bit little-endian integers) of a property value.
    ''' </summary>
    Private Shared Function GetRational(ByVal value() As Byte, ByVal index As Integer) As Double
        Dim dDenominator As Double = BitConverter.ToUInt32(value, index * 8 + 4)
        If dDenominator = 0 Then Return 0
        Return BitConverter.ToUInt32(value, index * 8) / dDenominator
    End Function

End Class
