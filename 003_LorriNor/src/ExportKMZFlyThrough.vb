' Builds the KML body for an export of Trackstick data (a single locations list, a route, a route
' collection, a track collection or an array of date groups) and writes it through the inherited
' FileStreamWriter. Each of the five constructors stores the source, copies device metadata from
' it or its first element, and sets the photo options. FileWriteLocations then picks a folder
' writer by the runtime type of DataSource. The writers nest: dates lead to
' WriteLocationsTracksFolder, and routes and tracks lead to WriteLocationsFolder, which writes the
' photo, All, Stops, Path and Line content. Each writer emits its opening tags before calling the
' writers below it and its closing tags after them, so that call order decides the folder nesting.
Imports Trackstick_IO
Imports ElbeVex
Imports System.Math
Imports SharedFunctions

''' <summary>
''' Inherits FileFormatKML, which provides the members used here: FileStreamWriter, DataSource, the
''' style helpers GetIconStyleID, GetFolderStyleID and GetLineStyleID, the icon and style
''' identifiers, and the metadata and photo properties set in the constructors.
''' </summary>
Public Class ExportKMZFlyThrough
    Inherits FileFormatKML

    ''' <summary>
    ''' When True, photo placemarks get a Course row and their LookAt heading follows a valid
    ''' course. When False, no course row is written and the heading is fixed at 0.
    ''' </summary>
    Protected bPhotoCourseVisible As Boolean

    ''' <summary>
    ''' Controls the Duration and Distance rows in folder descriptions and the red Line folder in
    ''' WriteLocationsFolder. It also decides whether WriteLocationsTracksFolder splits a list into
    ''' a Locations folder with an All Tracks subfolder.
    ''' </summary>
    Protected bContinuous As Boolean

    ''' <summary>
    ''' When True, WritePlacemark appends the TimeStamp or TimeSpan element from GetTimeSpan. Every
    ''' constructor here sets it False, so time elements only appear if a derived class sets it.
    ''' </summary>
    Protected bTimestamp As Boolean
    ''' <summary>
    ''' Selects DateTimeEstimate over DateTime for placemark names, folder descriptions and time
    ''' elements, and adds seconds to the display formats. Every constructor here sets it False.
    ''' </summary>
    Protected bUseDateTimeEstimate As Boolean

    ''' <summary>
    ''' The path is relative to the program's base folder. It is written with a backslash, and
    ''' ImagesDir swaps that for the platform's directory separator.
    ''' </summary>
    Public Const IMAGES_FOLDER_NAME As String = "images\GE images"
    ''' <summary>
    ''' Field initializers run right after MyBase.New, so ImagesDir is already set when the
    ''' constructor body reads ImagesDir.FullName. The path is resolved in the program's folder,
    ''' not beside the output file.
    ''' </summary>
    Protected ImagesDir As New IO.DirectoryInfo(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, IMAGES_FOLDER_NAME.Replace("\"c, IO.Path.DirectorySeparatorChar)))

    ''' <summary>
    ''' FileWriteLocations later branches on the runtime type of DataSource, and its branches cover
    ''' the same five source types these overloads accept. A single locations list is read directly
    ''' for device metadata, so this overload has no count check.
    ''' </summary>
    Public Sub New(ByVal locations As TrackstickLocations, _
                   ByVal Continuous As Boolean, _
                   ByVal PhotoResizePixels As Integer, _
                   ByVal PhotoCourseVisible As Boolean)

        MyBase.New(CType(locations, Object))

        bContinuous = Continuous
        bTimestamp = False
        bUseDateTimeEstimate = False

        ' The device, software, firmware and download details are taken from the list itself.
        Me.DeviceName = locations.DeviceName
        Me.SoftwareVersion = locations.SoftwareVersion
        Me.SoftwareName = locations.SoftwareName
        Me.DownloadDate = locations.DownloadDate
        Me.FirmwareVersion = locations.FirmwareVersion
        Me.ProductName = locations.ProductName

        ' Every overload sets the same four photo options: the images folder, the photo paths
        ' gathered from the source, the resize size passed in, and the thumbnail-icon preference
        ' read from FormPreferences.
        Me.ImagesDirectory = ImagesDir.FullName
        Me.PhotoPaths = locations.GetPhotoNames()
        Me.iPhotoResizePixels = PhotoResizePixels
        Me.UseThumbnailAsPhotoIcon = FormPreferences.UseThumbnailAsPhotoIcon

        bPhotoCourseVisible = PhotoCourseVisible
    End Sub

    ''' <summary>
    ''' For a track collection the metadata comes from the first track. With zero tracks those
    ''' properties keep whatever values the base constructor left, while photo names are still
    ''' gathered.
    ''' </summary>
    Public Sub New(ByVal tracks As TrackstickTracks, _
                   ByVal Continuous As Boolean, _
                   ByVal PhotoResizePixels As Integer, _
                   ByVal PhotoCourseVisible As Boolean)

        MyBase.New(CType(tracks, Object))

        bContinuous = Continuous
        bTimestamp = False
        bUseDateTimeEstimate = False

        ' The guard keeps tracks(0) from being read on an empty collection.
        If tracks.Count > 0 Then
            Me.DeviceName = tracks(0).DeviceName
            Me.SoftwareVersion = tracks(0).SoftwareVersion
            Me.SoftwareName = tracks(0).SoftwareName
            Me.DownloadDate = tracks(0).DownloadDate
            Me.FirmwareVersion = tracks(0).FirmwareVersion
            Me.ProductName = tracks(0).ProductName
        End If

        Me.ImagesDirectory = ImagesDir.FullName
        Me.PhotoPaths = tracks.GetPhotoNames()
        Me.iPhotoResizePixels = PhotoResizePixels
        Me.UseThumbnailAsPhotoIcon = FormPreferences.UseThumbnailAsPhotoIcon

        bPhotoCourseVisible = PhotoCourseVisible
    End Sub

    ''' <summary>
    ''' For a route collection the metadata comes from the first route. With no routes, only the
    ''' photo options are set.
    ''' </summary>
    Public Sub New(ByVal routes As TrackstickRoutes, _
                   ByVal Continuous As Boolean, _
                   ByVal PhotoResizePixels As Integer, _
                   ByVal PhotoCourseVisible As Boolean)

        MyBase.New(CType(routes, Object))

        bContinuous = Continuous
        bTimestamp = False
        bUseDateTimeEstimate = False

        ' The guard keeps routes(0) from being read on an empty collection.
        If routes.Count > 0 Then
            Me.DeviceName = routes(0).DeviceName
            Me.SoftwareVersion = routes(0).SoftwareVersion
            Me.SoftwareName = routes(0).SoftwareName
            Me.DownloadDate = routes(0).DownloadDate
            Me.FirmwareVersion = routes(0).FirmwareVersion
            Me.ProductName = routes(0).ProductName
        End If

        Me.ImagesDirectory = ImagesDir.FullName
        Me.PhotoPaths = routes.GetPhotoNames()
        Me.iPhotoResizePixels = PhotoResizePixels
        Me.UseThumbnailAsPhotoIcon = FormPreferences.UseThumbnailAsPhotoIcon

        bPhotoCourseVisible = PhotoCourseVisible
    End Sub


    ''' <summary>
    ''' A single route supplies the metadata directly, as the single locations overload does.
    ''' </summary>
    Public Sub New(ByVal route As TrackstickRoute, _
            ByVal Continuous As Boolean, _
            ByVal PhotoResizePixels As Integer, _
            ByVal PhotoCourseVisible As Boolean)

        MyBase.New(CType(route, Object))

        bContinuous = Continuous
        bTimestamp = False
        bUseDateTimeEstimate = False

        Me.DeviceName = route.DeviceName
        Me.SoftwareVersion = route.SoftwareVersion
        Me.SoftwareName = route.SoftwareName
        Me.DownloadDate = route.DownloadDate
        Me.FirmwareVersion = route.FirmwareVersion
        Me.ProductName = route.ProductName

        Me.ImagesDirectory = ImagesDir.FullName
        Me.PhotoPaths = route.GetPhotoNames()
        Me.iPhotoResizePixels = PhotoResizePixels
        Me.UseThumbnailAsPhotoIcon = FormPreferences.UseThumbnailAsPhotoIcon

        bPhotoCourseVisible = PhotoCourseVisible
    End Sub

    ''' <summary>
    ''' An array of location lists is the date-grouped source that FileWriteLocations hands to
    ''' WriteDatesFolder. Metadata comes from the first list when there is one. Photo names are
    ''' gathered by the shared GetPhotoNames overload, which takes the whole array.
    ''' </summary>
    Public Sub New(ByVal locations As TrackstickLocations(), _
                    ByVal Continuous As Boolean, _
                    ByVal PhotoResizePixels As Integer, _
                    ByVal PhotoCourseVisible As Boolean)

        MyBase.New(CType(locations, Object))

        bContinuous = Continuous
        bTimestamp = False
        bUseDateTimeEstimate = False

        ' The guard keeps locations(0) from being read on an empty array.
        If locations.Length > 0 Then
            Me.DeviceName = locations(0).DeviceName
            Me.SoftwareVersion = locations(0).SoftwareVersion
            Me.SoftwareName = locations(0).SoftwareName
            Me.DownloadDate = locations(0).DownloadDate
            Me.FirmwareVersion = locations(0).FirmwareVersion
            Me.ProductName = locations(0).ProductName
        End If

        Me.ImagesDirectory = ImagesDir.FullName
        Me.PhotoPaths = TrackstickLocations.GetPhotoNames(locations)
        Me.iPhotoResizePixels = PhotoResizePixels
        Me.UseThumbnailAsPhotoIcon = FormPreferences.UseThumbnailAsPhotoIcon

        bPhotoCourseVisible = PhotoCourseVisible
    End Sub

    ''' <summary>
    ''' Writes one Placemark for a location. The position rows, LookAt and Point appear only
    ''' when PowerChange is None (no power change). A power on or off gives a placemark with a record number,
    ''' an optional temperature row, an icon and no geometry.
    ''' </summary>
    Protected Overridable Sub WritePlacemark(ByVal location As TrackstickLocation, ByVal visible As Boolean)
        Dim strDescription, strTable, strRowL As String

        strDescription = ""
        strTable = ""
        strRowL = ""

        strDescription &= "<Placemark>" & vbNewLine

        ' The visible flag becomes 1 or 0, the form KML expects. Folders pass their own visibility
        ' down to each placemark.
        strDescription &= "<visibility>" & IIf(visible, 1, 0) & "</visibility>" & vbNewLine

        ' The name is the location's text form. It uses the estimated time when
        ' bUseDateTimeEstimate is set.
        strDescription &= "<name>" & location.ToString(bUseDateTimeEstimate) & "</name>" & vbNewLine

        ' Add record Number
        strTable &= "<nobr>" & _
                            "Record # " & CStr(location.RecordNumber) & _
                        "</nobr><br><br>" & vbNewLine

        ' Build the table of location properites
        strTable &= "<br><TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
        ' Position, altitude, course, fix and signal rows need a real position, so power-change
        ' records skip all of them. For those records only the record number and, if in range, the
        ' temperature appear.
        If (location.PowerChange = TrackstickLocation.PowerState.None) Then
            ' Add the latitude and longitue to the table
            strTable &= "<TR>" & vbNewLine
            strTable &= "<TD align=""right""><nobr>Latitude:</nobr></TD>" & vbNewLine
            strTable &= "<TD><nobr>" & location.GetLatitude & "</nobr></TD>" & vbNewLine
            strTable &= "</TR>" & vbNewLine

            strTable &= "<TR>" & vbNewLine
            strTable &= "<TD align=""right""><nobr>Longitude:</nobr></TD>" & vbNewLine
            strTable &= "<TD><nobr>" & location.GetLongitude & "</nobr></TD>" & vbNewLine
            strTable &= "</TR>" & vbNewLine

            ' Add the altitude to the table
            If (location.Altitude <> TrackstickLocation.INVALID_ALTITUDE) Then
                strTable &= "<TR>" & vbNewLine
                strTable &= "<TD align=""right""><nobr>Altitude:</nobr></TD>" & vbNewLine
                strTable &= "<TD><nobr>" & location.GetAltitude & "</nobr></TD>" & vbNewLine
                strTable &= "</TR>" & vbNewLine
            End If

            ' Add the course to the table
            If (location.Course <> TrackstickLocation.INVALID_COURSE) Then
                ' The course row appears only when the preferred course unit is degrees, and it
                ' then shows the raw Course value. With any other unit the row is left out
                ' entirely.
                If (FormPreferences.CourseUnit = UnitsOfMeasurement.CourseUnit.DEGREES) Then
                    strTable &= "<TR>" & vbNewLine
                    strTable &= "<TD align=""right""><nobr>Course:</nobr></TD>" & vbNewLine
                    strTable &= "<TD><nobr>" & CStr(location.Course) & "</nobr></TD>" & vbNewLine
                    strTable &= "</TR>" & vbNewLine
                End If
            End If

            ' Add the GPS fix flag to the table
            If (location.GPSFixSpecified = True) Then
                ' Y or N is shown only when the record says whether a fix was present.
                strTable &= "<TR>" & vbNewLine
                strTable &= "<TD align=""right""><nobr>GPS Fix:</nobr></TD>" & vbNewLine
                strTable &= "<TD><nobr>" & IIf(location.GPSFix = True, "Y", "N") & "</nobr></TD>" & vbNewLine
                strTable &= "</TR>" & vbNewLine
            End If

            ' Add the signal to the table
            If (location.Signal <> TrackstickLocation.INVALID_SIGNAL) Then
                strTable &= "<TR>" & vbNewLine
                strTable &= "<TD align=""right""><nobr>Signal:</nobr></TD>" & vbNewLine
                strTable &= "<TD><nobr>" & CStr(location.Signal) & "</nobr></TD>" & vbNewLine
                strTable &= "</TR>" & vbNewLine
            End If
        End If

        ' Add the temperature to the table
        If (location.Temperature >= TrackstickLocation.MIN_TEMP And location.Temperature <= TrackstickLocation.MAX_TEMP) Then
            ' Temperature is checked against MIN_TEMP..MAX_TEMP inclusive. A value outside that
            ' range gets no row, and this check also applies to power-change records.
            strTable &= "<TR>" & vbNewLine
            strTable &= "<TD align=""right""><nobr>Temperature:</nobr></TD>" & vbNewLine
            strTable &= "<TD><nobr>" & location.GetTemperature & "</nobr></TD>" & vbNewLine
            strTable &= "</TR>" & vbNewLine
        End If

        strTable &= "</TABLE>" & vbNewLine

        ' The HTML table sits inside CDATA, so its tags are not parsed as KML elements.
        strDescription &= "<description><![CDATA[" & strTable & "]]></description>" & vbNewLine

        ' Use the moving or stopped icon
        If (location.Duration <= 1 And location.PowerChange = TrackstickLocation.PowerState.None) Then
            ' A Duration of at most 1 with no power change counts as moving; a longer Duration or
            ' any power change counts as stopped. Each case has a no-fix variant, so Duration 3
            ' with GPSFix False gives IconStoppedNoFix, and Duration 1 with a fix gives
            ' IconMoving.
            If (location.GPSFix = False) Then
                strDescription &= GetIconStyleID(IconMovingNoFix) & vbNewLine
            Else
                strDescription &= GetIconStyleID(IconMoving) & vbNewLine
            End If
        Else
            If (location.GPSFix = False) Then
                strDescription &= GetIconStyleID(IconStoppedNoFix) & vbNewLine
            Else
                strDescription &= GetIconStyleID(IconStopped) & vbNewLine
            End If
        End If

        ' Add the LookAt and Point only if there is a valid latitude and longitude position
        If (location.PowerChange = TrackstickLocation.PowerState.None) Then
            strDescription &= "<LookAt>" & vbNewLine
            ' InvariantCulture keeps a dot as the decimal separator whatever the system locale, so
            ' coordinates parse the same everywhere.
            strDescription &= "<longitude>" & location.Longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "</longitude>" & vbNewLine
            strDescription &= "<latitude>" & location.Latitude.ToString(Globalization.CultureInfo.InvariantCulture) & "</latitude>" & vbNewLine
            ' With clamped altitudes the camera range is fixed at 3048. Otherwise it is the
            ' altitude rounded to one decimal plus 100, so an altitude of 250.37 gives a range of
            ' 350.4.
            If (FormPreferences.ClampAltitudes = True) Then
                ' Altitude mode is clampToGround
                strDescription &= "<range>" & "3048" & "</range>" & vbNewLine
            Else
                ' Altitude mode is absolute
                strDescription &= "<range>" & (Math.Round(location.Altitude, 1) + 100.0#).ToString(Globalization.CultureInfo.InvariantCulture) & "</range>" & vbNewLine
            End If
            strDescription &= "<tilt>" & "45" & "</tilt>" & vbNewLine

            ' Courses above 180 are shifted down by 360: 270 becomes -90, while 180 and 90 are
            ' unchanged. IIf returns Object, so CDbl restores a Double before the invariant
            ' formatting.
            strDescription &= "<heading>" & CDbl(IIf(location.Course <= 180.0#, location.Course, location.Course - 360.0#)).ToString(Globalization.CultureInfo.InvariantCulture) & "</heading>" & vbNewLine

            strDescription &= "</LookAt>" & vbNewLine

            strDescription &= "<Point>" & vbNewLine
            ' The Point's altitude mode follows the same preference as the LookAt range above, so
            ' the camera and the point agree.
            If (FormPreferences.ClampAltitudes = False) Then
                ' Altitude mode is absolute
                strDescription &= "<altitudeMode>absolute</altitudeMode>" & vbNewLine
            Else
                ' Altitude mode is clampToGround
                strDescription &= "<altitudeMode>clampToGround</altitudeMode>" & vbNewLine
            End If
            strDescription &= "<coordinates>"
            ' The order is longitude, then latitude, then altitude rounded to one decimal. For
            ' example, -122.5, 37.25 and an altitude of 12.36 give "-122.5,37.25, 12.4".
            strDescription &= location.Longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "," & location.Latitude.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & Math.Round(location.Altitude, 1).ToString(Globalization.CultureInfo.InvariantCulture)
            strDescription &= "</coordinates>" & vbNewLine
            strDescription &= "</Point>" & vbNewLine
        End If

        ' Add the TimeSpan
        If (bTimestamp = True) Then
            ' The time element is appended after the geometry. GetTimeSpan chooses between a span
            ' and an instant.
            strDescription &= GetTimeSpan(location, bUseDateTimeEstimate)
        End If

        strDescription &= "</Placemark>" & vbNewLine

        ' The whole placemark is built in memory and written with one call.
        FileStreamWriter.WriteLine(strDescription)
    End Sub

    ''' <summary>
    ''' Writes one Placemark per photo path attached to the location. Each has the photo and its
    ''' capture date above a location table like the one WritePlacemark builds, followed by a camera
    ''' view and a ground-level point. WritePhotosFolder calls it only for locations that have at
    ''' least one photo path.
    ''' </summary>
    Protected Overridable Sub WritePhotos(ByVal location As TrackstickLocation, ByVal visible As Boolean)
        Dim strDescription, strTable, strRowL As String
        Dim i As Integer
        Dim fiPhoto As IO.FileInfo

        strDescription = ""
        strTable = ""
        strRowL = ""

        For i = 0 To location.PhotoPaths.Count - 1
            ' Assigning rather than appending starts a fresh placemark for each photo, so
            ' placemarks never carry each other's text.
            strDescription = "<Placemark>" & vbNewLine

            strDescription &= "<Snippet maxLines=""0"">empty</Snippet>" & vbNewLine
            strDescription &= "<visibility>" & IIf(visible, 1, 0) & "</visibility>" & vbNewLine

            strTable = ""
            ' fiPhoto is cleared for each photo, so an empty path falls back to the location's own
            ' name further down.
            fiPhoto = Nothing

            ' ----- Write the picture header with the thumbnail and time when taken -----
            If location.PhotoPaths(i) <> "" Then
                ' Get a fileinfo object of our photo
                fiPhoto = New IO.FileInfo(location.PhotoPaths(i))

                strTable &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
                strTable &= "<TR>" & vbNewLine

                ' With a positive resize size, the img tag points to a relative photos\ path by
                ' file name only. With 0 or less, it points to the original file's full path.
                If (Me.PhotoResizePixels > 0) Then
                    strTable &= "<TD align=""center""><nobr>" & _
                            "<img align=""center"" src=""photos\" & fiPhoto.Name & """ />" & _
                        "</nobr></TD>" & vbNewLine
                Else
                    strTable &= "<TD align=""center""><nobr>" & _
                            "<img align=""center"" src=""" & fiPhoto.FullName & """ />" & _
                        "</nobr></TD>" & vbNewLine
                End If
                strTable &= "</TR>" & vbNewLine

                strTable &= "<TR>" & vbNewLine
                ' The capture date is read from the file by DatePictureTaken_PhotoPath. It is
                ' shown in the location's format with seconds added, so a format ending in HH:mm
                ' becomes HH:mm:ss.
                strTable &= "<TD align=""center""><nobr>" & _
                            "Date Picture Taken: " & _
                            Format(DatePictureTaken_PhotoPath(fiPhoto.FullName), location.DateTimeFormat.Replace(":mm", ":mm:ss")) & _
                        "</nobr></TD>" & vbNewLine
                strTable &= "</TR>" & vbNewLine
                strTable &= "</TABLE><br><br>" & vbNewLine
            End If

            '-----------------------------------------------------------------------
            strTable &= "<hr>" & vbNewLine

            ' Add record Number
            If (location.RecordNumber > 0) Then
                ' Unlike WritePlacemark, the record number line appears only for record numbers
                ' greater than zero.
                strTable &= "<nobr>" & _
                                "Record # " & CStr(location.RecordNumber) & _
                            "</nobr><br><br>" & vbNewLine
            End If

            ' Build the table of location properites
            strTable &= "<br><TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
            ' These rows match WritePlacemark, with one difference: the course row depends on
            ' bPhotoCourseVisible and is shown through GetCourse, with no check of the course
            ' unit.
            If (location.PowerChange = TrackstickLocation.PowerState.None) Then
                ' Add the latitude and longitue to the table
                strTable &= "<TR>" & vbNewLine
                strTable &= "<TD align=""right""><nobr>Latitude:</nobr></TD>" & vbNewLine
                strTable &= "<TD><nobr>" & location.GetLatitude & "</nobr></TD>" & vbNewLine
                strTable &= "</TR>" & vbNewLine

                strTable &= "<TR>" & vbNewLine
                strTable &= "<TD align=""right""><nobr>Longitude:</nobr></TD>" & vbNewLine
                strTable &= "<TD><nobr>" & location.GetLongitude & "</nobr></TD>" & vbNewLine
                strTable &= "</TR>" & vbNewLine

                ' Add the altitude to the table
                If (location.Altitude <> TrackstickLocation.INVALID_ALTITUDE) Then
                    strTable &= "<TR>" & vbNewLine
                    strTable &= "<TD align=""right""><nobr>Altitude:</nobr></TD>" & vbNewLine
                    strTable &= "<TD><nobr>" & location.GetAltitude & "</nobr></TD>" & vbNewLine
                    strTable &= "</TR>" & vbNewLine
                End If

                ' Add the course to the table
                If (bPhotoCourseVisible = True) Then
                    If (location.Course <> TrackstickLocation.INVALID_COURSE) Then
                        strTable &= "<TR>" & vbNewLine
                        strTable &= "<TD align=""right""><nobr>Course:</nobr></TD>" & vbNewLine
                        strTable &= "<TD><nobr>" & location.GetCourse & "</nobr></TD>" & vbNewLine
                        strTable &= "</TR>" & vbNewLine
                    End If
                End If

                ' Add the GPS fix flag to the table
                If (location.GPSFixSpecified = True) Then
                    strTable &= "<TR>" & vbNewLine
                    strTable &= "<TD align=""right""><nobr>GPS Fix:</nobr></TD>" & vbNewLine
                    strTable &= "<TD><nobr>" & IIf(location.GPSFix = True, "Y", "N") & "</nobr></TD>" & vbNewLine
                    strTable &= "</TR>" & vbNewLine
                End If

                ' Add the signal to the table
                If (location.Signal <> TrackstickLocation.INVALID_SIGNAL) Then
                    strTable &= "<TR>" & vbNewLine
                    strTable &= "<TD align=""right""><nobr>Signal:</nobr></TD>" & vbNewLine
                    strTable &= "<TD><nobr>" & CStr(location.Signal) & "</nobr></TD>" & vbNewLine
                    strTable &= "</TR>" & vbNewLine
                End If
            End If

            ' Add the temperature to the table
            If (location.Temperature >= TrackstickLocation.MIN_TEMP And location.Temperature <= TrackstickLocation.MAX_TEMP) Then
                strTable &= "<TR>" & vbNewLine
                strTable &= "<TD align=""right""><nobr>Temperature:</nobr></TD>" & vbNewLine
                strTable &= "<TD><nobr>" & location.GetTemperature & "</nobr></TD>" & vbNewLine
                strTable &= "</TR>" & vbNewLine
            End If

            strTable &= "</TABLE>" & vbNewLine

            strDescription &= "<description><![CDATA[" & strTable & "]]></description>" & vbNewLine

            ' An existing file gives the escaped file name, so characters such as & or < in it do
            ' not break the XML. With no file, the location's text is used.
            If (fiPhoto Is Nothing) Then
                strDescription &= "<name>" & location.ToString & "</name>" & vbNewLine
            Else
                strDescription &= "<name>" & System.Security.SecurityElement.Escape(fiPhoto.Name) & "</name>" & vbNewLine
            End If

            ' With thumbnail icons, each photo uses a style map whose id is thm_StyleMap_ followed
            ' by its escaped file name. Otherwise the shared photo icon style is used.
            If (Me.UseThumbnailAsPhotoIcon = True) Then
                strDescription &= "<styleUrl>#thm_StyleMap_" & System.Security.SecurityElement.Escape(fiPhoto.Name) & "</styleUrl>" & vbNewLine
            Else
                strDescription &= GetIconStyleID(IconPhoto) & vbNewLine
            End If

            ' Add the LookAt and Point only if there is a valid latitude and longitude position
            If (location.PowerChange = TrackstickLocation.PowerState.None) Then
                strDescription &= "<LookAt>" & vbNewLine
                strDescription &= "<longitude>" & location.Longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "</longitude>" & vbNewLine
                strDescription &= "<latitude>" & location.Latitude.ToString(Globalization.CultureInfo.InvariantCulture) & "</latitude>" & vbNewLine

                ' When clamped, photo views use a fixed range of 1524, half the 3048 used for
                ' location placemarks. When not clamped, the range is altitude plus 100, as in
                ' WritePlacemark.
                If (FormPreferences.ClampAltitudes = True) Then
                    ' Altitude mode is clampToGround
                    strDescription &= "<range>" & "1524" & "</range>" & vbNewLine
                Else
                    ' Altitude mode is absolute
                    strDescription &= "<range>" & (Math.Round(location.Altitude, 1) + 100.0#).ToString(Globalization.CultureInfo.InvariantCulture) & "</range>" & vbNewLine
                End If
                strDescription &= "<tilt>" & "45" & "</tilt>" & vbNewLine

                ' The heading follows the course only when course display is on and the course is
                ' valid. A course of 200 gives -160; otherwise the camera faces 0.
                If (bPhotoCourseVisible = True AndAlso location.Course <> TrackstickLocation.INVALID_COURSE) Then
                    strDescription &= "<heading>" & CDbl(IIf(location.Course <= 180.0#, location.Course, location.Course - 360.0#)).ToString(Globalization.CultureInfo.InvariantCulture) & "</heading>" & vbNewLine
                Else
                    strDescription &= "<heading>" & "0" & "</heading>" & vbNewLine
                End If

                strDescription &= "</LookAt>" & vbNewLine

                strDescription &= "<Point>" & vbNewLine
                ' Only the unclamped case writes an altitudeMode element. The photo point's
                ' altitude is always written as 0.
                If (FormPreferences.ClampAltitudes = False) Then
                    ' Altitude mode is absolute
                    strDescription &= "<altitudeMode>absolute</altitudeMode>" & vbNewLine
                End If
                strDescription &= "<coordinates>"
                strDescription &= location.Longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "," & location.Latitude.ToString(Globalization.CultureInfo.InvariantCulture) & ", 0"
                strDescription &= "</coordinates>" & vbNewLine
                strDescription &= "</Point>" & vbNewLine
            End If

            strDescription &= "</Placemark>" & vbNewLine

            ' Each photo placemark is written as soon as it is complete, inside the loop.
            FileStreamWriter.WriteLine(strDescription)
        Next
    End Sub

    ''' <summary>
    ''' Wraps the photo placemarks of a location list in a folder with the Check style. It writes
    ''' the header, asks the list for the locations that carry photos, passes each one to
    ''' WritePhotos, and then closes the folder.
    ''' </summary>
    Protected Overridable Sub WritePhotosFolder(ByVal locations As TrackstickLocations, _
                            ByVal Name As String, _
                            ByVal Description As String, _
                            ByVal Open As Boolean, _
                            ByVal Visible As Boolean)
        Dim locationsPhotos As TrackstickLocations
        Dim strFolder As String
        Dim i As Integer

        strFolder = ""

        strFolder &= "<Folder>" & vbNewLine

        ' A blank or whitespace-only name or description is left out rather than written as an
        ' empty element.
        If (Trim(Name) <> "") Then
            strFolder &= "<name>" & Name & "</name>" & vbNewLine
        End If

        ' Open becomes 1 or 0, so the folder starts either expanded or collapsed in the tree.
        strFolder &= "<open>" & IIf(Open, 1, 0) & "</open>" & vbNewLine

        If (Trim(Description) <> "") Then
            strFolder &= "<description><![CDATA[" & Description & "]]></description>" & vbNewLine
        End If

        strFolder &= "<visibility>" & IIf(Visible, 1, 0) & "</visibility>" & vbNewLine

        strFolder &= GetFolderStyleID(FileFormatKML.KMLFolderStyleID.Check) & vbNewLine

        ' The header must be written before the placemarks so that they land inside this folder.
        FileStreamWriter.WriteLine(strFolder)

        strFolder = ""

        ' GetPhotoLocations narrows the list to photo locations. The count check below still skips
        ' any entry whose path list is empty.
        locationsPhotos = locations.GetPhotoLocations()

        For i = 0 To locationsPhotos.Count - 1
            If locationsPhotos(i).PhotoPaths.Count > 0 Then
                WritePhotos(locationsPhotos(i), Visible)
            End If
        Next

        ' The closing tag comes after every WritePhotos call, so all photo placemarks stay inside
        ' this folder.
        strFolder = "</Folder>" & vbNewLine

        FileStreamWriter.WriteLine(strFolder)
    End Sub

    ''' <summary>
    ''' Entry point for the body. A single route gets one All Locations folder, and a locations list
    ''' may be split into tracks. Route and track collections get one folder per item, and an array
    ''' of lists gets one folder per date. A source of any other type writes nothing.
    ''' </summary>
    Protected Overrides Sub FileWriteLocations()
        Dim strFolderName As String
        Dim strFolderDesc As String

        strFolderName = ""
        strFolderDesc = ""

        ' The route test comes before the general locations test. A route is passed to methods
        ' that take TrackstickLocations, so if it derives from that type, putting the locations
        ' test first would catch routes in the wrong branch.
        If TypeOf DataSource Is TrackstickRoute Then
            '-------------------------------------------------------------------------------
            ' Route
            '-------------------------------------------------------------------------------
            Dim route As TrackstickRoute = CType(DataSource, TrackstickRoute)

            ' The folder name shows the first and last record numbers, for example All Locations
            ' (Rec# 12 - 87). route(0) requires the route to hold at least one location.
            strFolderName = "All Locations (Rec# " & route(0).RecordNumber & " - " & route.Last.RecordNumber & ")"
            ' Because route is typed as TrackstickRoute, overload resolution picks the route
            ' description, which adds the travel rows.
            strFolderDesc = GetLocationsFolderDesc(route)

            WriteLocationsFolder(route, strFolderName, strFolderDesc, True, True)
            '-------------------------------------------------------------------------------
        ElseIf TypeOf DataSource Is TrackstickLocations Then
            '-------------------------------------------------------------------------------
            ' Locations
            '-------------------------------------------------------------------------------
            Dim locations As TrackstickLocations = CType(DataSource, TrackstickLocations)

            ' A locations list goes through WriteLocationsTracksFolder, which decides whether to
            ' split it into tracks.
            WriteLocationsTracksFolder(locations, True)
            '-------------------------------------------------------------------------------
        ElseIf TypeOf DataSource Is TrackstickRoutes Then
            '-------------------------------------------------------------------------------
            ' Routes
            '-------------------------------------------------------------------------------
            Dim routes As TrackstickRoutes = CType(DataSource, TrackstickRoutes)

            ' Each route gets its own folder inside a single Routes folder.
            WriteRoutesFolder(routes, True)
            '-------------------------------------------------------------------------------
        ElseIf TypeOf DataSource Is TrackstickTracks Then
            '-------------------------------------------------------------------------------
            ' Tracks
            '-------------------------------------------------------------------------------
            Dim tracks As TrackstickTracks = CType(DataSource, TrackstickTracks)

            ' The folder and all of its tracks start visible and expanded.
            WriteTracksFolder(tracks, "Tracks", True, True)
            '-------------------------------------------------------------------------------
        ElseIf TypeOf DataSource Is TrackstickLocations() Then
            '-------------------------------------------------------------------------------
            ' Dates
            '-------------------------------------------------------------------------------
            WriteDatesFolder(DataSource, True)
            '-------------------------------------------------------------------------------
        End If
    End Sub

    ''' <summary>
    ''' An alternative layout: a device folder holding an All Locations folder and a Tracks folder
    ''' of per-track folders. DataSource is used through late-bound calls, so it must expose
    ''' GetTracks, Item and Last, plus whatever GetLocationsFolderDesc and WriteLocationsFolder
    ''' read.
    ''' </summary>
    Protected Sub FileWriteLocations2()
        Dim i As Integer
        Dim strFolderName As String
        Dim strFolderDesc As String

        Dim strFolder As String
        Dim locationsTracks As TrackstickTracks
        Dim track As TrackstickTrack

        locationsTracks = DataSource.GetTracks

        strFolderName = ""
        strFolderDesc = ""

        strFolder = ""
        strFolder &= "<Folder>" & vbNewLine
        ' The folder is named Locations when DeviceName is empty.
        strFolder &= "<name>" & IIf(DeviceName <> "", DeviceName, "Locations") & "</name>" & vbNewLine
        strFolder &= "<open>1</open>" & vbNewLine
        ' The device folder uses the Radio style, and it stays open until the final write in this
        ' method.
        strFolder &= GetFolderStyleID(FileFormatKML.KMLFolderStyleID.Radio) & vbNewLine

        FileStreamWriter.WriteLine(strFolder)

        strFolder = ""


        strFolderName = "All Locations (Rec# " & DataSource.Item(0).RecordNumber & " - " & DataSource.Last.RecordNumber & ")"
        strFolderDesc = GetLocationsFolderDesc(DataSource)

        ' The All Locations folder starts collapsed but visible.
        WriteLocationsFolder(DataSource, strFolderName, strFolderDesc, False, True)

        ' Track numbers start at 1 and advance only for tracks that are written, so skipped tracks
        ' leave no gaps in the numbering.
        i = 1


        strFolder &= "<Folder>" & vbNewLine
        strFolder &= "<name>" & "Tracks" & "</name>" & vbNewLine
        strFolder &= "<open>1</open>" & vbNewLine
        ' An inner unnamed folder with the Check style holds the track folders. It is closed
        ' together with the Tracks folder after the loop.
        strFolder &= "<Folder>" & vbNewLine
        strFolder &= "<open>1</open>" & vbNewLine
        strFolder &= GetFolderStyleID(FileFormatKML.KMLFolderStyleID.Check) & vbNewLine

        FileStreamWriter.WriteLine(strFolder)

        For Each track In locationsTracks
            If (track.Count = 1 And track(0).IsPowerOn = True) Then
                ' Skip a track with just a Power ON location because that will create an empty
                ' Fusion Table track layer http://support.google.com/fusiontables/bin/answer.py?hl=en&answer=2560424
                Continue For
            End If

            ' For example, the third written track with records 40 to 75 is named Track 3 (Rec# 40
            ' - 75).
            strFolderName = "Track " & i & " (Rec# " & track.PowerOn.RecordNumber & " - " & track.Last.RecordNumber & ")"
            strFolderDesc = GetLocationsFolderDesc(track)


            ' Track folders start collapsed and hidden.
            WriteLocationsFolder(track, strFolderName, strFolderDesc, False, False)

            i += 1
        Next

        ' This closes the inner folder and the Tracks folder. The next write closes the device
        ' folder opened at the start.
        strFolder = "</Folder>" & vbNewLine
        strFolder &= "</Folder>" & vbNewLine

        FileStreamWriter.WriteLine(strFolder)

        strFolder = "</Folder>" & vbNewLine

        FileStreamWriter.WriteLine(strFolder)
    End Sub

    ''' <summary>
    ''' Builds the HTML description for a locations folder: begin and end times, duration and
    ''' distance for continuous exports, the location count and, when there are any, the photo
    ''' count. Times are read from the list after it is split into tracks, so at least one track
    ''' must result for Item(0) to succeed.
    ''' </summary>
    Protected Function GetLocationsFolderDesc(ByVal locations As TrackstickLocations) As String
        Dim dateBegin, dateEnd As Date
        Dim intPhotoCount As Integer
        Dim strDesc, strBegin, strEnd As String
        Dim locationsTracks As TrackstickTracks

        strDesc = ""

        ' Splitting into tracks gives the first power-on record for the begin time, and the
        ' collection's duration and distance.
        locationsTracks = locations.GetTracks(False)

        ' With estimates, times come from DateTimeEstimate and the display format gains seconds.
        ' Otherwise the recorded DateTime and format are used as they are.
        If (bUseDateTimeEstimate = True) Then
            dateBegin = locationsTracks.Item(0).PowerOn.DateTimeEstimate
            ' The end time adds the last entry's Duration in minutes, so a last record at 14:20
            ' with Duration 15 shows an end of 14:35.
            dateEnd = locationsTracks.Last.DateTimeEstimate.AddMinutes(locationsTracks.Last.Duration)

            strBegin = Format(dateBegin, locationsTracks.Item(0).PowerOn.DateTimeFormat.Replace(":mm", ":mm:ss"))
            strEnd = Format(dateEnd, locationsTracks.Last.DateTimeFormat.Replace(":mm", ":mm:ss"))
        Else
            dateBegin = locationsTracks.Item(0).PowerOn.DateTime
            dateEnd = locationsTracks.Last.DateTime.AddMinutes(locationsTracks.Last.Duration)

            strBegin = Format(dateBegin, locationsTracks.Item(0).PowerOn.DateTimeFormat)
            strEnd = Format(dateEnd, locationsTracks.Last.DateTimeFormat)
        End If

        strDesc &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
        strDesc &= "<TR>" & vbNewLine
        strDesc &= "<TD><nobr>Begin:</nobr></TD>" & vbNewLine
        strDesc &= "<TD><nobr>" & strBegin & "</nobr></TD>" & vbNewLine
        strDesc &= "</TR>" & vbNewLine

        strDesc &= "<TR>" & vbNewLine
        strDesc &= "<TD><nobr>End:</nobr></TD>" & vbNewLine
        strDesc &= "<TD><nobr>" & strEnd & "</nobr></TD>" & vbNewLine
        strDesc &= "</TR>" & vbNewLine
        strDesc &= "</TABLE>" & vbNewLine

        strDesc &= "<br>" & vbNewLine

        strDesc &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine

        ' Duration and distance come from the track collection, not the flat list, and they appear
        ' only for continuous exports.
        If (bContinuous = True) Then
            strDesc &= "<TR>" & vbNewLine
            strDesc &= "<TD><nobr>Duration:</nobr></TD>" & vbNewLine
            strDesc &= "<TD><nobr>" & locationsTracks.GetDuration & "</nobr></TD>" & vbNewLine
            strDesc &= "</TR>" & vbNewLine

            strDesc &= "<TR>" & vbNewLine
            strDesc &= "<TD><nobr>Distance:</nobr></TD>" & vbNewLine
            strDesc &= "<TD><nobr>" & locationsTracks.GetDistance & "</nobr></TD>" & vbNewLine
            strDesc &= "</TR>" & vbNewLine
        End If
        strDesc &= "</TABLE>" & vbNewLine


        strDesc &= "<br>" & vbNewLine

        strDesc &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
        strDesc &= "<TR>" & vbNewLine
        ' Singular or plural follows the count: 1 location, 2 locations, 0 locations.
        strDesc &= "<TD><nobr>" & CStr(locations.Count) & IIf(locations.Count = 1, " location", " locations") & "</nobr></TD>" & vbNewLine
        strDesc &= "<TD><nobr></nobr></TD>" & vbNewLine
        strDesc &= "</TR>" & vbNewLine

        strDesc &= "</TABLE>" & vbNewLine

        ' Add information about how many photos were taken
        intPhotoCount = locations.GetPhotoNames.Count
        ' The photo table and its leading break are added only when at least one photo exists.
        If (intPhotoCount > 0) Then
            strDesc &= "<br>" & vbNewLine

            strDesc &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
            strDesc &= "<TR>" & vbNewLine
            strDesc &= "<TD><nobr>" & CStr(intPhotoCount) & " photo" & IIf(intPhotoCount = 1, "", "s") & "</nobr></TD>" & vbNewLine
            strDesc &= "<TD><nobr></nobr></TD>" & vbNewLine
            strDesc &= "</TR>" & vbNewLine

            strDesc &= "</TABLE>" & vbNewLine
        End If

        Return strDesc
    End Function

    ''' <summary>
    ''' Has the same layout as the list version, but takes begin from the track's PowerOn record and
    ''' end from its last record, without splitting into tracks. It is Overridable, so a derived
    ''' export can change track descriptions on its own.
    ''' </summary>
    Protected Overridable Function GetLocationsFolderDesc(ByVal track As TrackstickTrack) As String
        Dim dateBegin, dateEnd As Date
        Dim intPhotoCount As Integer
        Dim strDesc, strBegin, strEnd As String

        strDesc = ""

        If (bUseDateTimeEstimate = True) Then
            dateBegin = track.PowerOn.DateTimeEstimate
            ' The end is again the last record's time plus its Duration in minutes.
            dateEnd = track.Last.DateTimeEstimate.AddMinutes(track.Last.Duration)

            strBegin = Format(dateBegin, track.PowerOn.DateTimeFormat.Replace(":mm", ":mm:ss"))
            strEnd = Format(dateEnd, track.Last.DateTimeFormat.Replace(":mm", ":mm:ss"))
        Else
            dateBegin = track.PowerOn.DateTime
            dateEnd = track.Last.DateTime.AddMinutes(track.Last.Duration)

            strBegin = Format(dateBegin, track.PowerOn.DateTimeFormat)
            strEnd = Format(dateEnd, track.Last.DateTimeFormat)
        End If

        strDesc &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
        strDesc &= "<TR>" & vbNewLine
        strDesc &= "<TD><nobr>Begin:</nobr></TD>" & vbNewLine
        strDesc &= "<TD><nobr>" & strBegin & "</nobr></TD>" & vbNewLine
        strDesc &= "</TR>" & vbNewLine

        strDesc &= "<TR>" & vbNewLine
        strDesc &= "<TD><nobr>End:</nobr></TD>" & vbNewLine
        strDesc &= "<TD><nobr>" & strEnd & "</nobr></TD>" & vbNewLine
        strDesc &= "</TR>" & vbNewLine
        strDesc &= "</TABLE>" & vbNewLine

        strDesc &= "<br>" & vbNewLine

        strDesc &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine

        ' Duration and distance come from the track's own GetDuration and GetDistance.
        If (bContinuous = True) Then
            strDesc &= "<TR>" & vbNewLine
            strDesc &= "<TD><nobr>Duration:</nobr></TD>" & vbNewLine
            strDesc &= "<TD><nobr>" & track.GetDuration & "</nobr></TD>" & vbNewLine
            strDesc &= "</TR>" & vbNewLine

            strDesc &= "<TR>" & vbNewLine
            strDesc &= "<TD><nobr>Distance:</nobr></TD>" & vbNewLine
            strDesc &= "<TD><nobr>" & track.GetDistance & "</nobr></TD>" & vbNewLine
            strDesc &= "</TR>" & vbNewLine
        End If
        strDesc &= "</TABLE>" & vbNewLine


        strDesc &= "<br>" & vbNewLine

        strDesc &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
        strDesc &= "<TR>" & vbNewLine
        ' The count covers every record in the track, including the power-on record.
        strDesc &= "<TD><nobr>" & CStr(track.Count) & IIf(track.Count = 1, " location", " locations") & "</nobr></TD>" & vbNewLine
        strDesc &= "<TD><nobr></nobr></TD>" & vbNewLine
        strDesc &= "</TR>" & vbNewLine

        strDesc &= "</TABLE>" & vbNewLine

        ' Add information about how many photos were taken
        intPhotoCount = track.GetPhotoNames.Count
        If (intPhotoCount > 0) Then
            strDesc &= "<br>" & vbNewLine

            strDesc &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
            strDesc &= "<TR>" & vbNewLine
            strDesc &= "<TD><nobr>" & CStr(intPhotoCount) & " photo" & IIf(intPhotoCount = 1, "", "s") & "</nobr></TD>" & vbNewLine
            strDesc &= "<TD><nobr></nobr></TD>" & vbNewLine
            strDesc &= "</TR>" & vbNewLine

            strDesc &= "</TABLE>" & vbNewLine
        End If

        Return strDesc
    End Function

    ''' <summary>
    ''' The route version replaces Duration with Total Duration in continuous mode, and adds travel
    ''' begin, travel end and travel duration. The groups are separated by empty spacer rows.
    ''' </summary>
    Protected Function GetLocationsFolderDesc(ByVal route As TrackstickRoute) As String
        Dim dateBegin, dateEnd As Date
        Dim intPhotoCount As Integer
        Dim strDesc, strBegin, strEnd As String

        strDesc = ""

        If (bUseDateTimeEstimate = True) Then
            dateBegin = route.PowerOn.DateTimeEstimate
            dateEnd = route.Last.DateTimeEstimate.AddMinutes(route.Last.Duration)

            strBegin = Format(dateBegin, route.PowerOn.DateTimeFormat.Replace(":mm", ":mm:ss"))
            strEnd = Format(dateEnd, route.Last.DateTimeFormat.Replace(":mm", ":mm:ss"))
        Else
            dateBegin = route.PowerOn.DateTime
            dateEnd = route.Last.DateTime.AddMinutes(route.Last.Duration)

            strBegin = Format(dateBegin, route.PowerOn.DateTimeFormat)
            strEnd = Format(dateEnd, route.Last.DateTimeFormat)
        End If

        strDesc &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
        strDesc &= "<TR>" & vbNewLine
        strDesc &= "<TD><nobr>Begin:</nobr></TD>" & vbNewLine
        strDesc &= "<TD><nobr>" & strBegin & "</nobr></TD>" & vbNewLine
        strDesc &= "</TR>" & vbNewLine

        strDesc &= "<TR>" & vbNewLine
        strDesc &= "<TD><nobr>End:</nobr></TD>" & vbNewLine
        strDesc &= "<TD><nobr>" & strEnd & "</nobr></TD>" & vbNewLine
        strDesc &= "</TR>" & vbNewLine
        strDesc &= "</TABLE>" & vbNewLine

        strDesc &= "<br>" & vbNewLine

        strDesc &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine


        If (bContinuous = True) Then
            strDesc &= "<TR>" & vbNewLine
            strDesc &= "<TD><nobr>Total Duration:</nobr></TD>" & vbNewLine
            strDesc &= "<TD><nobr>" & route.GetDuration & "</nobr></TD>" & vbNewLine
            ' An empty row serves as a spacer between groups in the table.
            strDesc &= "</TR>" & _
                       "<TR><TD></TD><TD></TD></TR>" & vbNewLine

            strDesc &= "<TR>" & vbNewLine
            strDesc &= "<TD><nobr>Travel Begin:</nobr></TD>" & vbNewLine
            ' Travel Begin comes from route.TravelBegin and can differ from the PowerOn record
            ' used for Begin. Travel End is the last record's time without its Duration added,
            ' unlike the End row above.
            strDesc &= "<TD><nobr>" & route.TravelBegin.GetDateTime & "</nobr></TD>" & vbNewLine
            strDesc &= "</TR>" & vbNewLine

            strDesc &= "<TR>" & vbNewLine
            strDesc &= "<TD><nobr>Travel End:</nobr></TD>" & vbNewLine
            strDesc &= "<TD><nobr>" & route.Last.GetDateTime & "</nobr></TD>" & vbNewLine
            strDesc &= "</TR>" & _
                       "<TR><TD></TD><TD></TD></TR>" & vbNewLine

            strDesc &= "<TR>" & vbNewLine
            strDesc &= "<TD><nobr>Travel Duration:</nobr></TD>" & vbNewLine
            ' Travel duration comes from the route itself, separate from the total duration above.
            strDesc &= "<TD><nobr>" & route.GetTravelDuration & "</nobr></TD>" & vbNewLine
            strDesc &= "</TR>" & _
                       "<TR><TD></TD><TD></TD></TR>" & vbNewLine

            strDesc &= "<TR>" & vbNewLine
            strDesc &= "<TD><nobr>Distance:</nobr></TD>" & vbNewLine
            strDesc &= "<TD><nobr>" & route.GetDistance & "</nobr></TD>" & vbNewLine
            strDesc &= "</TR>" & vbNewLine
        End If
        strDesc &= "</TABLE>" & vbNewLine

        strDesc &= "<br>" & vbNewLine

        strDesc &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
        strDesc &= "<TR>" & vbNewLine
        ' The route's record count follows, with the same singular or plural rule.
        strDesc &= "<TD><nobr>" & CStr(route.Count) & IIf(route.Count = 1, " location", " locations") & "</nobr></TD>" & vbNewLine
        strDesc &= "<TD><nobr></nobr></TD>" & vbNewLine
        strDesc &= "</TR>" & vbNewLine

        strDesc &= "</TABLE>" & vbNewLine

        ' Add information about how many photos were taken
        intPhotoCount = route.GetPhotoNames.Count
        If (intPhotoCount > 0) Then
            strDesc &= "<br>" & vbNewLine

            strDesc &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
            strDesc &= "<TR>" & vbNewLine
            strDesc &= "<TD><nobr>" & CStr(intPhotoCount) & " photo" & IIf(intPhotoCount = 1, "", "s") & "</nobr></TD>" & vbNewLine
            strDesc &= "<TD><nobr></nobr></TD>" & vbNewLine
            strDesc &= "</TR>" & vbNewLine

            strDesc &= "</TABLE>" & vbNewLine
        End If

        Return strDesc
    End Function

    ''' <summary>
    ''' Writes the full folder for one list: its header, an optional Photos folder, and a Locations
    ''' folder holding the All and Stops lists. Then come the Path placemark and, for continuous
    ''' exports, the Line folder. Opening and closing tags are written in separate steps around the
    ''' child writers, so the order of the steps below sets the nesting.
    ''' </summary>
    Protected Overridable Sub WriteLocationsFolder(ByVal locations As TrackstickLocations, _
                                    ByVal Name As String, _
                                    ByVal Description As String, _
                                    ByVal Open As Boolean, _
                                    ByVal Visible As Boolean)
        Dim intPhotoCount As Integer
        Dim strFolder As String


        strFolder = ""


        strFolder &= "<Folder>" & vbNewLine

        If (Trim(Name) <> "") Then
            strFolder &= "<name>" & Name & "</name>" & vbNewLine
        End If

        strFolder &= "<open>" & IIf(Open, 1, 0) & "</open>" & vbNewLine

        If (Trim(Description) <> "") Then
            ' The description is HTML from GetLocationsFolderDesc, so CDATA keeps its tags from
            ' being read as KML.
            strFolder &= "<description><![CDATA[" & Description & "]]></description>" & vbNewLine
        End If

        strFolder &= "<visibility>" & IIf(Visible, 1, 0) & "</visibility>" & vbNewLine

        ' Add the style reference if we need to
        strFolder &= GetFolderStyleID(FileFormatKML.KMLFolderStyleID.Check) & vbNewLine

        '-------------------------------------------------------------------------------
        ' Write the Starting tags
        '-------------------------------------------------------------------------------
        FileStreamWriter.WriteLine(strFolder)

        ' The Photos folder is written only when the list has photos. Its description reads like
        ' "3 photos", and it starts expanded with the caller's visibility.
        intPhotoCount = locations.GetPhotoNames.Count
        If (intPhotoCount > 0) Then
            WritePhotosFolder(locations, "Photos", CStr(intPhotoCount) & " photo" & IIf(intPhotoCount = 1, "", "s"), True, Visible)
        End If

        strFolder = ""

        ' Add the All locations in a sub folder
        strFolder &= "<Folder>"
        strFolder &= "<name>Locations</name>" & vbNewLine
        strFolder &= "<open>1</open>" & vbNewLine
        strFolder &= "<visibility>" & IIf(Visible, 1, 0) & "</visibility>" & vbNewLine
        ' The Locations folder uses the Radio style, while the All folder inside it carries no
        ' style element of its own.
        strFolder &= GetFolderStyleID(FileFormatKML.KMLFolderStyleID.Radio) & vbNewLine

        strFolder &= "<Folder>" & vbNewLine
        strFolder &= "<name>All</name>" & vbNewLine
        strFolder &= "<description>" & CStr(locations.Count) & IIf(locations.Count = 1, " location", " locations") & "</description>" & vbNewLine
        strFolder &= "<open>0</open>" & vbNewLine
        strFolder &= "<visibility>" & IIf(Visible, 1, 0) & "</visibility>" & vbNewLine

        ' Write without a trailing newline leaves the All folder open for the WriteLocations call
        ' that follows to fill.
        FileStreamWriter.Write(strFolder)
        '-------------------------------------------------------------------------------


        '-------------------------------------------------------------------------------
        ' Write the All locations
        '-------------------------------------------------------------------------------
        WriteLocations(locations, "", "", FileFormatKML.KMLFolderStyleID.Check, True, Visible)
        '-------------------------------------------------------------------------------


        '-------------------------------------------------------------------------------
        ' Write the Stops locations
        '-------------------------------------------------------------------------------
        strFolder = "</Folder>" & vbNewLine

        ' This closes the All folder before Stops is opened as its sibling.
        FileStreamWriter.Write(strFolder)
        strFolder = ""

        Dim locationsStops As TrackstickLocations
        ' GetStops gives the subset shown in the Stops folder. That folder starts hidden, and its
        ' placemarks are written invisible whatever Visible is.
        locationsStops = locations.GetStops

        strFolder &= "<Folder>" & vbNewLine
        strFolder &= "<name>Stops</name>" & vbNewLine
        strFolder &= "<open>0</open>" & vbNewLine
        strFolder &= "<description>" & CStr(locationsStops.Count) & IIf(locationsStops.Count = 1, " location", " locations") & "</description>" & vbNewLine
        strFolder &= "<visibility>0</visibility>" & vbNewLine

        FileStreamWriter.Write(strFolder)

        WriteLocations(locationsStops, "", "", FileFormatKML.KMLFolderStyleID.Check, True, False)
        '-------------------------------------------------------------------------------


        '-------------------------------------------------------------------------------
        ' Write the Ending tags
        '-------------------------------------------------------------------------------
        strFolder = "</Folder>" & vbNewLine

        ' This closes the Stops folder.
        FileStreamWriter.Write(strFolder)
        strFolder = ""
        '-------------------------------------------------------------------------------


        '-------------------------------------------------------------------------------
        ' Write the Path
        '-------------------------------------------------------------------------------
        strFolder = "</Folder>" & vbNewLine
        ' This closes the Locations folder, so the Path placemark sits directly inside the outer
        ' folder.
        FileStreamWriter.WriteLine(strFolder)

        ' TransparentLine is True here, so the Path uses the Invisible style while still listing
        ' every coordinate except power-on records.
        WriteLocationsPath(locations, "Path", "", True, Visible)
        '-------------------------------------------------------------------------------


        '-------------------------------------------------------------------------------
        ' Write the Line
        '-------------------------------------------------------------------------------
        If (bContinuous = True) Then
            ' The visible red segments come from WriteLocationsLine, and only continuous exports
            ' get them.
            WriteLocationsLine(locations, "Line", "", Visible)
        End If
        '-------------------------------------------------------------------------------


        '-------------------------------------------------------------------------------
        ' Write the Ending tags
        '-------------------------------------------------------------------------------
        strFolder = "</Folder>" & vbNewLine
        ' This closes the outer folder opened at the top of the method.
        FileStreamWriter.WriteLine(strFolder)
        '-------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Writes a locations list as a single All Locations folder, or, when continuous and split into
    ''' more than one track, as a Locations folder holding that All Locations folder plus a hidden
    ''' All Tracks folder. When neither case applies, nothing is written.
    ''' </summary>
    Protected Sub WriteLocationsTracksFolder(ByVal locations As TrackstickLocations, ByVal Open As Boolean)
        Dim strFolderName As String
        Dim strFolderDesc As String
        Dim intFolderCount As Integer
        Dim strFolder As String
        Dim locationsTracks As TrackstickTracks

        strFolder = ""
        strFolderName = ""
        strFolderDesc = ""

        ' GetTracks(False) splits the list. The result decides the layout, and it is reused for
        ' the All Tracks folder.
        locationsTracks = locations.GetTracks(False)

        intFolderCount = 1

        '-------------------------------------------------------------------------------
        ' Check to see if we want to add the Locations Folder
        '-------------------------------------------------------------------------------
        If (bContinuous = True And locationsTracks.Count > 1) Then
            strFolder = "<Folder>" & vbNewLine
            strFolder &= "<name>Locations</name>" & vbNewLine

            strFolder &= "<open>" & IIf(Open, 1, 0) & "</open>" & vbNewLine
            strFolder &= "<visibility>" & "1" & "</visibility>" & vbNewLine
            ' The Radio style on the wrapper groups All Locations and All Tracks as its two
            ' children.
            strFolder &= GetFolderStyleID(FileFormatKML.KMLFolderStyleID.Radio) & vbNewLine

            FileStreamWriter.WriteLine(strFolder)


            '-------------------------------------------------------------------------------
            ' Write the All locations
            '-------------------------------------------------------------------------------
            strFolderName = "All Locations (Rec# " & locations(0).RecordNumber & " - " & locations.Last.RecordNumber & ")"
            strFolderDesc = GetLocationsFolderDesc(locations)

            ' The All Locations folder starts expanded and visible.
            WriteLocationsFolder(locations, strFolderName, strFolderDesc, True, True)
            '-------------------------------------------------------------------------------


            '-------------------------------------------------------------------------------
            ' Write the Tracks
            '-------------------------------------------------------------------------------
            strFolder = "<Folder>" & vbNewLine
            strFolder &= "<name>All Tracks</name>" & vbNewLine
            strFolder &= "<open>0</open>" & vbNewLine
            ' All Tracks starts hidden and collapsed, and WriteTracksFolder is given Visible
            ' False, so its track folders also start hidden.
            strFolder &= "<visibility>" & "0" & "</visibility>" & vbNewLine
            strFolder &= GetFolderStyleID(FileFormatKML.KMLFolderStyleID.Check) & vbNewLine
            FileStreamWriter.WriteLine(strFolder)
            WriteTracksFolder(locationsTracks, "Tracks", True, False)
            strFolder = "</Folder>" & vbNewLine
            ' This closes All Tracks after its inner Tracks folder and all track folders have been
            ' written.
            FileStreamWriter.WriteLine(strFolder)
            '-------------------------------------------------------------------------------


            '-------------------------------------------------------------------------------
            ' Finish the Locations Folder
            '-------------------------------------------------------------------------------
            strFolder = "</Folder>" & vbNewLine
            ' This closes the Locations wrapper, ending the split layout.
            FileStreamWriter.WriteLine(strFolder)
            '-------------------------------------------------------------------------------
        ElseIf (locations.Count > 0) Then
            ' This is the single-folder layout, used when not continuous or when there is only one
            ' track. The list must be non-empty for locations(0).
            strFolderName = "All Locations (Rec# " & locations(0).RecordNumber & " - " & locations.Last.RecordNumber & ")"
            strFolderDesc = GetLocationsFolderDesc(locations)

            WriteLocationsFolder(locations, strFolderName, strFolderDesc, True, True)
        End If
        '-------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Writes a folder with the track count, then one WriteLocationsFolder per track, named Track n
    ''' with its record range. Every track must have a PowerOn record, because both the name and the
    ''' description read it.
    ''' </summary>
    Protected Overridable Sub WriteTracksFolder(ByVal tracks As TrackstickTracks, ByVal name As String, ByVal Open As Boolean, ByVal Visible As Boolean)
        Dim track As TrackstickTrack
        Dim strFolderName As String
        Dim strFolderDesc As String
        Dim intFolderCount As Integer
        Dim strFolder As String

        strFolder = ""
        strFolderName = ""
        strFolderDesc = ""
        intFolderCount = 1

        '-------------------------------------------------------------------------------
        ' Write the Starting tags
        '-------------------------------------------------------------------------------
        strFolder &= "<Folder>" & vbNewLine

        If (name <> "") Then
            strFolder &= "<name>" & name & "</name>" & vbNewLine
        End If

        ' The description gives the count with singular or plural, for example 1 track or 4
        ' tracks.
        strFolder &= "<description>" & CStr(tracks.Count) & IIf(tracks.Count = 1, " track", " tracks") & "</description>" & vbNewLine
        strFolder &= "<open>" & IIf(Open, 1, 0) & "</open>" & vbNewLine
        strFolder &= "<visibility>" & IIf(Visible, 1, 0) & "</visibility>" & vbNewLine
        strFolder &= GetFolderStyleID(FileFormatKML.KMLFolderStyleID.Check) & vbNewLine


        FileStreamWriter.WriteLine(strFolder)
        '-------------------------------------------------------------------------------

        '-------------------------------------------------------------------------------
        ' Write the Line for each Track
        '-------------------------------------------------------------------------------
        For Each track In tracks
            ' For example, the second track with records 40 to 75 is named Track 2 (Rec# 40 - 75).
            strFolderName = "Track " & intFolderCount & " (Rec# " & track.PowerOn.RecordNumber & " - " & track.Last.RecordNumber & ")"
            strFolderDesc = GetLocationsFolderDesc(track)

            ' Track folders start collapsed and take the caller's visibility.
            WriteLocationsFolder(track, strFolderName, strFolderDesc, False, Visible)

            intFolderCount += 1
        Next
        '-------------------------------------------------------------------------------


        '-------------------------------------------------------------------------------
        ' Write the Ending tags
        '-------------------------------------------------------------------------------
        strFolder = "</Folder>" & vbNewLine
        FileStreamWriter.WriteLine(strFolder)
        '-------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Follows the same pattern for routes: a Routes folder with a count, then one folder per route
    ''' using the route description overload. Route folders are always visible, and no visibility
    ''' element is written for the Routes folder itself.
    ''' </summary>
    Protected Overridable Sub WriteRoutesFolder(ByVal routes As TrackstickRoutes, ByVal Open As Boolean)
        Dim route As TrackstickRoute
        Dim strFolderName As String
        Dim strFolderDesc As String
        Dim intFolder As Integer
        Dim strFolder As String

        strFolder = ""
        strFolderName = ""
        strFolderDesc = ""
        intFolder = 1

        '-------------------------------------------------------------------------------
        ' Write the Starting tags
        '-------------------------------------------------------------------------------
        strFolder &= "<Folder>" & vbNewLine
        strFolder = strFolder & "<name>Routes</name>" & vbNewLine
        strFolder = strFolder & "<description>" & CStr(routes.Count) & IIf(routes.Count = 1, " route", " routes") & "</description>" & vbNewLine
        strFolder = strFolder & "<open>" & IIf(Open, 1, 0) & "</open>" & vbNewLine
        strFolder = strFolder & GetFolderStyleID(FileFormatKML.KMLFolderStyleID.Check) & vbNewLine


        FileStreamWriter.WriteLine(strFolder)
        '-------------------------------------------------------------------------------

        '-------------------------------------------------------------------------------
        ' Write the Line for each Route
        '-------------------------------------------------------------------------------
        For Each route In routes
            ' The numbering starts at 1, and each route name shows its PowerOn and last record
            ' numbers.
            strFolderName = "Route " & intFolder & " (Rec# " & route.PowerOn.RecordNumber & " - " & route.Last.RecordNumber & ")"
            strFolderDesc = GetLocationsFolderDesc(route)

            ' Route folders start collapsed but visible.
            WriteLocationsFolder(route, strFolderName, strFolderDesc, False, True)

            intFolder += 1
        Next
        '-------------------------------------------------------------------------------


        '-------------------------------------------------------------------------------
        ' Write the Ending tags
        '-------------------------------------------------------------------------------
        strFolder = "</Folder>" & vbNewLine
        FileStreamWriter.WriteLine(strFolder)
        '-------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Writes a Dates folder with one collapsed subfolder per non-empty date group. Each subfolder
    ''' is named by the first location's GetDate and filled by WriteLocationsTracksFolder.
    ''' </summary>
    Protected Overridable Sub WriteDatesFolder(ByVal locations As TrackstickLocations(), ByVal Open As Boolean)
        Dim strFolderName As String
        Dim strFolderDesc As String
        Dim intFolder As Integer

        Dim strFolder As String

        strFolder = ""
        strFolderName = ""
        strFolderDesc = ""
        intFolder = 0

        '-------------------------------------------------------------------------------
        ' Write the Starting tags
        '-------------------------------------------------------------------------------
        strFolder &= "<Folder>" & vbNewLine
        strFolder = strFolder & "<name>Dates</name>" & vbNewLine
        ' The count is of array entries, so empty groups are counted even though no folder is
        ' written for them.
        strFolder = strFolder & "<description>" & CStr(locations.Length) & IIf(locations.Length = 1, " date", " dates") & "</description>" & vbNewLine
        strFolder = strFolder & "<open>" & IIf(Open, 1, 0) & "</open>" & vbNewLine
        strFolder = strFolder & GetFolderStyleID(FileFormatKML.KMLFolderStyleID.Check) & vbNewLine


        FileStreamWriter.WriteLine(strFolder)
        '-------------------------------------------------------------------------------


        '-------------------------------------------------------------------------------
        ' Write the Tracks for each date
        '-------------------------------------------------------------------------------
        For intFolder = 0 To locations.Length() - 1
            ' Empty groups are skipped, which also keeps locations(i)(0) from being read on them.
            If (locations(intFolder).Count > 0) Then

                strFolderName = locations(intFolder)(0).GetDate

                strFolder = "<Folder>" & vbNewLine
                strFolder = strFolder & "<name>" & strFolderName & "</name>" & vbNewLine
                strFolder = strFolder & "<open>0</open>" & vbNewLine
                strFolder = strFolder & GetFolderStyleID(FileFormatKML.KMLFolderStyleID.Check) & vbNewLine

                FileStreamWriter.WriteLine(strFolder)

                ' The tracks layout is nested inside this date's folder and must finish before the
                ' closing tag below.
                WriteLocationsTracksFolder(locations(intFolder), True)


                '-------------------------------------------------------------------------------
                ' Write the Ending tags
                '-------------------------------------------------------------------------------
                strFolder = "</Folder>" & vbNewLine
                FileStreamWriter.WriteLine(strFolder)
                '-------------------------------------------------------------------------------
            End If
        Next
        '-------------------------------------------------------------------------------


        '-------------------------------------------------------------------------------
        ' Write the Ending tags
        '-------------------------------------------------------------------------------
        strFolder = "</Folder>" & vbNewLine
        ' This closes the Dates folder after every date subfolder.
        FileStreamWriter.WriteLine(strFolder)
        '-------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Writes a folder of placemarks, one WritePlacemark per location in list order, each with the
    ''' folder's visibility. An empty list still produces an empty folder.
    ''' </summary>
    Protected Sub WriteLocations(ByVal locations As TrackstickLocations, _
                                    ByVal Name As String, ByVal Description As String, ByVal FolderType As FileFormatKML.KMLFolderStyleID, _
                                    ByVal Open As Boolean, ByVal Visible As Boolean)
        Dim locationCurrent As TrackstickLocation
        Dim strFolder As String

        strFolder = ""

        strFolder = "<Folder>" & vbNewLine
        If (Trim(Name) <> "") Then
            strFolder &= "<name>" & Name & "</name>" & vbNewLine
        End If
        strFolder &= "<visibility>" & IIf(Visible, 1, 0) & "</visibility>" & vbNewLine
        strFolder &= "<open>" & IIf(Open, 1, 0) & "</open>" & vbNewLine
        ' FolderType picks the folder style, and WriteLocationsFolder passes Check for both the
        ' All and the Stops lists.
        strFolder &= GetFolderStyleID(FolderType) & vbNewLine
        If (Trim(Description) <> "") Then
            strFolder &= "<description><![CDATA[" & Description & "]]></description>" & vbNewLine
        End If

        FileStreamWriter.WriteLine(strFolder)

        strFolder = ""
        ' Placemarks follow the list's own order.
        For Each locationCurrent In locations
            '-------------------------------------------------------------------------------
            ' Write the Location
            '-------------------------------------------------------------------------------
            WritePlacemark(locationCurrent, Visible)
            '-------------------------------------------------------------------------------
        Next

        strFolder = "</Folder>" & vbNewLine

        FileStreamWriter.WriteLine(strFolder)
    End Sub

    ''' <summary>
    ''' Writes a folder of red path placemarks, one per track of the subset returned by
    ''' GetFastTrackLocations. Each segment is a separate LineString, so separate segments are not
    ''' drawn as one joined line.
    ''' </summary>
    Protected Sub WriteLocationsLine(ByVal locations As TrackstickLocations, ByVal Name As String, ByVal Description As String, ByVal Visible As Boolean)
        Dim locationsTrack As TrackstickTrack
        Dim locationsTracks As TrackstickTracks
        Dim strFolder As String

        strFolder = ""

        strFolder = "<Folder>" & vbNewLine
        If (Trim(Name) <> "") Then
            strFolder &= "<name>" & Name & "</name>" & vbNewLine
        End If
        strFolder &= "<visibility>" & IIf(Visible, 1, 0) & "</visibility>" & vbNewLine
        ' This folder uses the CheckHideChildren style rather than Check.
        strFolder &= GetFolderStyleID(FileFormatKML.KMLFolderStyleID.CheckHideChildren) & vbNewLine
        If (Trim(Description) <> "") Then
            strFolder &= "<description><![CDATA[" & Description & "]]></description>" & vbNewLine
        End If

        FileStreamWriter.WriteLine(strFolder)


        ' GetFastTrackLocations filters the list first, and GetTracks then splits the result into
        ' the segments drawn below.
        locationsTracks = locations.GetFastTrackLocations.GetTracks(False)
        For Each locationsTrack In locationsTracks
            '-------------------------------------------------------------------------------
            ' Write the Location
            '-------------------------------------------------------------------------------
            WriteLocationsPath(locationsTrack, "", "", False, True)
            '-------------------------------------------------------------------------------
        Next


        strFolder = "</Folder>" & vbNewLine
        FileStreamWriter.WriteLine(strFolder)
    End Sub

    ''' <summary>
    ''' Writes one LineString placemark from the list's coordinates. TransparentLine picks the
    ''' Invisible style over RedLine, and the altitude mode follows the clamp preference.
    ''' </summary>
    Protected Sub WriteLocationsPath(ByVal locations As TrackstickLocations, ByVal Name As String, ByVal Description As String, ByVal TransparentLine As Boolean, ByVal Visible As Boolean)
        Dim locationCurrent As TrackstickLocation
        Dim strFolder As String

        strFolder = ""

        strFolder &= "<Placemark>" & vbNewLine

        strFolder &= "<visibility>" & IIf(Visible, 1, 0) & "</visibility>" & vbNewLine
        ' IIf evaluates both GetLineStyleID calls and keeps one result, either Invisible or
        ' RedLine.
        strFolder &= IIf(TransparentLine = True, GetLineStyleID(FileFormatKML.KMLLineSytleID.Invisible), GetLineStyleID(FileFormatKML.KMLLineSytleID.RedLine)) & vbNewLine

        strFolder &= "<LineString>" & vbNewLine
        If (FormPreferences.ClampAltitudes = False) Then
            strFolder &= "<altitudeMode>absolute</altitudeMode>" & vbNewLine
        Else
            strFolder &= "<altitudeMode>clampToGround</altitudeMode>" & vbNewLine
        End If
        strFolder &= "<coordinates>" & vbNewLine

        ' The header is written before the coordinates are streamed one line per location, so the
        ' coordinate list is never built as one string.
        FileStreamWriter.WriteLine(strFolder)

        strFolder = ""
        For Each locationCurrent In locations
            '-------------------------------------------------------------------------------
            ' Write the Location
            '-------------------------------------------------------------------------------
            strFolder = locationCurrent.Longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "," & locationCurrent.Latitude.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & Math.Round(locationCurrent.Altitude, 1).ToString(Globalization.CultureInfo.InvariantCulture)
            ' Power-on records are left out of the line. Every other record, power-off ones
            ' included, is kept in list order.
            If (locationCurrent.IsPowerOn = False) Then
                FileStreamWriter.WriteLine(strFolder)
            End If
            '-------------------------------------------------------------------------------
        Next

        ' Name and description are appended after the LineString, just before the Placemark
        ' closes.
        strFolder = vbNewLine & "</coordinates>" & vbNewLine
        strFolder &= "</LineString>" & vbNewLine


        If (Trim(Name) <> "") Then
            strFolder &= "<name>" & Name & "</name>" & vbNewLine
        End If
        If (Trim(Description) <> "") Then
            strFolder &= "<description><![CDATA[" & Description & "]]></description>" & vbNewLine
        End If

        strFolder &= "</Placemark>" & vbNewLine & vbNewLine

        FileStreamWriter.WriteLine(strFolder)
    End Sub


    ''' <summary>
    ''' Returns a TimeStamp or TimeSpan element for a location. Times are written as date, T, then
    ''' time, followed by the location's UTC offset as a suffix.
    ''' </summary>
    Protected Function GetTimeSpan(ByVal location As TrackstickLocation, Optional ByVal UseDateTimeEstimate As Boolean = False) As String
        Dim strTimeSpan As String
        Dim strBegin, strEnd, strUTCOffset As String
        Dim dateBegin, dateEnd As Date

        strTimeSpan = ""

        ' A default offset gives the suffix Z. Otherwise the sign comes from Ticks, and the
        ' absolute hours and minutes are added to a midnight date and formatted as HH:mm, so an
        ' offset of -5:30 gives -05:30.
        If (location.UTCOffset = Nothing) Then
            strUTCOffset = "Z"
        Else
            strUTCOffset = IIf(location.UTCOffset.Ticks > 0, "+", "-") & _
                                Format(DateSerial(1900, 1, 1).AddHours(Math.Abs(location.UTCOffset.Hours)).AddMinutes(Math.Abs(location.UTCOffset.Minutes)), "HH:mm")
        End If

        If (UseDateTimeEstimate = True) Then
            strBegin = Format(location.DateTimeEstimate, "yyyy-MM-dd") & _
                            "T" & _
                            Format(location.DateTimeEstimate, "HH:mm:ss") & _
                            strUTCOffset

            dateBegin = location.DateTimeEstimate
            ' The end is the begin time plus Duration minutes. With a begin of 10:00:00 and
            ' Duration 5, the end is 10:05:00.
            dateEnd = dateBegin.AddMinutes(location.Duration)

        Else
            strBegin = Format(location.DateTime, "yyyy-MM-dd") & _
                           "T" & _
                           Format(location.DateTime, "HH:mm:ss") & _
                           strUTCOffset

            dateBegin = location.DateTime
            dateEnd = dateBegin.AddMinutes(location.Duration)

        End If

        ' The end uses the same offset suffix as the begin, so both are in the location's zone.
        strEnd = Format(dateEnd, "yyyy-MM-dd") & _
                 "T" & _
                 Format(dateEnd, "HH:mm:ss") & _
                 strUTCOffset

        ' A Duration above 1 gives a span from begin to end, and 1 or less gives a single instant.
        ' This matches the moving-or-stopped threshold in WritePlacemark.
        If (location.Duration > 1) Then
            strTimeSpan &= "<TimeSpan>" & vbNewLine
            strTimeSpan &= "<begin>" & strBegin & "</begin>" & vbNewLine
            strTimeSpan &= "<end>" & strEnd & "</end>" & vbNewLine
            strTimeSpan &= "</TimeSpan>" & vbNewLine
        Else
            strTimeSpan &= "<TimeStamp>" & vbNewLine
            strTimeSpan &= "<when>" & strBegin & "</when>" & vbNewLine
            strTimeSpan &= "</TimeStamp>" & vbNewLine
        End If

        Return strTimeSpan
    End Function
End Class
