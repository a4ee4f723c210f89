' Turns location, track and route data into GPX 1.1 XML, writing each piece as text through the
' FileStreamWriter inherited from ExportMarkupLanguage. Every header hook returns the same gpx
' root element and metadata block, and FileFooter closes that root element. Each location becomes
' a wpt, rtept or trkpt element. A location that lasted several minutes is repeated once per extra
' minute, with its time stepped forward. When the continuous flag is set, a location export also
' gets tracks built from the same locations. A data source that is a single route is written
' directly as route number 1, and every other source goes through the base class.
Imports System.IO
Imports System.Globalization
Imports Trackstick_IO

''' <summary>
''' Exports waypoint and route data in GPX file format.
''' </summary>
Public Class ExportGPX
    Inherits ExportMarkupLanguage

    ''' <summary>
    ''' Each constructor passes its data source and the Continuous flag unchanged to the base class.
    ''' WriteLocations later tests bContinuous to decide whether tracks follow the waypoints.
    ''' </summary>
    Public Sub New(ByVal Locations As TrackstickLocations, ByVal Continuous As Boolean)
        MyBase.new(Locations, Continuous)
    End Sub

    Public Sub New(ByVal Tracks As TrackstickTracks, ByVal Continuous As Boolean)
        MyBase.new(Tracks, Continuous)
    End Sub

    Public Sub New(ByVal Routes As TrackstickRoutes, ByVal Continuous As Boolean)
        MyBase.new(Routes, Continuous)
    End Sub

    Public Sub New(ByVal Route As TrackstickRoute, ByVal Continuous As Boolean)
        MyBase.new(Route, Continuous)
    End Sub

    ''' <summary>
    ''' This overload takes an array of location collections, so several collections can go into one
    ''' file.
    ''' </summary>
    Public Sub New(ByVal Locations() As TrackstickLocations, ByVal Continuous As Boolean)
        MyBase.New(Locations, Continuous)
    End Sub

    ''' <summary>
    ''' Gets the footer of the exported file.
    ''' </summary>
    ''' <returns>Returns the file footer.</returns>
    Protected Overrides Function FileFooter() As String
        ' GPX has a file footer.
        Dim sFooter As String = "</gpx>" & vbCrLf
        ' This closes the gpx root element opened in GetLocationsHeader, so it must be the last
        ' text written or the XML is left unbalanced.
        Return sFooter
    End Function

    ''' <summary>
    ''' Gets the dateheader from TrackstickLocations.  Not used by GPX class.  Same as GetLocationsHeader
    ''' </summary>
    ''' <returns>Returns the header text.</returns>
    Protected Overrides Function GetDatesHeader() As String
        ' GPX does not need a date header.
        Return GetLocationsHeader()
    End Function

    ''' <summary>
    ''' Gets the header for the exported file.
    ''' </summary>
    ''' <returns>Returns the file header.</returns>
    Protected Overrides Function GetLocationsHeader() As String
        Dim softVersion As New System.Version(Application.ProductVersion)
        ' The file header.
        Dim sHeader As String = "<?xml version=""1.0""?>" & vbCrLf

        ' The root element, its version and its namespace attributes are written one per line, and
        ' the element stays open until FileFooter closes it.
        sHeader = sHeader & "<gpx" & vbCrLf
        sHeader = sHeader & "version=""1.1""" & vbCrLf
        sHeader = sHeader & "creator=""LorriNor "
        If Me.SoftwareName <> "" Then
            sHeader = sHeader & _
                Me.SoftwareVersion.Major & "." & _
                Me.SoftwareVersion.Minor & "." & _
                Me.SoftwareVersion.Revision
        End If
        ' This closes the creator attribute value, so the attribute stays well formed whether or
        ' not the version text was added.
        sHeader = sHeader & " - http://www.gps-tracker.example""" & vbCrLf
        ' The schema-instance and GPX 1.1 namespace declarations, together with schemaLocation,
        ' let XML validators find the GPX schema for this file.
        sHeader = sHeader & "xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance" & """" & vbCrLf
        sHeader = sHeader & "xmlns=""http://www.topografix.com/GPX/1/1" & """" & vbCrLf
        sHeader = sHeader & "xsi:schemaLocation=""http://www.topografix.com/GPX/1/1 http://www.topografix.com/GPX/1/1/gpx.xsd" & """>" & vbCrLf

        sHeader = sHeader & "<metadata>" & vbCrLf
        ' The metadata time is the moment of export in UTC, not a time taken from the data. No
        ' line break follows it, so bounds starts on the same line, which XML whitespace rules
        ' allow.
        sHeader = sHeader & "<time>" & GetMarkupTimeStamp(Date.UtcNow, Nothing) & "</time>"
        sHeader = sHeader & "<bounds " & vbCrLf
        ' The bounds come from the base class's bound fields, so those fields must already hold
        ' the data's extent when the header is built. InvariantCulture keeps a decimal point in
        ' every culture, so 45.5 never becomes "45,5".
        sHeader = sHeader & "minlat=""" & dLatitudeBoundSouth.ToString(CultureInfo.InvariantCulture) & """" & vbCrLf
        sHeader = sHeader & "minlon=""" & dLongitudeBoundWest.ToString(CultureInfo.InvariantCulture) & """" & vbCrLf
        sHeader = sHeader & "maxlat=""" & dLatitudeBoundNorth.ToString(CultureInfo.InvariantCulture) & """" & vbCrLf
        sHeader = sHeader & "maxlon=""" & dLongitudeBoundEast.ToString(CultureInfo.InvariantCulture) & """" & vbCrLf
        sHeader = sHeader & "/>" & vbCrLf
        sHeader = sHeader & "</metadata>" & vbCrLf

        Return sHeader
    End Function

    ''' <summary>
    ''' Gets the header for the exported file.
    ''' </summary>
    ''' <returns>Returns the file header.</returns>
    Protected Overrides Function GetRoutesHeader() As String

        ' GPX uses one header for every kind of data, so route exports reuse the location header.
        Return GetLocationsHeader()
    End Function

    ''' <summary>
    ''' Gets the header for the exported file.
    ''' </summary>
    ''' <returns>Returns the file header.</returns>
    Protected Overrides Function GetTracksHeader() As String

        ' Track exports share the same header, so a change to GetLocationsHeader affects all three
        ' header hooks.
        Return GetLocationsHeader()
    End Function

    ''' <summary>
    ''' DateString is ignored, so per-date groups come out as plain locations with no date
    ''' separators between them. In continuous mode each group also gets its derived tracks.
    ''' </summary>
    Protected Overrides Sub WriteDate(ByVal locations As TrackstickLocations, ByVal DateString As String)
        WriteLocations(locations)
    End Sub

    ''' <summary>
    ''' Writes the xml markup for the specified trackstick location.
    ''' </summary>
    ''' <param name="location">The location for which to export.</param>
    Protected Overrides Sub WriteLocation(ByVal location As TrackstickLocation)
        Dim latitude, longitude As Double
        Dim index As Integer
        Dim MarkupString As String
        Dim timeReference As Date

        Latitude = location.Latitude
        Longitude = location.Longitude
        ' The coordinates use InvariantCulture, so they always carry a decimal point as GPX
        ' requires.
        MarkupString = "<wpt lat=""" & latitude.ToString(CultureInfo.InvariantCulture) & """ " & _
        "lon=""" & longitude.ToString(CultureInfo.InvariantCulture) & """>" & vbCrLf

        MarkupString = MarkupString & "<ele>" & location.Altitude.ToString(CultureInfo.InvariantCulture) & "</ele>" & vbCrLf
        MarkupString = MarkupString & "<time>" & GetMarkupTimeStamp(location, True) & "</time>" & vbCrLf

        ' The course is formatted with one decimal place, so 123.456 becomes "123.5".
        MarkupString = MarkupString & "<magvar>" & location.Course.ToString("0.0", CultureInfo.InvariantCulture) & "</magvar>" & vbCrLf
        MarkupString = MarkupString & "<geoidheight>" & location.Altitude.ToString(CultureInfo.InvariantCulture) & "</geoidheight>" & vbCrLf
        ' Name and description text sit in CDATA sections, so characters such as < or & in them
        ' need no escaping.
        MarkupString = MarkupString & "<name><![CDATA[Rec #" & location.RecordNumber & "]]></name>" & vbCrLf
        ' When Duration is above 1, the description is a fixed speed of zero with a unit label:
        ' "kph" for kilometres per hour, "mph" for miles per hour, and "kts" for any other unit.
        ' Otherwise the location's status text is used.
        If location.Duration > 1 Then
            MarkupString = MarkupString & _
                "<desc><![CDATA[0 " & _
                IIf(location.SpeedUnit = UnitsOfMeasurement.SpeedUnit.KilometersPerHour, "kph", IIf(location.SpeedUnit = UnitsOfMeasurement.SpeedUnit.MilesPerHour, "mph", "kts")) & _
                "]]></desc>" & vbCrLf
        Else
            MarkupString = MarkupString & "<desc><![CDATA[" & location.GetStatus() & "]]></desc>" & vbCrLf
        End If

        MarkupString = MarkupString & "<src>Torvirel Systems Trackstick</src>" & vbCrLf
        MarkupString = MarkupString & "<sat>" & location.Signal & "</sat>" & vbCrLf

        MarkupString = MarkupString & "</wpt>" & vbCrLf

        ' WriteLine adds its own line break after the trailing vbCrLf, so a blank line separates
        ' consecutive elements.
        FileStreamWriter.WriteLine(MarkupString)

        timeReference = location.DateTimeEstimate
        ' For a DurationOriginal of n, this writes n-1 more copies of the point, one minute apart.
        ' For example, n = 4 with a start of 10:00 adds points at 10:01, 10:02 and 10:03, four
        ' elements in all. If n is 0 or 1 the loop does not run. The copies keep the same record
        ' number in their name.
        For index = 1 To location.DurationOriginal - 1
            MarkupString = "<wpt lat=""" & latitude.ToString(CultureInfo.InvariantCulture) & """ " & _
                "lon=""" & longitude.ToString(CultureInfo.InvariantCulture) & """>" & vbCrLf

            MarkupString = MarkupString & "<ele>" & location.Altitude.ToString(CultureInfo.InvariantCulture) & "</ele>" & vbCrLf
            ' The copy's time is built from the shifted date and the location's UTCOffset, not
            ' from the location overload used for the first element.
            MarkupString = MarkupString & "<time>" & GetMarkupTimeStamp(location.DateTimeEstimate.AddMinutes(index), location.UTCOffset) & "</time>" & vbCrLf

            MarkupString = MarkupString & "<magvar>" & location.Course.ToString("0.0", CultureInfo.InvariantCulture) & "</magvar>" & vbCrLf
            MarkupString = MarkupString & "<geoidheight>" & location.Altitude.ToString(CultureInfo.InvariantCulture) & "</geoidheight>" & vbCrLf
            MarkupString = MarkupString & "<name><![CDATA[Rec #" & location.RecordNumber & "]]></name>" & vbCrLf
            ' Each copy repeats the first element's choice of description, because the test reads
            ' the same location.
            If location.Duration > 1 Then
                MarkupString = MarkupString & "<desc><![CDATA[0 " & _
                    IIf(location.SpeedUnit = UnitsOfMeasurement.SpeedUnit.KilometersPerHour, "kph", IIf(location.SpeedUnit = UnitsOfMeasurement.SpeedUnit.MilesPerHour, "mph", "kts")) & _
                    "]]></desc>" & vbCrLf
            Else
                MarkupString = MarkupString & "<desc><![CDATA[" & location.GetStatus() & "]]></desc>" & vbCrLf
            End If

            MarkupString = MarkupString & "<src>Torvirel Systems Trackstick</src>" & vbCrLf
            MarkupString = MarkupString & "<sat>" & location.Signal & "</sat>" & vbCrLf

            MarkupString = MarkupString & "</wpt>" & vbCrLf

            FileStreamWriter.WriteLine(MarkupString)
        Next index
    End Sub
    ''' <summary>
    ''' This does the same work as the waypoint WriteLocation, but takes the element name as a
    ''' parameter so routes can pass "rtept" and tracks "trkpt". A change to one of these two
    ''' methods must be mirrored in the other to keep all points alike.
    ''' </summary>
    Protected Overloads Sub WriteLocation(ByVal location As TrackstickLocation, ByVal WaypointTag As String)
        Dim latitude, longitude As Double
        Dim index As Integer
        Dim MarkupString As String
        Dim timeReference As Date

        Latitude = location.Latitude
        Longitude = location.Longitude
        MarkupString = "<" & WaypointTag & " lat=""" & latitude.ToString(CultureInfo.InvariantCulture) & """ " & _
        "lon=""" & longitude.ToString(CultureInfo.InvariantCulture) & """>" & vbCrLf

        MarkupString = MarkupString & "<ele>" & location.Altitude.ToString(CultureInfo.InvariantCulture) & "</ele>" & vbCrLf
        MarkupString = MarkupString & "<time>" & GetMarkupTimeStamp(location, True) & "</time>" & vbCrLf

        MarkupString = MarkupString & "<magvar>" & location.Course.ToString("0.0", CultureInfo.InvariantCulture) & "</magvar>" & vbCrLf
        MarkupString = MarkupString & "<geoidheight>" & location.Altitude.ToString(CultureInfo.InvariantCulture) & "</geoidheight>" & vbCrLf
        MarkupString = MarkupString & "<name><![CDATA[Rec #" & location.RecordNumber & "]]></name>" & vbCrLf
        If location.Duration > 1 Then
            MarkupString = MarkupString & _
                "<desc><![CDATA[0 " & _
                IIf(location.SpeedUnit = UnitsOfMeasurement.SpeedUnit.KilometersPerHour, "kph", IIf(location.SpeedUnit = UnitsOfMeasurement.SpeedUnit.MilesPerHour, "mph", "kts")) & _
                "]]></desc>" & vbCrLf
        Else
            MarkupString = MarkupString & "<desc><![CDATA[" & location.GetStatus() & "]]></desc>" & vbCrLf
        End If

        MarkupString = MarkupString & "<src>Torvirel Systems Trackstick</src>" & vbCrLf
        MarkupString = MarkupString & "<sat>" & location.Signal & "</sat>" & vbCrLf

        MarkupString = MarkupString & "</" & WaypointTag & ">" & vbCrLf

        FileStreamWriter.WriteLine(MarkupString)

        timeReference = location.DateTimeEstimate
        For index = 1 To location.DurationOriginal - 1
            MarkupString = "<" & WaypointTag & " lat=""" & latitude.ToString(CultureInfo.InvariantCulture) & """ " & _
                "lon=""" & longitude.ToString(CultureInfo.InvariantCulture) & """>" & vbCrLf

            MarkupString = MarkupString & "<ele>" & location.Altitude.ToString(CultureInfo.InvariantCulture) & "</ele>" & vbCrLf
            MarkupString = MarkupString & "<time>" & GetMarkupTimeStamp(location.DateTimeEstimate.AddMinutes(index), location.UTCOffset) & "</time>" & vbCrLf

            MarkupString = MarkupString & "<magvar>" & location.Course.ToString("0.0", CultureInfo.InvariantCulture) & "</magvar>" & vbCrLf
            MarkupString = MarkupString & "<geoidheight>" & location.Altitude.ToString(CultureInfo.InvariantCulture) & "</geoidheight>" & vbCrLf
            MarkupString = MarkupString & "<name><![CDATA[Rec #" & location.RecordNumber & "]]></name>" & vbCrLf
            If location.Duration > 1 Then
                MarkupString = MarkupString & "<desc><![CDATA[0 " & _
                    IIf(location.SpeedUnit = UnitsOfMeasurement.SpeedUnit.KilometersPerHour, "kph", IIf(location.SpeedUnit = UnitsOfMeasurement.SpeedUnit.MilesPerHour, "mph", "kts")) & _
                    "]]></desc>" & vbCrLf
            Else
                MarkupString = MarkupString & "<desc><![CDATA[" & location.GetStatus() & "]]></desc>" & vbCrLf
            End If

            MarkupString = MarkupString & "<src>Torvirel Systems Trackstick</src>" & vbCrLf
            MarkupString = MarkupString & "<sat>" & location.Signal & "</sat>" & vbCrLf

            MarkupString = MarkupString & "</" & WaypointTag & ">" & vbCrLf

            FileStreamWriter.WriteLine(MarkupString)
        Next index
    End Sub

    ''' <summary>
    ''' Writes the specified route to the exported file.
    ''' </summary>
    Protected Overrides Sub WriteRoute(ByVal route As TrackstickRoute, ByVal RouteNumber As Integer)
        ' The route is written as an opening rte with its name, then every point as rtept in
        ' collection order, then the closing tag. An empty route produces an rte that holds only
        ' its name.
        Dim index As Integer
        Dim MarkupString As String

        MarkupString = ""
        MarkupString = MarkupString & "<rte>" & vbCrLf

        MarkupString = MarkupString & "<name><![CDATA[Route #" & RouteNumber & "]]></name>" & vbCrLf

        FileStreamWriter.WriteLine(MarkupString)

        For index = 0 To route.Count - 1
            WriteLocation(route.Item(index), "rtept")
        Next

        MarkupString = "</rte>" & vbCrLf

        FileStreamWriter.WriteLine(MarkupString)

    End Sub

    ''' <summary>
    ''' All points of the track go into a single trkseg, so GPX readers show no breaks inside one
    ''' track. The track number is written both in the name and in the number element.
    ''' </summary>
    Protected Overrides Sub WriteTrack(ByVal track As TrackstickTrack, ByVal TrackNumber As Integer)
        Dim index As Integer
        Dim MarkupString As String

        MarkupString = ""
        MarkupString = MarkupString & "<trk>" & vbCrLf

        MarkupString = MarkupString & "<name><![CDATA[Track #" & TrackNumber & "]]></name>" & vbCrLf
        MarkupString = MarkupString & "<number>" & TrackNumber & "</number>" & vbCrLf

        MarkupString = MarkupString & "<trkseg>" & vbCrLf

        FileStreamWriter.WriteLine(MarkupString)

        For index = 0 To track.Count - 1
            WriteLocation(track.Item(index), "trkpt")
        Next

        MarkupString = "</trkseg>" & vbCrLf
        MarkupString = MarkupString & "</trk>" & vbCrLf

        FileStreamWriter.WriteLine(MarkupString)

    End Sub

    ''' <summary>
    ''' The base class writes the waypoints first, and the tracks follow them. This keeps the
    ''' wpt-before-trk order that the GPX 1.1 schema requires. In continuous mode the same locations
    ''' therefore appear twice, once as waypoints and once as track points.
    ''' </summary>
    Protected Overrides Sub WriteLocations(ByVal locations As TrackstickLocations)
        MyBase.WriteLocations(locations)

        If bContinuous Then
            Dim tracks As TrackstickTracks

            tracks = locations.GetTracks(False)

            MyBase.WriteTracks(tracks)

        End If
    End Sub

    ''' <summary>
    ''' A data source that is a single route skips the base class path and is written here as route
    ''' number 1. All other data sources use the base implementation.
    ''' </summary>
    Protected Overrides Sub FileWriteLocations()
        If TypeOf DataSource Is TrackstickRoute Then
            Dim route As TrackstickRoute

            route = CType(DataSource, TrackstickRoute)

            WriteRoute(route, 1)
        Else
            MyBase.FileWriteLocations()
        End If
    End Sub
End Class
