''' <summary>
''' Base for markup exporters that turn Trackstick data into a file from one of four shapes: a
''' location collection, a track collection, a route collection or an array of location collections
''' grouped by date. A single route is also accepted by a constructor. The constructors copy device
''' and software details and the bounding box from the source. FileHeader and FileWriteLocations
''' then test the run-time type of DataSource in the same order and dispatch to the matching header
''' function and loop. Each loop hands one item at a time to an abstract writer that subclasses
''' supply, and the GetMarkupTimeStamp helpers format times with a zone suffix.
''' </summary>
Public MustInherit Class ExportMarkupLanguage
    Inherits ElbeVex.FileFormatMarkupLanguage

    ''' <summary>
    ''' Set by every constructor but not read in this class; it is kept for subclasses.
    ''' </summary>
    Protected bContinuous As Boolean
    ''' <summary>
    ''' Bounding box of the source, copied at construction. It stays at zero when a track or route
    ''' collection is empty and is set to LAT_LONG_NONE for date groups.
    ''' </summary>
    Protected dLatitudeBoundNorth As Double
    Protected dLatitudeBoundSouth As Double
    Protected dLongitudeBoundEast As Double
    Protected dLongitudeBoundWest As Double

#Region "Abstract Methods"
    ''' <summary>
    ''' FileHeader chooses one of these header functions from the run-time type of DataSource.
    ''' </summary>
    Protected MustOverride Function GetLocationsHeader() As String
    Protected MustOverride Function GetTracksHeader() As String
    Protected MustOverride Function GetRoutesHeader() As String
    Protected MustOverride Function GetDatesHeader() As String
    ''' <summary>
    ''' These per-item writers are called once per element by the overridable loops below; the track
    ''' and route numbers passed in start at 1.
    ''' </summary>
    Protected MustOverride Sub WriteLocation(ByVal location As Trackstick_IO.TrackstickLocation)
    Protected MustOverride Sub WriteTrack(ByVal track As Trackstick_IO.TrackstickTrack, ByVal TrackNumber As Integer)
    Protected MustOverride Sub WriteRoute(ByVal route As Trackstick_IO.TrackstickRoute, ByVal RouteNumber As Integer)
    Protected MustOverride Sub WriteDate(ByVal locations As Trackstick_IO.TrackstickLocations, ByVal DateString As String)
#End Region

#Region "Constructors"
    ''' <summary>
    ''' There is no emptiness check here: the metadata and bounds come from the collection object
    ''' itself, so they are read even when it holds no locations.
    ''' </summary>
    Public Sub New(ByVal locations As Trackstick_IO.TrackstickLocations, ByVal Continuous As Boolean)
        MyBase.New(locations)
        bContinuous = Continuous
        Me.DeviceName = locations.DeviceName
        Me.SoftwareVersion = locations.SoftwareVersion
        Me.SoftwareName = locations.SoftwareName
        Me.DownloadDate = locations.DownloadDate
        Me.FirmwareVersion = locations.FirmwareVersion
        Me.ProductName = locations.ProductName
        dLatitudeBoundNorth = locations.LatitudeBoundNorth
        dLatitudeBoundSouth = locations.LatitudeBoundSouth
        dLongitudeBoundEast = locations.LongitudeBoundEast
        dLongitudeBoundWest = locations.LongitudeBoundWest
    End Sub

    Public Sub New(ByVal tracks As Trackstick_IO.TrackstickTracks, ByVal Continuous As Boolean)
        MyBase.new(tracks)
        bContinuous = Continuous
        ' Metadata comes from the first track. An empty collection leaves the metadata properties
        ' unset and all four bounds at zero.
        If tracks.Count > 0 Then
            Me.DeviceName = tracks.Item(0).DeviceName
            Me.SoftwareVersion = tracks.Item(0).SoftwareVersion
            Me.SoftwareName = tracks.Item(0).SoftwareName
            Me.DownloadDate = tracks.Item(0).DownloadDate
            Me.FirmwareVersion = tracks.Item(0).FirmwareVersion
            Me.ProductName = tracks.Item(0).ProductName
            dLatitudeBoundNorth = tracks.LatitudeBoundNorth
            dLatitudeBoundSouth = tracks.LatitudeBoundSouth
            dLongitudeBoundEast = tracks.LongitudeBoundEast
            dLongitudeBoundWest = tracks.LongitudeBoundWest
        End If
    End Sub

    Public Sub New(ByVal routes As Trackstick_IO.TrackstickRoutes, ByVal Continuous As Boolean)
        MyBase.new(routes)
        bContinuous = Continuous
        ' Same rule as for tracks: the first route supplies the metadata.
        If routes.Count > 0 Then
            Me.DeviceName = routes.Item(0).DeviceName
            Me.SoftwareVersion = routes.Item(0).SoftwareVersion
            Me.SoftwareName = routes.Item(0).SoftwareName
            Me.DownloadDate = routes.Item(0).DownloadDate
            Me.FirmwareVersion = routes.Item(0).FirmwareVersion
            Me.ProductName = routes.Item(0).ProductName
            dLatitudeBoundNorth = routes.LatitudeBoundNorth
            dLatitudeBoundSouth = routes.LatitudeBoundSouth
            dLongitudeBoundEast = routes.LongitudeBoundEast
            dLongitudeBoundWest = routes.LongitudeBoundWest
        End If
    End Sub

    Public Sub New(ByVal route As Trackstick_IO.TrackstickRoute, ByVal Continuous As Boolean)
        MyBase.new(route)
        bContinuous = Continuous
        Me.DeviceName = route.DeviceName
        Me.SoftwareVersion = route.SoftwareVersion
        Me.SoftwareName = route.SoftwareName
        Me.DownloadDate = route.DownloadDate
        Me.FirmwareVersion = route.FirmwareVersion
        Me.ProductName = route.ProductName
        dLatitudeBoundNorth = route.LatitudeBoundNorth
        dLatitudeBoundSouth = route.LatitudeBoundSouth
        dLongitudeBoundEast = route.LongitudeBoundEast
        dLongitudeBoundWest = route.LongitudeBoundWest
    End Sub

    ''' <summary>
    ''' Each array element is one group of locations, and the first group supplies the metadata.
    ''' </summary>
    Public Sub New(ByVal locations() As Trackstick_IO.TrackstickLocations, ByVal Continuous As Boolean)
        MyBase.New(locations)
        bContinuous = Continuous
        If locations.Length > 0 Then
            Me.DeviceName = locations(0).DeviceName
            Me.SoftwareVersion = locations(0).SoftwareVersion
            Me.SoftwareName = locations(0).SoftwareName
            Me.DownloadDate = locations(0).DownloadDate
            Me.FirmwareVersion = locations(0).FirmwareVersion
            Me.ProductName = locations(0).ProductName
            ' No combined bounding box is worked out over the groups; every bound is set to
            ' LAT_LONG_NONE instead.
            dLatitudeBoundNorth = Trackstick_IO.TrackstickLocations.LAT_LONG_NONE
            dLatitudeBoundSouth = Trackstick_IO.TrackstickLocations.LAT_LONG_NONE
            dLongitudeBoundEast = Trackstick_IO.TrackstickLocations.LAT_LONG_NONE
            dLongitudeBoundWest = Trackstick_IO.TrackstickLocations.LAT_LONG_NONE
        End If
    End Sub
#End Region

#Region "Create Writes"
    Protected Overridable Sub WriteLocations(ByVal locations As Trackstick_IO.TrackstickLocations)

        Dim i As Integer = 0

        For i = 0 To locations.Count - 1
            WriteLocation(locations.Item(i))
        Next
    End Sub

    Protected Overridable Sub WriteTracks(ByVal tracks As Trackstick_IO.TrackstickTracks)

        Dim i As Integer = 0

        For i = 0 To tracks.Count - 1
            ' Numbering starts at 1, so the first track is written as track 1.
            WriteTrack(tracks.Item(i), i + 1)
        Next

    End Sub

    Protected Overridable Sub WriteRoutes(ByVal routes As Trackstick_IO.TrackstickRoutes)

        Dim i As Integer = 0

        For i = 0 To routes.Count - 1
            WriteRoute(routes.Item(i), i + 1)
        Next
    End Sub

    ''' <summary>
    ''' Every group must hold at least one location, because its first location supplies the date
    ''' string passed to WriteDate.
    ''' </summary>
    Protected Overridable Sub WriteDates(ByVal dates() As Trackstick_IO.TrackstickLocations)

        Dim i As Integer = 0
        Dim sTemp As String

        For i = 0 To dates.Length - 1
            sTemp = dates(i).Item(0).GetDate
            WriteDate(dates(i), sTemp)
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Subclasses get no footer unless they override this.
    ''' </summary>
    Protected Overrides Function FileFooter() As String
        Return ""
    End Function
    ''' <summary>
    ''' The single-collection types are tested before the array type. A data source of any other
    ''' type gives an empty header.
    ''' </summary>
    Protected Overrides Function FileHeader(ByVal FileName As String) As String
        If TypeOf Me.DataSource Is Trackstick_IO.TrackstickLocations Then
            Return GetLocationsHeader()
        ElseIf TypeOf Me.DataSource Is Trackstick_IO.TrackstickRoutes Then
            Return GetRoutesHeader()
        ElseIf TypeOf Me.DataSource Is Trackstick_IO.TrackstickTracks Then
            Return GetTracksHeader()
        ElseIf TypeOf Me.DataSource Is Trackstick_IO.TrackstickLocations() Then
            Return GetDatesHeader()
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Uses the same type tests, in the same order, as FileHeader, so the body matches the header's
    ''' shape. Other types write nothing.
    ''' </summary>
    Protected Overrides Sub FileWriteLocations()
        If TypeOf Me.DataSource Is Trackstick_IO.TrackstickLocations Then
            Dim locations As Trackstick_IO.TrackstickLocations
            locations = Me.DataSource
            Me.WriteLocations(locations)
        ElseIf TypeOf Me.DataSource Is Trackstick_IO.TrackstickRoutes Then
            Dim routes As Trackstick_IO.TrackstickRoutes
            routes = Me.DataSource
            Me.WriteRoutes(routes)
        ElseIf TypeOf Me.DataSource Is Trackstick_IO.TrackstickTracks Then
            Dim tracks As Trackstick_IO.TrackstickTracks
            tracks = Me.DataSource
            Me.WriteTracks(tracks)
        ElseIf TypeOf Me.DataSource Is Trackstick_IO.TrackstickLocations() Then
            Dim dates() As Trackstick_IO.TrackstickLocations = Me.DataSource
            Me.WriteDates(dates)
        End If
    End Sub

#Region "TimeStamps"
    ''' <summary>
    ''' Builds yyyy-MM-ddTHH:mm:ss plus a zone suffix from the location's own UTC offset, using
    ''' either its recorded time or its estimated time.
    ''' </summary>
    Protected Function GetMarkupTimeStamp(ByVal location As Trackstick_IO.TrackstickLocation, _
            Optional ByVal UseDateTimeEstimate As Boolean = False) As String
        Dim sTimeStamp As String
        Dim dTimeStamp As Date
        Dim sUTCOffset As String
        If location.UTCOffset = TimeSpan.Zero Then
            sUTCOffset = "Z"
        Else
            ' The sign comes from the tick count, and the hours and minutes from their absolute
            ' values, formatted through a placeholder date: an offset of -5:30 gives -05:30, and
            ' +10:00 gives +10:00.
            sUTCOffset = IIf(location.UTCOffset.Ticks > 0, "+", "-") & _
                Format(DateSerial(1900, 1, 1).AddHours(Math.Abs(location.UTCOffset.Hours)).AddMinutes( _
                Math.Abs(location.UTCOffset.Minutes)), "HH:mm")
        End If

        If UseDateTimeEstimate Then
            dTimeStamp = location.DateTimeEstimate
        Else
            dTimeStamp = location.DateTime
        End If
        ' The time is formatted as stored, not shifted by the offset, so the offset only labels
        ' it; for example, 14:05:09 with +10:00 ends in T14:05:09+10:00.
        sTimeStamp = Format(dTimeStamp, "yyyy-MM-dd") & "T" & _
                Format(dTimeStamp, "HH:mm:ss") & sUTCOffset

        Return sTimeStamp
    End Function
    ''' <summary>
    ''' Same output format as the location overload, for a bare date and offset supplied by the
    ''' caller.
    ''' </summary>
    Protected Function GetMarkupTimeStamp(ByVal dtDate As Date, ByVal UTCOffset As TimeSpan) As String
        Dim sTimeStamp As String
        Dim sUTCOffset As String

        ' Suffix rule as above: a zero offset gives Z, otherwise a signed HH:mm.
        If UTCOffset = TimeSpan.Zero Then
            sUTCOffset = "Z"
        Else
            sUTCOffset = IIf(UTCOffset.Ticks > 0, "+", "-") & _
                Format(DateSerial(1900, 1, 1).AddHours(Math.Abs(UTCOffset.Hours)).AddMinutes( _
                Math.Abs(UTCOffset.Minutes)), "HH:mm")
        End If

        sTimeStamp = Format(dtDate, "yyyy-MM-dd") & "T" & _
                Format(dtDate, "HH:mm:ss") & sUTCOffset

        Return sTimeStamp
    End Function
#End Region


End Class
