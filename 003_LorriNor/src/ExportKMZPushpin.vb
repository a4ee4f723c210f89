''' <summary>
''' Exports Trackstick locations, tracks, routes or groups of locations to KML as static pushpin
''' placemarks instead of a timed fly-through, reusing the inherited stream writer, icon styles and
''' photo helpers. Each constructor passes its data to the base class, then turns timestamps off and
''' picks the icons. FileWriteLocations chooses a folder writer from the data source's runtime type.
''' The tracks, routes and dates writers each open a parent folder, then one subfolder per group
''' holding an optional Photos folder and a Locations folder, and WriteLocationsFolder nests an All
''' folder and a hidden Stops folder inside that. WritePlacemark and WritePhotos build each point as
''' one Placemark with an HTML table in its description. Every writer appends opening and closing
''' Folder tags to the shared FileStreamWriter, so those writes must stay paired and in this order
''' for the KML to nest correctly.
''' </summary>
Public Class ExportKMZPushpin
    Inherits ExportKMZFlyThrough

#Region "Constructors"
    ''' <summary>
    ''' Every overload passes False as the base constructor's second argument. The timestamp flag is
    ''' cleared after the base constructor returns, so nothing set during base construction can
    ''' leave it on. SetIcons runs last, so a subclass override decides the final icons.
    ''' </summary>
    Public Sub New(ByVal locations As Trackstick_IO.TrackstickLocations, _
                   ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean)
        MyBase.New(locations, False, PhotoResizePixels, PhotoCourseVisible)
        bTimestamp = False
        SetIcons()
    End Sub

    ''' <summary>
    ''' Same setup as the single-collection overload, for a collection of tracks.
    ''' </summary>
    Public Sub New(ByVal tracks As Trackstick_IO.TrackstickTracks, _
                   ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean)
        MyBase.New(tracks, False, PhotoResizePixels, PhotoCourseVisible)
        bTimestamp = False
        SetIcons()
    End Sub

    Public Sub New(ByVal routes As Trackstick_IO.TrackstickRoutes, _
                   ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean)
        MyBase.New(routes, False, PhotoResizePixels, PhotoCourseVisible)
        bTimestamp = False
        SetIcons()
    End Sub

    Public Sub New(ByVal route As Trackstick_IO.TrackstickRoute, _
                   ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean)
        MyBase.New(route, False, PhotoResizePixels, PhotoCourseVisible)
        bTimestamp = False
        SetIcons()
    End Sub

    ''' <summary>
    ''' Array overload: each element is one group of locations, which FileWriteLocations later sends
    ''' to WriteDatesFolder, giving one date folder per non-empty element.
    ''' </summary>
    Public Sub New(ByVal locations() As Trackstick_IO.TrackstickLocations, _
                   ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean)
        MyBase.New(locations, False, PhotoResizePixels, PhotoCourseVisible)
        bTimestamp = False
        SetIcons()
    End Sub

    ''' <summary>
    ''' Sets the four icon fields. The moving and stopped fields get the same green pushpin, and the
    ''' no-fix fields copy them, so in this class all four hold the same value unless a subclass
    ''' overrides this method.
    ''' </summary>
    Protected Overridable Sub SetIcons()
        icoMoving = ElbeVex.FileFormatKML.KMLIconStyleID.Pushpin_Green
        icoStopped = ElbeVex.FileFormatKML.KMLIconStyleID.Pushpin_Green
        icoNoFixMoving = icoMoving
        icoNoFixStopped = icoStopped
    End Sub
#End Region

#Region "Data Management"
    ''' <summary>
    ''' Tests the runtime type of DataSource in turn, and a source of any other type writes nothing.
    ''' The array test is a separate branch because TrackstickLocations() is a different type from a
    ''' single TrackstickLocations.
    ''' </summary>
    Protected Overrides Sub FileWriteLocations()
        'Write all the DataSource points of interest to the file.

        If TypeOf DataSource Is Trackstick_IO.TrackstickLocations Then
            Dim locations As Trackstick_IO.TrackstickLocations = DataSource

            ' PhotoCount is declared as Object, so the comparison and string building below rely
            ' on Visual Basic's late-bound conversions. With zero photos no Photos folder is
            ' written. A count of 1 gives the description "1 photo", and 3 gives "3 photos".
            Dim PhotoCount As Object = locations.GetPhotoNames.Count
            If PhotoCount > 0 Then
                WritePhotosFolder(locations, "Photos", _
                                  PhotoCount & " photo" & _
                                  IIf(PhotoCount = 1, "", "s"), True, True)
            End If
            ' The Locations folder is written even when there are no photos, so a single
            ' collection produces at most two top-level folders.
            WriteLocationsFolder(locations, "Locations", "", True, True)
        ElseIf TypeOf DataSource Is Trackstick_IO.TrackstickRoutes Then
            Dim routes As Trackstick_IO.TrackstickRoutes = DataSource
            WriteRoutesFolder(routes, True)
        ElseIf TypeOf DataSource Is Trackstick_IO.TrackstickTracks Then
            Dim tracks As Trackstick_IO.TrackstickTracks = DataSource
            WriteTracksFolder(tracks, "Tracks", True, True)
        ElseIf TypeOf DataSource Is Trackstick_IO.TrackstickLocations() Then
            WriteDatesFolder(DataSource, True)
        End If
    End Sub

    ''' <summary>
    ''' Writes three nested folders: an outer folder carrying the caller's name, description and
    ''' open flag, an "All" child with every location, and a "Stops" child with locations.GetStops.
    ''' The closing tags at the end must match these openings. Any new child folder needs its own
    ''' closing tag before the outer one is closed.
    ''' </summary>
    Protected Overrides Sub WriteLocationsFolder(ByVal locations As Trackstick_IO.TrackstickLocations, _
                                                 ByVal Name As String, _
                                                 ByVal Description As String, _
                                                 ByVal Open As Boolean, _
                                                 ByVal Visible As Boolean)
        'Start the folder
        Dim folder As String = ""
        folder &= "<Folder>" & vbCrLf
        ' Trim means a blank or whitespace-only name or description is left out instead of being
        ' written as an empty tag.
        If Trim(Name) <> "" Then
            folder &= "<name>" & Name & "</name>" & vbCrLf
        End If
        folder &= "<open>" & IIf(Open = True, 1, 0) & "</open>" & vbCrLf
        If Trim(Description) <> "" Then
            ' CDATA keeps any markup in the description from being parsed as KML.
            folder &= "<description><![CDATA[" & Description & "]]></description>" & vbCrLf
        End If
        folder &= "<visibility>" & IIf(Visible = True, 1, 0) & "</visibility>" & vbCrLf
        folder &= GetFolderStyleID(ElbeVex.FileFormatKML.KMLFolderStyleID.Check) & vbCrLf
        FileStreamWriter.WriteLine(folder)

        'Start the no-category folder
        folder = ""
        folder &= "<Folder>" & vbCrLf
        folder &= "<name>" & "All" & "</name>" & vbCrLf
        ' The count picks the singular or plural label, e.g. 1 → "1 location", and 0 or 5 → "0
        ' locations" or "5 locations".
        folder &= "<description>" & locations.Count & IIf(locations.Count = 1, " location", " locations") & "</description>" & vbCrLf
        folder &= "<open>" & 0 & "</open>" & vbCrLf
        folder &= "<visibility>" & IIf(Visible = True, 1, 0) & "</visibility>" & vbCrLf
        FileStreamWriter.Write(folder)

        'Write the locations to this folder
        WriteLocations(locations, "", "", ElbeVex.FileFormatKML.KMLFolderStyleID.Check, True, Visible)

        'End the no-category folder.
        folder = "</Folder>" & vbCrLf
        FileStreamWriter.Write(folder)

        'Write the stops
        folder = ""
        ' GetStops supplies the subset shown in the Stops folder, and the description below counts
        ' whatever it returns.
        Dim stops As Trackstick_IO.TrackstickLocations = locations.GetStops

        folder &= "<Folder>" & vbCrLf
        folder &= "<name>" & "Stops" & "</name>" & vbCrLf
        folder &= "<open>" & 0 & "</open>" & vbCrLf
        folder &= "<description>" & stops.Count & IIf(stops.Count = 1, " location", " locations") & "</description>" & vbCrLf
        ' The Stops folder starts hidden whatever Visible says, and its placemarks are written
        ' with visibility False to match. Stops therefore appear only when the user ticks the
        ' folder.
        folder &= "<visibility>" & 0 & "</visibility>" & vbCrLf
        FileStreamWriter.Write(folder)

        WriteLocations(stops, "", "", ElbeVex.FileFormatKML.KMLFolderStyleID.Check, True, False)

        folder = "</Folder>" & vbCrLf
        FileStreamWriter.Write(folder)

        'End the folder
        folder = ""
        ' This closes the outer folder opened at the top of the method, after both child folders
        ' have been closed.
        folder = "</Folder>" & vbCrLf
        FileStreamWriter.WriteLine(folder)
    End Sub

    ''' <summary>
    ''' Wraps each track in a folder named by its 1-based position ("Track 1", "Track 2", …),
    ''' following the order in which the collection enumerates its tracks.
    ''' </summary>
    Protected Overrides Sub WriteTracksFolder(ByVal tracks As Trackstick_IO.TrackstickTracks, _
                                              ByVal name As String, _
                                              ByVal Open As Boolean, _
                                              ByVal Visible As Boolean)
        Dim folder As String = ""
        Dim item As String = ""
        Dim description As String = ""
        Dim i As Integer = 1

        'Start the folder
        folder &= "<Folder>" & vbCrLf
        ' Unlike WriteLocationsFolder, this is a plain comparison without Trim, so a name made
        ' only of spaces is still written.
        If name <> "" Then
            folder &= "<name>" & name & "</name>" & vbCrLf
        End If
        folder &= "<open>" & IIf(Open = True, 1, 0) & "</open>" & vbCrLf
        folder &= "<visibility>" & IIf(Visible = True, 1, 0) & "</visibility>" & vbCrLf
        folder &= GetFolderStyleID(ElbeVex.FileFormatKML.KMLFolderStyleID.Check) & vbCrLf
        FileStreamWriter.WriteLine(folder)

        'Add all tracks...
        For Each track As Trackstick_IO.TrackstickTrack In tracks
            item = "Track " & i
            folder = "<Folder>" & vbCrLf
            folder &= "<name>" & item & "</name>" & vbCrLf
            folder &= "<open>" & 0 & "</open>" & vbCrLf
            folder &= "<visibility>" & IIf(Visible = True, 1, 0) & "</visibility>" & vbCrLf
            folder &= GetFolderStyleID(ElbeVex.FileFormatKML.KMLFolderStyleID.Check) & vbCrLf
            FileStreamWriter.WriteLine(folder)

            ' Each track gets its own Photos folder only when it has at least one photo name,
            ' labelled with the same singular or plural rule used elsewhere.
            Dim PhotoCount As Object = track.GetPhotoNames.Count
            If PhotoCount > 0 Then
                WritePhotosFolder(track, "Photos", _
                                  PhotoCount & " photo" & _
                                  IIf(PhotoCount = 1, "", "s"), _
                                  True, Visible)
            End If
            ' Each track gets the full All/Stops structure from WriteLocationsFolder. The
            ' description variable stays empty here, so the Trim test in that method leaves out
            ' the description tag.
            WriteLocationsFolder(track, "Locations", description, True, Visible)
            folder = "</Folder>" & vbCrLf
            FileStreamWriter.WriteLine(folder)
            ' The counter advances only after the track's folder is closed, so the numbers match
            ' the order in which the tracks are written.
            i += 1
        Next

        folder = "</Folder>" & vbCrLf
        FileStreamWriter.WriteLine(folder)
    End Sub

    ''' <summary>
    ''' Works like the tracks writer, but the top folder name is fixed to "Routes" and no visibility
    ''' parameter is taken. Every route folder, Photos folder and Locations folder is written
    ''' visible.
    ''' </summary>
    Protected Overrides Sub WriteRoutesFolder(ByVal routes As Trackstick_IO.TrackstickRoutes, _
                                              ByVal Open As Boolean)
        Dim folder As String = ""
        Dim item As String = ""
        Dim description As String = ""
        Dim i As Integer = 1

        'Start the folder
        folder &= "<Folder>" & vbCrLf
        folder &= "<name>" & "Routes" & "</name>" & vbCrLf
        folder &= "<open>" & IIf(Open = True, 1, 0) & "</open>" & vbCrLf
        ' The outer Routes folder gets no visibility tag, unlike the outer tracks folder.
        folder &= GetFolderStyleID(ElbeVex.FileFormatKML.KMLFolderStyleID.Check) & vbCrLf
        FileStreamWriter.WriteLine(folder)

        'Add all routes...
        For Each route As Trackstick_IO.TrackstickRoute In routes
            item = "Route " & i
            folder = "<Folder>" & vbCrLf
            folder &= "<name>" & item & "</name>" & vbCrLf
            folder &= "<open>" & 0 & "</open>" & vbCrLf
            folder &= "<visibility>" & 1 & "</visibility>" & vbCrLf
            folder &= GetFolderStyleID(ElbeVex.FileFormatKML.KMLFolderStyleID.Check) & vbCrLf
            FileStreamWriter.WriteLine(folder)

            Dim PhotoCount As Object = route.GetPhotoNames.Count
            If PhotoCount > 0 Then
                WritePhotosFolder(route, "Photos", _
                                  PhotoCount & " photo" & _
                                  IIf(PhotoCount = 1, "", "s"), True, True)
            End If
            WriteLocationsFolder(route, "Locations", description, True, True)
            folder = "</Folder>" & vbCrLf
            FileStreamWriter.WriteLine(folder)
            i += 1
        Next

        'End the folder.
        folder = "</Folder>" & vbCrLf
        FileStreamWriter.WriteLine(folder)
    End Sub

    ''' <summary>
    ''' Writes each array element as one day folder named from its first location's date. Elements
    ''' with Count 0 are skipped, so they leave no empty folder. No sorting or splitting happens
    ''' here: each element is used as one group, in array order.
    ''' </summary>
    Protected Overrides Sub WriteDatesFolder(ByVal locations() As Trackstick_IO.TrackstickLocations, _
                                      ByVal Open As Boolean)
        'Write the locations based on the actual DateTime in the file
        'Need to sort locations by day, and create a folder for each day.
        Dim folder As String = ""
        Dim day As String = ""
        Dim item As String = ""
        Dim description As String = ""
        Dim date_string As String = ""

        'Start the date folders
        folder &= "<Folder>" & vbCrLf

        'Write the name
        folder &= "<name>" & "Dates" & "</name>" & vbCrLf

        'Write the open/closed flag
        folder &= "<open>" & IIf(Open = True, 1, 0) & "</open>" & vbCrLf

        'Write the style used for the dates folder
        folder &= GetFolderStyleID(ElbeVex.FileFormatKML.KMLFolderStyleID.Check) & vbCrLf
        FileStreamWriter.WriteLine(folder)

        For i As Integer = 0 To locations.Length - 1
            ' The Count test also protects the Item(0) read below, which needs at least one
            ' location.
            If locations(i).Count > 0 Then
                'Use the first location's date as the folder name for the day
                date_string = CType(locations(i), Trackstick_IO.TrackstickLocations).Item(0).GetDate

                'Start the date folder
                folder = "<Folder>" & vbCrLf

                'Write the stored date name
                folder &= "<name>" & date_string & "</name>" & vbCrLf

                'Write the open flag for the date
                folder &= "<open>" & 0 & "</open>" & vbCrLf

                'Write the visibility flag for the date
                folder &= "<visibility>1</visibility>" & vbCrLf

                'Write the style used for the date
                folder &= GetFolderStyleID(ElbeVex.FileFormatKML.KMLFolderStyleID.Check) & vbCrLf
                FileStreamWriter.WriteLine(folder)

                'Add all locations on that date to the Date folder...
                Dim PhotoCount As Object = locations(i).GetPhotoNames.Count
                ' The per-day Photos folder follows the same rule: it is written only for a
                ' positive count, labelled "1 photo" or "N photos".
                If PhotoCount > 0 Then
                    WritePhotosFolder(locations(i), "Photos", _
                                      PhotoCount & " photo" & _
                                      IIf(PhotoCount = 1, "", "s"), True, True)
                End If
                ' Each day then gets the full All/Stops structure, with no description.
                WriteLocationsFolder(locations(i), "Locations", _
                                     "", True, True)

                'End the date folder
                folder = "</Folder>" & vbCrLf
                FileStreamWriter.WriteLine(folder)
            End If
        Next

        'End the day folders
        folder = "</Folder>" & vbCrLf
        FileStreamWriter.WriteLine(folder)
    End Sub

    ''' <summary>
    ''' Builds the whole placemark as a string and writes it once at the end. The name comes from
    ''' the location's ToString with the date-time estimate flag, and the description is an HTML
    ''' table wrapped in CDATA.
    ''' </summary>
    Protected Overrides Sub WritePlacemark(ByVal location As Trackstick_IO.TrackstickLocation, _
                                           ByVal visible As Boolean)
        Dim placemark As String = ""
        Dim details As String = ""
        Dim description As String = ""

        'Start the placemark
        placemark &= "<Placemark>" & vbCrLf
        placemark &= "<visibility>" & IIf(visible = True, 1, 0) & "</visibility>" & vbCrLf
        placemark &= "<name>" & location.ToString(bUseDateTimeEstimate) & "</name>" & vbCrLf

        'Write the information details
        'Vehicle and Record number
        description &= "<nobr>Record # " & location.RecordNumber & "</nobr><br><br>" & vbCrLf

        'Coordinates
        description &= "<br><TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbCrLf
        ' Power-change records skip every position row from latitude to signal. Further down they
        ' also skip the LookAt and Point, so they become placemarks with no geometry. The
        ' temperature row is still added for them.
        If location.PowerChange = Trackstick_IO.TrackstickLocation.PowerState.None Then
            description &= "<TR>" & vbCrLf
            description &= "<TD align=""right""><nobr>Latitude:</nobr></TD>" & vbCrLf
            description &= "<TD><nobr>" & location.GetLatitude & "</nobr></TD>" & vbCrLf
            description &= "</TR>" & vbCrLf

            description &= "<TR>" & vbCrLf
            description &= "<TD align=""right""><nobr>Longitude:</nobr></TD>" & vbCrLf
            description &= "<TD><nobr>" & location.GetLongitude & "</nobr></TD>" & vbCrLf
            description &= "</TR>" & vbCrLf

            'Altitude
            If location.Altitude <> Trackstick_IO.TrackstickLocation.INVALID_ALTITUDE Then
                description &= "<TR>" & vbCrLf
                description &= "<TD align=""right""><nobr>Altitude:</nobr></TD>" & vbCrLf
                description &= "<TD><nobr>" & location.GetAltitude(True) & "</nobr></TD>" & vbCrLf
                description &= "</TR>" & vbCrLf
            End If

            'Course
            If location.Course <> Trackstick_IO.TrackstickLocation.INVALID_COURSE AndAlso _
               FormPreferences.CourseUnit = Trackstick_IO.UnitsOfMeasurement.CourseUnit.Degrees Then
                ' The course row appears only when the preferred course unit is degrees, and it
                ' shows the raw Course value. Any other unit leaves the row out.
                description &= "<TR>" & vbCrLf
                description &= "<TD align=""right""><nobr>Course:</nobr></TD>" & vbCrLf
                description &= "<TD><nobr>" & location.Course & "</nobr></TD>" & vbCrLf
                description &= "</TR>" & vbCrLf
            End If

            'GPS Fix
            If location.GPSFixSpecified Then
                ' This row is written only when the record says whether a fix was recorded, and
                ' GPSFix is then shown as Y or N.
                description &= "<TR>" & vbCrLf
                description &= "<TD align=""right""><nobr>GPS Fix:</nobr></TD>" & vbCrLf
                description &= "<TD><nobr>" & IIf(location.GPSFix, "Y", "N") & "</nobr></TD>" & vbCrLf
                description &= "</TR>" & vbCrLf
            End If

            'Signal
            If location.Signal <> Trackstick_IO.TrackstickLocation.INVALID_SIGNAL Then
                description &= "<TR>" & vbCrLf
                description &= "<TD align=""right""><nobr>Signal:</nobr></TD>" & vbCrLf
                description &= "<TD><nobr>" & location.Signal & "</nobr></TD>" & vbCrLf
                description &= "</TR>" & vbCrLf
            End If
        End If

        'Temperature
        If location.Temperature >= Trackstick_IO.TrackstickLocation.MIN_TEMP And _
           location.Temperature <= Trackstick_IO.TrackstickLocation.MAX_TEMP Then
            ' Inclusive range check against MIN_TEMP and MAX_TEMP. A reading outside the range
            ' leaves out the temperature row but still closes the table.
            description &= "<TR>" & vbCrLf
            description &= "<TD align=""right""><nobr>Temperature:</nobr></TD>" & vbCrLf
            description &= "<TD><nobr>" & location.GetTemperature(True) & "</nobr></TD>" & vbCrLf
            description &= "</TR>" & vbCrLf
        End If
        description &= "</TABLE>" & vbCrLf

        'Write the description to the placemark
        placemark &= "<description><![CDATA[" & description & "]]></description>" & vbCrLf

        'Mark the stopped vehicle
        If location.Duration <= 1 And location.PowerChange = Trackstick_IO.TrackstickLocation.PowerState.None Then
            ' A point counts as moving when its duration is at most 1 and it is not a power
            ' change. For example, Duration 1 gives a moving icon, while Duration 5 or any
            ' power-change record gives a stopped icon. In either case a GPSFix of False picks the
            ' no-fix variant.
            If location.GPSFix = False Then
                placemark &= GetIconStyleID(IconMovingNoFix) & vbCrLf
            Else
                placemark &= GetIconStyleID(IconMoving) & vbCrLf
            End If
        Else
            If location.GPSFix = False Then
                placemark &= GetIconStyleID(IconStoppedNoFix) & vbCrLf
            Else
                placemark &= GetIconStyleID(IconStopped) & vbCrLf
            End If
        End If

        'Write the XY coordinates to the placemark
        If location.PowerChange = Trackstick_IO.TrackstickLocation.PowerState.None Then
            placemark &= "<LookAt>" & vbCrLf
            ' InvariantCulture keeps a period as the decimal separator. A culture that writes 12,5
            ' would clash with the commas that separate values in KML coordinates.
            placemark &= "<longitude>" & location.Longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "</longitude>" & vbCrLf
            placemark &= "<latitude>" & location.Latitude.ToString(Globalization.CultureInfo.InvariantCulture) & "</latitude>" & vbCrLf
            ' With clamping on, the camera range is fixed at 3048. Otherwise it is the altitude
            ' rounded to one decimal plus 100, e.g. 250.46 → 250.5 + 100 = 350.5.
            If FormPreferences.ClampAltitudes Then
                placemark &= "<range>3048</range>" & vbCrLf
            Else
                placemark &= "<range>" & (Math.Round(location.Altitude, 1) + 100).ToString(Globalization.CultureInfo.InvariantCulture) & "</range>" & vbCrLf
            End If
            placemark &= "<tilt>0</tilt>" & vbCrLf
            placemark &= "<heading>0</heading>" & vbCrLf
            placemark &= "</LookAt>" & vbCrLf
            placemark &= "<Point>" & vbCrLf
            ' altitudeMode follows the clamping preference. The coordinates carry the altitude
            ' rounded to one decimal, e.g. 250.46 → 250.5.
            If FormPreferences.ClampAltitudes = False Then
                placemark &= "<altitudeMode>absolute</altitudeMode>" & vbCrLf
            Else
                placemark &= "<altitudeMode>clampToGround</altitudeMode>" & vbCrLf
            End If
            placemark &= "<coordinates>" & location.Longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "," & location.Latitude.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & Math.Round(location.Altitude, 1).ToString(Globalization.CultureInfo.InvariantCulture)
            placemark &= "</coordinates>" & vbCrLf
            placemark &= "</Point>" & vbCrLf
        End If

        'Write the timespan to the placemark
        If bTimestamp = True Then
            ' Runs only if bTimestamp has been switched back on after construction, since every
            ' constructor here sets it to False.
            placemark &= GetTimeSpan(location, bUseDateTimeEstimate)
        End If

        'Finish writing the placemark.
        placemark &= "</Placemark>" & vbCrLf

        'Write the placemark to the file.
        FileStreamWriter.WriteLine(placemark)
    End Sub

    ''' <summary>
    ''' Writes one placemark per entry in PhotoPaths, all at this location's coordinates, so a
    ''' location with three photos gives three pins on the same spot. A location with no paths
    ''' writes nothing.
    ''' </summary>
    Protected Overrides Sub WritePhotos(ByVal location As Trackstick_IO.TrackstickLocation, _
                                        ByVal visible As Boolean)
        Dim placemark As String = ""
        Dim details As String = ""
        Dim description As String = ""

        For p As Integer = 0 To location.PhotoPaths.Count - 1
            'Start the placemark
            placemark = "<Placemark>" & vbCrLf
            placemark &= "<Snippet maxLines=""0"">empty</Snippet>" & vbCrLf
            placemark &= "<visibility>" & IIf(visible = True, 1, 0) & "</visibility>" & vbCrLf

            'If this photo was matched to a location other than itself,
            'write details about that location.
            details = ""
            Dim PhotoFile As System.IO.FileInfo = Nothing

            ' An empty path skips the thumbnail table and leaves PhotoFile as Nothing. The name
            ' and icon further down then fall back to the location's text and the generic photo
            ' icon.
            If location.PhotoPaths(p) <> "" Then
                PhotoFile = New System.IO.FileInfo(location.PhotoPaths(p))

                'Write the thumbnail
                details &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbCrLf
                details &= "<TR>" & vbCrLf
                ' When PhotoResizePixels is above 0, the image is referenced by a relative path
                ' made of photos\ and the bare file name. At 0 or less, the photo's full path is
                ' used instead.
                If PhotoResizePixels > 0 Then
                    details &= "<TD align=""center""><nobr><img align=""center"" src=""photos\" & PhotoFile.Name & """ /></nobr></TD>" & vbCrLf
                Else
                    details &= "<TD align=""center""><nobr><img align=""center"" src=""" & PhotoFile.FullName & """ /></nobr></TD>" & vbCrLf
                End If
                details &= "</TR>" & vbCrLf

                'Write the date picture taken
                details &= "<TR>" & vbCrLf
                ' DatePictureTaken_PhotoPath is given the full path. The location's format has
                ' ":mm" widened to ":mm:ss" so seconds show, e.g. "HH:mm" becomes "HH:mm:ss".
                details &= "<TD align=""center""><nobr>Date Picture Taken: " & Format(DatePictureTaken_PhotoPath(PhotoFile.FullName), location.DateTimeFormat.Replace(":mm", ":mm:ss")) & "</nobr></TD>" & vbCrLf
                details &= "</TR>" & vbCrLf

                details &= "</TABLE><br><br>" & vbCrLf
            End If

            'Write the information details.
            details &= "<hr>" & vbCrLf
            ' The record number line is written only for positive numbers, whereas WritePlacemark
            ' always writes it.
            If location.RecordNumber > 0 Then
                'Vehicle and Record number
                details &= "<nobr>Record # " & location.RecordNumber & "</nobr><br><br>" & vbCrLf
            End If

            'Coordinates
            details &= "<br><TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbCrLf
            ' As in WritePlacemark, power-change records get no position rows and, further down,
            ' no LookAt or Point.
            If location.PowerChange = Trackstick_IO.TrackstickLocation.PowerState.None Then
                details &= "<TR>" & vbCrLf
                details &= "<TD align=""right""><nobr>Latitude:</nobr></TD>" & vbCrLf
                details &= "<TD><nobr>" & location.GetLatitude & "</nobr></TD>" & vbCrLf
                details &= "</TR>" & vbCrLf

                details &= "<TR>" & vbCrLf
                details &= "<TD align=""right""><nobr>Longitude:</nobr></TD>" & vbCrLf
                details &= "<TD><nobr>" & location.GetLongitude & "</nobr></TD>" & vbCrLf
                details &= "</TR>" & vbCrLf

                'Altitude
                If location.Altitude <> Trackstick_IO.TrackstickLocation.INVALID_ALTITUDE Then
                    details &= "<TR>" & vbCrLf
                    details &= "<TD align=""right""><nobr>Altitude:</nobr></TD>" & vbCrLf
                    details &= "<TD><nobr>" & location.GetAltitude(True) & "</nobr></TD>" & vbCrLf
                    details &= "</TR>" & vbCrLf
                End If

                'Course
                If bPhotoCourseVisible AndAlso location.Course <> Trackstick_IO.TrackstickLocation.INVALID_COURSE Then
                    ' Whether the photo course row appears depends on the bPhotoCourseVisible
                    ' option, not on the course-unit preference, and the value comes from
                    ' GetCourse.
                    details &= "<TR>" & vbCrLf
                    details &= "<TD align=""right""><nobr>Course:</nobr></TD>" & vbCrLf
                    details &= "<TD><nobr>" & location.GetCourse & "</nobr></TD>" & vbCrLf
                    details &= "</TR>" & vbCrLf
                End If

                'GPS Fix
                If location.GPSFixSpecified Then
                    details &= "<TR>" & vbCrLf
                    details &= "<TD align=""right""><nobr>GPS Fix:</nobr></TD>" & vbCrLf
                    details &= "<TD><nobr>" & IIf(location.GPSFix, "Y", "N") & "</nobr></TD>" & vbCrLf
                    details &= "</TR>" & vbCrLf
                End If

                'Signal
                If location.Signal <> Trackstick_IO.TrackstickLocation.INVALID_SIGNAL Then
                    details &= "<TR>" & vbCrLf
                    details &= "<TD align=""right""><nobr>Signal:</nobr></TD>" & vbCrLf
                    details &= "<TD><nobr>" & location.Signal & "</nobr></TD>" & vbCrLf
                    details &= "</TR>" & vbCrLf
                End If
            End If

            'Temperature
            If location.Temperature >= Trackstick_IO.TrackstickLocation.MIN_TEMP And _
               location.Temperature <= Trackstick_IO.TrackstickLocation.MAX_TEMP Then
                details &= "<TR>" & vbCrLf
                details &= "<TD align=""right""><nobr>Temperature:</nobr></TD>" & vbCrLf
                details &= "<TD><nobr>" & location.GetTemperature(True) & "</nobr></TD>" & vbCrLf
                details &= "</TR>" & vbCrLf
            End If
            details &= "</TABLE>" & vbCrLf

            'Write the description to the placemark
            placemark &= "<description><![CDATA[" & details & "]]></description>" & vbCrLf
            ' Without a file the name comes from location.ToString with no arguments. With a file
            ' the placemark is named after the photo's file name.
            If PhotoFile Is Nothing Then
                placemark &= "<name>" & location.ToString & "</name>" & vbCrLf
            Else
                ' SecurityElement.Escape replaces XML-special characters, e.g. an & in the file
                ' name becomes &amp;, so the file name cannot break the surrounding KML.
                placemark &= "<name>" & System.Security.SecurityElement.Escape(PhotoFile.Name) & "</name>" & vbCrLf
            End If

            If UseThumbnailAsPhotoIcon AndAlso PhotoFile IsNot Nothing Then
                ' The style URL is "#thm_StyleMap_" followed by the escaped file name, so it
                ' points only to a style whose id is exactly that text. Without thumbnails as
                ' icons, or without a file, the generic photo icon style is used.
                placemark &= "<styleUrl>" & "#thm_" & "StyleMap_" & System.Security.SecurityElement.Escape(PhotoFile.Name) & "</styleUrl>" & vbCrLf
            Else
                placemark &= GetIconStyleID(IconPhoto) & vbCrLf
            End If

            'Write the XY coordinates to the placemark
            If location.PowerChange = Trackstick_IO.TrackstickLocation.PowerState.None Then
                placemark &= "<LookAt>" & vbCrLf
                placemark &= "<longitude>" & location.Longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "</longitude>" & vbCrLf
                placemark &= "<latitude>" & location.Latitude.ToString(Globalization.CultureInfo.InvariantCulture) & "</latitude>" & vbCrLf
                If FormPreferences.ClampAltitudes Then
                    ' With clamping on, the photo camera range is fixed at 1524. Otherwise it is
                    ' the altitude rounded to one decimal plus 100, as for ordinary placemarks.
                    placemark &= "<range>1524</range>" & vbCrLf
                Else
                    placemark &= "<range>" & (Math.Round(location.Altitude, 1) + 100).ToString(Globalization.CultureInfo.InvariantCulture) & "</range>" & vbCrLf
                End If
                placemark &= "<tilt>0</tilt>" & vbCrLf
                If bPhotoCourseVisible AndAlso location.Course <> Trackstick_IO.TrackstickLocation.INVALID_COURSE Then
                    ' The heading is the course mapped to at most 180: values up to 180 pass
                    ' through and larger ones drop by 360, e.g. 90 → 90 and 270 → -90.
                    placemark &= "<heading>" & CDbl(IIf(location.Course <= 180, location.Course, location.Course - 360)).ToString(Globalization.CultureInfo.InvariantCulture) & "</heading>" & vbCrLf
                Else
                    placemark &= "<heading>0</heading>" & vbCrLf
                End If
                placemark &= "</LookAt>" & vbCrLf
                placemark &= "<Point>" & vbCrLf
                ' With clamping on, no altitudeMode is written at all, so KML's default
                ' clampToGround applies.
                If FormPreferences.ClampAltitudes = False Then
                    placemark &= "<altitudeMode>absolute</altitudeMode>" & vbCrLf
                End If
                ' Photo points always carry altitude 0 in their coordinates, unlike
                ' WritePlacemark, which writes the rounded altitude.
                placemark &= "<coordinates>" & location.Longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "," & location.Latitude.ToString(Globalization.CultureInfo.InvariantCulture) & ", 0"
                placemark &= "</coordinates>" & vbCrLf
                placemark &= "</Point>" & vbCrLf
            End If

            'Finish writing the placemark.
            placemark &= "</Placemark>" & vbCrLf

            'Write the placemark to the file.
            FileStreamWriter.WriteLine(placemark)
        Next
    End Sub
#End Region

End Class
