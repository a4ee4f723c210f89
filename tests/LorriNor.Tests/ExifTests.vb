Imports System.Drawing
Imports Trackstick_IO
Imports Xunit

Public Class ExifTests

    ''' <summary>
    ''' The time includes seconds, so the checks show the seconds survive each write.
    ''' </summary>
    Private Shared ReadOnly Taken As New Date(2008, 6, 28, 14, 5, 7)

    ''' <summary>
    ''' A JPEG without EXIF data, as System.Drawing writes it.
    ''' </summary>
    Private Shared Function NewJpeg() As String
        ' The file is left in the temp folder under a unique name. The Graphics is disposed before
        ' Save and the bitmap after it.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".jpg")
        Using bmp As New Bitmap(320, 240)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.SteelBlue)
            End Using
            bmp.Save(path, Imaging.ImageFormat.Jpeg)
        End Using
        Return path
    End Function

    <Fact>
    Public Sub SetDateTimeMovesTheDate()
        Dim path As String = NewJpeg()
        ' Both writes go to the file in place; the second date replaces the first, giving Taken +
        ' 2 h.
        EXIF.SetDateTime(path, path, Taken)
        EXIF.SetDateTime(path, path, Taken.AddHours(2))
        Assert.Equal(Taken.AddHours(2), EXIF.GetDateTime(path))
        ' The photo viewer's table lists file names alone; offsetting its dates still moves the
        ' date in the photo.
        Dim tblPhotos As New LorriNor.PhotosTable("Photos", False)
        ' No locations table is given, so the row holds only the file.
        tblPhotos.AddPhoto(New IO.FileInfo(path), CType(Nothing, LorriNor.LocationsTable))
        ' The offset lands on the photo's own date: 14:05:07 + 2 h + 1 h = 17:05:07.
        tblPhotos.OffsetAllDates(TimeSpan.FromHours(1))
        Assert.Equal(Taken.AddHours(3), EXIF.GetDateTime(path))
    End Sub

    <Fact>
    Public Sub WatermarkedGeotaggedCopyReadsBackPositionAndDateAndRemoveTakesThePositionOut()
        Dim src As String = NewJpeg()
        EXIF.SetDateTime(src, src, Taken)
        ' Position, speed, course and altitude come from record 7, timed 14:05:00, while the photo
        ' keeps its own date of 14:05:07.
        Dim location As New TrackstickLocation(Record(7, New Date(2008, 6, 28, 14, 5, 0), -33.865143, 151.2099, 12, 180.8, 58.3))
        ' The GUID folder doesn't exist yet, so SetGPSAttributes has to create it for this test to
        ' pass.
        Dim dest As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N"), "photo.jpg")
        Using logo As New Bitmap(40, 20)
            EXIF.SetGPSAttributes(src, dest, location, True, False, logo, EXIF.LocationWatermarkPosition.BottomCenter, EXIF.LogoWatermarkPosition.TopRight)
        End Using

        Using img As Image = Image.FromFile(dest)
            Assert.Equal(-33.865143, EXIF.GetGPSLatitude(img).getDecimalDegrees, 5)
            Assert.Equal(151.2099, EXIF.GetGPSLongitude(img).getDecimalDegrees, 5)
            Assert.Equal(58.3, EXIF.GetGPSAltitude(img), 5)
            Assert.Equal(180.8, EXIF.GetGPSImgDirection(img), 5)
            Assert.Equal(Taken, EXIF.GetDateTime(img))
            ' Tag 0x1D is the EXIF GPSDateStamp, which is ASCII with a trailing NUL; it carries
            ' the record's date.
            Assert.Equal("2008:06:28", System.Text.Encoding.ASCII.GetString(img.GetPropertyItem(&H1D).Value).TrimEnd(Chr(0)))
        End Using

        ' Removing the GPS data in place strips the position but keeps the date taken.
        EXIF.RemoveGPSAttributes(dest, dest)
        Using img As Image = Image.FromFile(dest)
            Assert.ThrowsAny(Of Exception)(Function() EXIF.GetGPSLatitude(img))
            Assert.Equal(Taken, EXIF.GetDateTime(img))
        End Using
    End Sub

End Class
