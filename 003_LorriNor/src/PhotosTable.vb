' Keeps a DataTable of JPEG photos with the date and GPS values read from their EXIF data,
' formatted in the preferred units, plus a location object, a track number and a dirty flag. Rows
' come in through AddFolder or the AddPhoto overloads. Each of these builds an eleven-value array
' with a GetObjectArray overload, and the positions in that array must match the column order set
' in InitializeColumns. The Photo column holds either the file name or the full path, depending on
' UseFullPhotoPath, and is checked for duplicates on insert. PhotoPath always holds the full path
' and is the key for later updates. SetDataProperties marks rows dirty, the location getters and
' DirtyPhotoCount read that flag, and ResetDirtyFlag clears it.
Imports System.IO
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Trackstick_IO
Imports Trackstick_IO.UnitsOfMeasurement
Imports Microsoft.VisualBasic.DateAndTime

Public Class PhotosTable

    Inherits DataTable

#Region " Overloaded Functions and Methods "
    ''' <summary>
    ''' Leaves bUseFullPhotoPath False, so the Photo column holds bare file names.
    ''' </summary>
    Public Sub New()
        InitializeColumns()
    End Sub
    ''' <summary>
    ''' This is the only place the flag is set, and the property is read-only, so every Photo value
    ''' in one table takes the same form.
    ''' </summary>
    Public Sub New(ByVal tableName As String, ByVal UseFullPhotoPath As Boolean)
        MyBase.New(tableName)
        InitializeColumns()

        bUseFullPhotoPath = UseFullPhotoPath
    End Sub

#End Region
#Region " Private Variables "
    Private bUseFullPhotoPath As Boolean
#End Region

#Region " Properties "
    Public ReadOnly Property UseFullPhotoPath() As Boolean
        Get
            Return bUseFullPhotoPath
        End Get
    End Property
#End Region
#Region " Private Functions "
    ''' <summary>
    ''' LoadDataRow matches values to columns by position, and GetObjectArray fills its array by
    ''' position: index 0 is Photo and index 10 is Dirty. Adding, removing or reordering a column
    ''' here needs the same change in both GetObjectArray overloads.
    ''' </summary>
    Private Sub InitializeColumns()
        Me.Columns.Clear()
        Me.Columns.Add("Photo", System.Type.GetType("System.String"))
        ' DateTime.Now.GetType() yields System.DateTime, so this column holds DateTime values or
        ' DBNull.
        Me.Columns.Add("DatePictureTaken", System.DateTime.Now.GetType())
        Me.Columns.Add("Latitude", System.Type.GetType("System.String"))
        Me.Columns.Add("Longitude", System.Type.GetType("System.String"))
        Me.Columns.Add("Altitude", System.Type.GetType("System.String"))
        Me.Columns.Add("Course", System.Type.GetType("System.String"))
        Me.Columns.Add("MapLinkURL", System.Type.GetType("System.String"))
        Me.Columns.Add("PhotoPath", System.Type.GetType("System.String"))
        Me.Columns.Add("TrackstickLocation", System.Type.GetType("System.Object"))
        Me.Columns.Add("TrackNumber", System.Type.GetType("System.Int32"))
        Me.Columns.Add("Dirty", System.Type.GetType("System.Boolean"))
    End Sub
#End Region
#Region " Public Functions "
    ''' <summary>
    ''' Receives the count of items processed so far, starting at 1, which callers can use as a
    ''' progress position.
    ''' </summary>
    Public Delegate Sub UpdateProgressMethod(ByVal value As Integer)

    Public Function AddFolder(ByVal folder As DirectoryInfo, Optional ByVal UpdateProgressMethod As UpdateProgressMethod = Nothing, Optional ByVal CallingControl As Control = Nothing, Optional ByVal bgwBackgroundWorker As BackgroundWorker = Nothing) As Integer
      Dim photos As FileInfo(), iPhoto As Integer
      Dim rowData As Object(), recordsAdded As Integer = 0

      ' Only the top folder is scanned, and subfolders are ignored.
      photos = folder.GetFiles("*.jpg", SearchOption.TopDirectoryOnly)

      ' don't call begin/end load data if we are being called from formMatchPhotosToDateTime
      If CallingControl Is Nothing Then Me.BeginLoadData()

      ' Each file runs in its own Try, so an unreadable file or a failing progress callback skips
      ' just that file and the loop goes on.
      For iPhoto = 0 To photos.Length - 1
        Try
          ' Cancellation is checked before each file, so files already loaded stay in the table
          ' when the loop stops early.
          If bgwBackgroundWorker IsNot Nothing AndAlso bgwBackgroundWorker.CancellationPending Then Exit For
          ' Duplicate check on the Photo key. Single quotes are doubled for the filter syntax, so
          ' O'Brien.jpg is matched as 'O''Brien.jpg'. When file names are the key, a photo with
          ' the same name from another folder counts as present and is skipped.
          If Me.Select("Photo = '" & Replace(IIf(Me.UseFullPhotoPath, photos(iPhoto).FullName, photos(iPhoto).Name), "'", "''") & "'").Length = 0 Then
            rowData = Me.GetObjectArray(photos(iPhoto))
            ' False leaves the new row in the Added state until the AcceptChanges below. The count
            ' includes only rows actually added, not duplicates or unreadable files.
            If rowData.Length > 0 Then Me.LoadDataRow(rowData, False) : recordsAdded += 1
          End If
          If UpdateProgressMethod IsNot Nothing Then
            ' DynamicInvoke calls the delegate late-bound, and Sleep(0) gives up the rest of the
            ' time slice so other threads can run between files.
            UpdateProgressMethod.DynamicInvoke(iPhoto + 1)
            System.Threading.Thread.Sleep(0)
          End If
        Catch ex As Exception

        End Try
      Next

      ' don't call begin/end load data if we are being called from formMatchPhotosToDateTime
      If CallingControl Is Nothing Then Me.EndLoadData() : Me.AcceptChanges()

      Return recordsAdded
    End Function
    ''' <summary>
    ''' Adds one photo and, when a LocationsTable is given, passes the photo and this table to its
    ''' SetPhotos inside the same load-data block, before AcceptChanges commits the row.
    ''' </summary>
    Public Sub AddPhoto(ByVal photo As FileInfo, Optional tblLocationsToMatch As LocationsTable = Nothing)
      Dim iThreshold As Integer, rowData As Object()

      If Me.Select("Photo = '" & Replace(IIf(Me.UseFullPhotoPath, photo.FullName, photo.Name), "'", "''") & "'").Length > 0 Then Exit Sub
      ' As in AddFolder, an empty array means the file could not be opened or read as an image, so
      ' no row is added.
      rowData = Me.GetObjectArray(photo)
      If rowData.Length = 0 Then Exit Sub

      Me.BeginLoadData()
      ' True commits the new row at once instead of leaving it in the Added state.
      Me.LoadDataRow(rowData, True)

      If Not tblLocationsToMatch Is Nothing Then
        If FormPreferences.PhotoMatchClosestDateTime Then
          ' -1 is passed when the closest date/time preference is on; otherwise the configured
          ' threshold is used.
          iThreshold = -1
        Else
          iThreshold = FormPreferences.GetPhotoMatchThreshold
        End If
        tblLocationsToMatch.SetPhotos(New FileInfo() {photo}, iThreshold, Nothing, 0, Nothing, Nothing, Me, False)
      End If

      Me.EndLoadData()
      Me.AcceptChanges()

    End Sub
    ''' <summary>
    ''' Unlike the other overload, this one takes the row's GPS values from the given location
    ''' rather than from the image. No empty-array check is made, because this GetObjectArray
    ''' overload sizes its array to eleven slots before filling it.
    ''' </summary>
    Public Sub AddPhoto(ByVal photo As FileInfo, ByVal location As TrackstickLocation)

      If Me.Select("Photo = '" & Replace(IIf(Me.UseFullPhotoPath, photo.FullName, photo.Name), "'", "''") & "'").Length > 0 Then Exit Sub

      Me.BeginLoadData()
      Me.LoadDataRow(Me.GetObjectArray(photo, location), True)
      Me.EndLoadData()
      Me.AcceptChanges()

    End Sub
    ''' <summary>
    ''' Removes only the first row whose Photo key matches. When none matches, indexing the empty
    ''' result throws and the Catch makes the call a no-op.
    ''' </summary>
    Public Sub RemovePhoto(ByVal photo As FileInfo)
      Dim ex As Exception

      Try
        Me.Rows.Remove(Me.Select("Photo = '" & Replace(IIf(Me.UseFullPhotoPath, photo.FullName, photo.Name), "'", "''") & "'")(0))
        Me.AcceptChanges()
      Catch ex
      End Try
    End Sub
    ''' <summary>
    ''' Returns an empty array when the file cannot be opened or decoded, because the ReDim to
    ''' eleven slots runs only after both succeed. Each GPS field has its own Try, so a photo
    ''' without that tag gets DBNull in that slot and the other fields are still filled.
    ''' </summary>
    Public Function GetObjectArray(ByVal photo As FileInfo) As Object()
      Dim objRows As Object() = New Object() {}
      Dim bLatExists As Boolean = False, bLongExists As Boolean = False
      Dim fsPhoto As FileStream, imgPhoto As System.Drawing.Image
      Dim objGPSLat As GeodeticLatLong, objGPSLong As GeodeticLatLong

      Try
        fsPhoto = New FileStream(photo.FullName, FileMode.Open, FileAccess.Read)
        ' Read from the file: under Mono an image read from a stream holds no EXIF property items.
        ' Both are released only in Finally.
        imgPhoto = System.Drawing.Image.FromFile(photo.FullName)
        ReDim objRows(10)
        Dim iIndex As Integer
        iIndex = 0

        'fill datarow
        If Me.UseFullPhotoPath = True Then
          objRows(iIndex) = photo.FullName
        Else
          objRows(iIndex) = photo.Name
        End If
        iIndex += 1
        ' A date falling on 1 January 1900 is stored as DBNull. IIf evaluates both branches, so
        ' the EXIF date is read twice. 01/01/1900 parses the same whether the culture puts month
        ' or day first.
        objRows(iIndex) = IIf(DateAndTime.DateValue(EXIF.GetDateTime(imgPhoto)) = DateAndTime.DateValue("01/01/1900"), DBNull.Value, EXIF.GetDateTime(imgPhoto))
        iIndex += 1

        Try
          objGPSLat = EXIF.GetGPSLatitude(imgPhoto)
          bLatExists = True
          If FormPreferences.LatLongUnit = LatLongUnit.DecimalDegrees Then
            ' Six decimals: 45.1234567 becomes "45.123457".
            objRows(iIndex) = Format(objGPSLat.getDecimalDegrees(), "0.000000")
          Else
            objRows(iIndex) = objGPSLat.ToString()
          End If
        Catch ex As Exception
          ' objGPSLat stays Nothing here, which leaves the map link below empty.
          objRows(iIndex) = DBNull.Value
        End Try
        iIndex += 1

        Try
          objGPSLong = EXIF.GetGPSLongitude(imgPhoto)
          bLongExists = True
          If FormPreferences.LatLongUnit = LatLongUnit.DecimalDegrees Then
            objRows(iIndex) = Format(objGPSLong.getDecimalDegrees(), "0.000000")
          Else
            objRows(iIndex) = objGPSLong.ToString()
          End If
        Catch ex As Exception
          objRows(iIndex) = DBNull.Value
        End Try
        iIndex += 1

        Try
          If FormPreferences.AltitudeUnit = AltitudeUnit.Meters Then
            objRows(iIndex) = Format(EXIF.GetGPSAltitude(imgPhoto), "0.0") & " m"
          Else
            ' Metres to feet: 100 m becomes "328.1 ft".
            objRows(iIndex) = Format(EXIF.GetGPSAltitude(imgPhoto) * 3.2808399, "0.0") & " ft"
          End If
        Catch ex As Exception
          objRows(iIndex) = DBNull.Value
        End Try
        iIndex += 1

        Try
          If FormPreferences.CourseUnit = CourseUnit.Degrees Then
            objRows(iIndex) = Format(EXIF.GetGPSImgDirection(imgPhoto), "0.0")
          Else
            objRows(iIndex) = TrackstickLocation.GetCourseDirection(EXIF.GetGPSImgDirection(imgPhoto))
          End If
        Catch ex As Exception
          objRows(iIndex) = DBNull.Value
        End Try
        iIndex += 1

        ' The link needs both coordinates; if either tag was missing, this slot is DBNull.
        If objGPSLat IsNot Nothing And objGPSLong IsNot Nothing Then
          objRows(iIndex) = TrackstickLocation.GetMapLinkURL(objGPSLat.getDecimalDegrees(), objGPSLong.getDecimalDegrees(), FormPreferences.MapLink)
        Else
          objRows(iIndex) = DBNull.Value
        End If
        iIndex += 1

        ' PhotoPath is always the full path, whatever UseFullPhotoPath says, so later lookups by
        ' path work in both modes.
        objRows(iIndex) = photo.FullName
        Dim tsLocation As New TrackstickLocation(photo, imgPhoto)
        iIndex += 1
        objRows(iIndex) = tsLocation
        iIndex += 1
        objRows(iIndex) = tsLocation.TrackNumber
        iIndex += 1
        objRows(iIndex) = False    ' dirty flag
      Catch ex As Exception

      Finally
        ' Image.FromFile keeps the file open for the image's lifetime, so disposing here releases
        ' it; without this the photo could not be rewritten afterwards, for example by
        ' EXIF.SetDateTime in OffsetAllDates.
        If fsPhoto IsNot Nothing Then fsPhoto.Close() : fsPhoto.Dispose()
        If imgPhoto IsNot Nothing Then imgPhoto.Dispose()
      End Try
      Return objRows
    End Function
    ''' <summary>
    ''' Reads only the date from the file, and every other value comes from location. The array has
    ''' eleven slots from the start, so it is never empty even if a step throws.
    ''' </summary>
    Public Function GetObjectArray(ByVal photo As FileInfo, ByVal location As TrackstickLocation) As Object()
      Dim objRows As Object() = New Object(10) {}
      Dim dtPhoto As DateTime

      Try
        Dim iIndex As Integer
        iIndex = 0

        'fill datarow
        If UseFullPhotoPath = True Then
          objRows(iIndex) = photo.FullName
        Else
          objRows(iIndex) = photo.Name
        End If
        dtPhoto = EXIF.GetDateTime(photo.FullName)
        iIndex += 1
        objRows(iIndex) = IIf(DateAndTime.DateValue(dtPhoto) = DateAndTime.DateValue("01/01/1900"), DBNull.Value, dtPhoto)
        iIndex += 1
        objRows(iIndex) = location.GetLatitude
        iIndex += 1
        objRows(iIndex) = location.GetLongitude
        iIndex += 1
        objRows(iIndex) = location.GetAltitude(True)
        iIndex += 1
        objRows(iIndex) = location.GetCourse
        iIndex += 1
        objRows(iIndex) = location.GetMapLinkURL
        iIndex += 1
        objRows(iIndex) = photo.FullName
        iIndex += 1
        objRows(iIndex) = location.Clone()
        iIndex += 1
        objRows(iIndex) = location.TrackNumber
        iIndex += 1
        objRows(iIndex) = False    ' dirty flag
      Catch ex As Exception

      Finally
      End Try
      Return objRows
    End Function
    ''' <summary>
    ''' Shifts each photo's date in both the file and the table. The file is written first, so a
    ''' failed write leaves that row's old date. Rows with no date fail the CDate cast and are
    ''' skipped. An offset of one hour turns 10:00 into 11:00.
    ''' </summary>
    Public Function OffsetAllDates(ByVal Offset As TimeSpan, Optional ByVal UpdateProgressMethod As UpdateProgressMethod = Nothing, Optional ByVal CallingControl As Control = Nothing) As Integer
      Dim recordsAdded As Integer = 0, iRecord As Integer

      ' don't call begin/end load data if we are being called from formMatchPhotosToDateTime
      If CallingControl Is Nothing Then Me.BeginLoadData()

      For iRecord = 0 To Me.Rows.Count - 1
        Try
          EXIF.SetDateTime(Me.Rows(iRecord)("PhotoPath"), Me.Rows(iRecord)("PhotoPath"), CDate(Me.Rows(iRecord)("DatePictureTaken")).Add(Offset))
          Me.Rows(iRecord)("DatePictureTaken") = CDate(Me.Rows(iRecord)("DatePictureTaken")).Add(Offset)
          If UpdateProgressMethod IsNot Nothing Then
            UpdateProgressMethod.DynamicInvoke(iRecord + 1)
            System.Threading.Thread.Sleep(0)
          End If
        Catch ex As Exception

        End Try
      Next

      ' don't call begin/end load data if we are being called from formMatchPhotosToDateTime
      If CallingControl Is Nothing Then Me.EndLoadData() : Me.AcceptChanges()

      Return recordsAdded
    End Function
    ''' <summary>
    ''' Sets every row to the same date in the table only; unlike OffsetAllDates, no file is
    ''' written.
    ''' </summary>
    Public Function SetAllDates(DatePictureTaken As DateTime, Optional ByVal UpdateProgressMethod As UpdateProgressMethod = Nothing, Optional ByVal CallingControl As Control = Nothing) As Integer
      Dim recordsAdded As Integer = 0, iRecord As Integer

      ' don't call begin/end load data if we are being called from formMatchPhotosToDateTime
      If CallingControl Is Nothing Then Me.BeginLoadData()

      For iRecord = 0 To Me.Rows.Count - 1
        Try
          Me.Rows(iRecord)("DatePictureTaken") = DatePictureTaken
          If UpdateProgressMethod IsNot Nothing Then
            UpdateProgressMethod.DynamicInvoke(iRecord + 1)
            System.Threading.Thread.Sleep(0)
          End If
        Catch ex As Exception

        End Try
      Next

      ' don't call begin/end load data if we are being called from formMatchPhotosToDateTime
      If CallingControl Is Nothing Then Me.EndLoadData() : Me.AcceptChanges()

      Return recordsAdded
    End Function
    ''' <summary>
    ''' Finds rows by full path, so it works whichever form the Photo key takes, and overwrites
    ''' their GPS values from location. Course is cleared when SetImgDirection is False. Rows are
    ''' marked Dirty and stay Modified, since no AcceptChanges is called.
    ''' </summary>
    Public Sub SetDataProperties(ByVal Photo As FileInfo, ByVal location As TrackstickLocation, ByVal SetImgDirection As Boolean)
      Dim drRows As DataRow(), irow As Integer, strSel As String

      strSel = "PhotoPath = '" & Replace(Photo.FullName, "'", "''") & "'"
      ReDim drRows(-1)
      drRows = Me.Select(strSel)
      For irow = 0 To drRows.Length - 1
        Try
          If Me.UseFullPhotoPath = True Then
            drRows(irow)("Photo") = Photo.FullName
          Else
            drRows(irow)("Photo") = Photo.Name
          End If
          drRows(irow)("Latitude") = location.GetLatitude
          drRows(irow)("Longitude") = location.GetLongitude
          drRows(irow)("Altitude") = location.GetAltitude(True)
          If SetImgDirection = True Then
            drRows(irow)("Course") = location.GetCourse
          Else
            drRows(irow)("Course") = DBNull.Value
          End If
          drRows(irow)("MapLinkURL") = location.GetMapLinkURL
          Dim tsLocation As TrackstickLocation = DirectCast(location.Clone(), TrackstickLocation)
          drRows(irow)("TrackstickLocation") = tsLocation
          drRows(irow)("TrackNumber") = location.TrackNumber
          drRows(irow)("Dirty") = True
        Catch ex As Exception

        End Try
      Next
    End Sub
    ''' <summary>
    ''' The first FileInfo acts as a probe. A row whose PhotoPath cannot form a FileInfo, such as
    ''' one holding DBNull, throws before the array grows and is left out.
    ''' </summary>
    Public Function GetPhotosFileInfo() As FileInfo()
      Dim aFile As FileInfo(), drRow As DataRow, photoFile As FileInfo, ex As Exception
      ReDim aFile(-1)

      For Each drRow In Me.Rows
        Try
          photoFile = New FileInfo(drRow("PhotoPath"))
          ReDim Preserve aFile(aFile.Length)
          aFile(aFile.Length - 1) = New FileInfo(drRow("PhotoPath"))
        Catch ex
        End Try
      Next
      Return aFile
    End Function
    ''' <summary>
    ''' Applies the UTC offset and daylight-saving preferences to the collection, then adds each
    ''' row's location in table order. For dirty rows, when setting the photo direction is turned
    ''' off, the course is set to INVALID_COURSE before the location is added.
    ''' </summary>
    Public Function GetPhotosLocations(ByVal UTCOffset As TimeSpan, ByVal AutoAdjustForDaylightSavings As Boolean) As TrackstickLocations
      Dim TracksLocations As New TrackstickLocations, location As TrackstickLocation
      Dim drRow As Integer

      Constants.ApplyPreferences(TracksLocations, UTCOffset, AutoAdjustForDaylightSavings)
      For drRow = 0 To Me.Rows.Count - 1
        location = Me.Rows(drRow)("TrackstickLocation")
        If Me.Rows(drRow)("Dirty") AndAlso FormPreferences.PhotoSetDirection = False Then location.Course = TrackstickLocation.INVALID_COURSE
        TracksLocations.Add(location, False)
      Next
      Return TracksLocations
    End Function
    ''' <summary>
    ''' Same as GetPhotosLocations but keeps only rows that are both dirty and hold a valid
    ''' location, that is, photos changed by SetDataProperties and not yet reset.
    ''' </summary>
    Public Function GetValidDirtyPhotosLocations(ByVal UTCOffset As TimeSpan, ByVal AutoAdjustForDaylightSavings As Boolean) As TrackstickLocations
      Dim TracksLocations As New TrackstickLocations, location As TrackstickLocation
      Dim drRow As Integer

      Constants.ApplyPreferences(TracksLocations, UTCOffset, AutoAdjustForDaylightSavings)
      For drRow = 0 To Me.Rows.Count - 1
        location = Me.Rows(drRow)("TrackstickLocation")
        If Me.Rows(drRow)("Dirty") AndAlso FormPreferences.PhotoSetDirection = False Then location.Course = TrackstickLocation.INVALID_COURSE
        If location.IsValid And Me.Rows(drRow)("Dirty") Then TracksLocations.Add(location, False)
      Next
      Return TracksLocations
    End Function
    ''' <summary>
    ''' Clears Dirty on every row with this full path; a path that matches no rows changes nothing.
    ''' </summary>
    Public Sub ResetDirtyFlag(ByVal PhotoPath As String)
      Dim drRows As DataRow(), irow As Integer, strSel As String

      strSel = "PhotoPath = '" & Replace(PhotoPath, "'", "''") & "'"
      ReDim drRows(-1)
      drRows = Me.Select(strSel)
      For irow = 0 To drRows.Length - 1
        drRows(irow)("Dirty") = False
      Next
    End Sub
    ''' <summary>
    ''' Counts rows whose Dirty column is True; rows holding DBNull there are not counted.
    ''' </summary>
    Public Function DirtyPhotoCount() As Integer
      Dim drRows As DataRow(), strSel As String

      strSel = "Dirty = True"
      drRows = Me.Select(strSel)
      Return drRows.Length
    End Function
#End Region

  End Class
