Imports System.Drawing
Imports System.IO
Imports LorriNor
Imports Trackstick_IO
Imports Xunit

Public Class PhotoTests

    ''' <summary>
    ''' Base time for the three locations Match builds: 10:00, 10:10 and 10:20 on the same day.
    ''' </summary>
    Private Shared ReadOnly T0 As New Date(2008, 6, 28, 10, 0, 0)

    ''' <summary>
    ''' A JPEG taken at the time given, as a camera writes it.
    ''' </summary>
    Private Shared Function Photo(ByVal taken As Date) As FileInfo
        ' A GUID file name in the temp folder keeps photos from different tests and runs apart.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".jpg")
        Using bmp As New Bitmap(64, 48)
            bmp.Save(path, Imaging.ImageFormat.Jpeg)
        End Using
        ' Writes the taken time into the JPEG's EXIF data, so matching sees it as the time the
        ' photo was taken.
        EXIF.SetDateTime(path, path, taken)
        Return New FileInfo(path)
    End Function

    ''' <summary>
    ''' Locations at 10:00, 10:10 and 10:20 in the table photos are matched against, and the photos
    ''' in the photo table; matched as FormPhotoProperties' MatchPhotos matches all photos.
    ''' </summary>
    Private Shared Function Match(ByVal thresholdMinutes As Integer, ByVal photos() As FileInfo, ByRef tblPhotos As PhotosTable) As LocationsTable
        Dim locations As New TrackstickLocations
        ' Three records numbered 1 to 3, ten minutes and 0.1 degree apart. Join puts them end to
        ' end in one byte stream, in the same layout Records writes for a single record.
        locations.Add(Join(Record(1, T0, 45.0, -75.0), Record(2, T0.AddMinutes(10), 45.1, -75.1), Record(3, T0.AddMinutes(20), 45.2, -75.2)), False)
        Dim tblLocations As New LocationsTable("Locations", "TrackNumber")
        tblLocations.AddLocations(locations, 1)
        tblPhotos = New PhotosTable("Photos", True)
        For Each fiPhoto As FileInfo In photos
            tblPhotos.AddPhoto(fiPhoto, CType(Nothing, LocationsTable))
        Next
        ' The threshold goes through as given, and tblPhotos is passed so the matched photos' rows
        ' are updated too.
        tblLocations.SetPhotos(tblPhotos.GetPhotosFileInfo, thresholdMinutes, Nothing, 0, Nothing, Nothing, tblPhotos, True)
        Return tblLocations
    End Function

    Private Shared Function LocationOf(ByVal tblLocations As LocationsTable, ByVal fiPhoto As FileInfo) As TrackstickLocation
        ' Reads the TrackstickLocation in every row and returns the one whose PhotoPaths holds the
        ' photo's full path. It gives Nothing when no location has it, and SingleOrDefault throws
        ' if two do.
        Return tblLocations.Rows.Cast(Of DataRow).Select(Function(row) CType(row("TrackstickLocation"), TrackstickLocation)).
            SingleOrDefault(Function(location) location.PhotoPaths.Contains(fiPhoto.FullName))
    End Function

    <Fact>
    Public Sub PhotosMatchTheClosestLocationWithinTheThresholdAndNoneOutsideIt()
        ' 10:09:40 is 20 s before location 2 (10:10) and 9 min 40 s after location 1, so it falls
        ' within 2 minutes of location 2. 10:25 is 5 minutes from location 3 (10:20), which is
        ' past the threshold.
        Dim nearSecond As FileInfo = Photo(T0.AddMinutes(9).AddSeconds(40)), farAfter As FileInfo = Photo(T0.AddMinutes(25))
        Dim tblPhotos As PhotosTable = Nothing
        Dim tblLocations As LocationsTable = Match(2, {nearSecond, farAfter}, tblPhotos)

        Assert.Equal(2, LocationOf(tblLocations, nearSecond).RecordNumber)
        Assert.Null(LocationOf(tblLocations, farAfter))
        ' Only the matched photo's row counts as dirty.
        Assert.Equal(1, tblPhotos.DirtyPhotoCount)
        ' The matched location's latitude is copied into the photo's row, which is found by its
        ' quoted full path.
        Assert.Equal(LocationOf(tblLocations, nearSecond).GetLatitude, tblPhotos.Select("PhotoPath = '" & nearSecond.FullName & "'")(0)("Latitude"))
    End Sub

    <Fact>
    Public Sub PhotosMatchedToOneLocationAreEachListedOnceWithTheirLocations()
        ' Both photos are nearest location 2: the first at exactly 10:10, the second 20 s later.
        Dim first As FileInfo = Photo(T0.AddMinutes(10)), second As FileInfo = Photo(T0.AddMinutes(10).AddSeconds(20))
        Dim tblPhotos As PhotosTable = Nothing
        Assert.Equal(2, LocationOf(Match(2, {first, second}, tblPhotos), second).PhotoPaths.Count)
        ' The paths come back in the order the photos were added.
        Assert.Equal({first.FullName, second.FullName}, tblPhotos.GetPhotosLocations(TimeSpan.Zero, False).Cast(Of TrackstickLocation).SelectMany(Function(location) location.PhotoPaths))
    End Sub

    <Fact>
    Public Sub WithoutAThresholdAPhotoMatchesTheClosestLocationHoweverFar()
        Dim farAfter As FileInfo = Photo(T0.AddHours(3))
        Dim tblPhotos As PhotosTable = Nothing
        ' A threshold of -1 lifts the limit. 13:00 is 2 h 40 min after location 3, the closest
        ' one.
        Assert.Equal(3, LocationOf(Match(-1, {farAfter}, tblPhotos), farAfter).RecordNumber)
    End Sub

    <Fact>
    Public Sub AFileThatIsNotAPictureIsNotAdded()
        ' A text file with a .jpg name, so only its contents tell it apart from a picture.
        Dim notes As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".jpg")
        File.WriteAllText(notes, "notes")
        Dim tblPhotos As New PhotosTable("Photos", True)
        tblPhotos.AddPhoto(Photo(T0), CType(Nothing, LocationsTable))
        tblPhotos.AddPhoto(New FileInfo(notes), CType(Nothing, LocationsTable))
        Assert.Equal(1, tblPhotos.Rows.Count)
    End Sub

End Class
