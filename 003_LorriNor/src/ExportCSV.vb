' Writes Trackstick data as comma-separated lines through the inherited ExportMarkupLanguage,
' choosing the columns at construction. Each constructor passes False to the base and records
' whether temperatures exist, plus units. The Get…Header overrides return one header line for
' locations, tracks, routes or dates; the matching Write… overrides append one row each to
' FileStreamWriter. Header and row builders must list fields in the same order, including the
' optional Temp, Time and DeviceName columns.
Imports Trackstick_IO
Imports Trackstick_IO.UnitsOfMeasurement

Public Class ExportCSV : Inherits ExportMarkupLanguage

    ''' <summary>
    ''' Decides whether the Temp column appears, both in the locations header and in each location
    ''' row.
    ''' </summary>
    Private bIncludeTemps As Boolean
    ''' <summary>
    ''' Set only by the single-collection locations constructor; every other constructor leaves it
    ''' False, which gives a single Date column.
    ''' </summary>
    Private bSplitDateTime As Boolean

    Private eSpeedUnit As Trackstick_IO.UnitsOfMeasurement.SpeedUnit
    Private eAltitudeUnit As Trackstick_IO.UnitsOfMeasurement.AltitudeUnit
    Private eTempUnit As Trackstick_IO.UnitsOfMeasurement.TemperatureUnit

    Public Sub New(ByVal locations As TrackstickLocations, ByVal SplitDateTime As Boolean)
        MyBase.New(locations, False)
        bIncludeTemps = locations.HasTemperature
        bSplitDateTime = SplitDateTime
        eSpeedUnit = locations.SpeedUnit
        eAltitudeUnit = locations.AltitudeUnit
        eTempUnit = locations.TemperatureUnit
    End Sub

    Public Sub New(ByVal tracks As TrackstickTracks)
        MyBase.New(tracks, False)
        ' Temperature presence is read from the first track only, so the collection must not be
        ' empty.
        bIncludeTemps = tracks(0).HasTemperature
        eSpeedUnit = tracks.SpeedUnit
        eAltitudeUnit = tracks.AltitudeUnit
        eTempUnit = tracks.TemperatureUnit
    End Sub

    Public Sub New(ByVal routes As TrackstickRoutes)
        MyBase.New(routes, False)
        bIncludeTemps = routes(0).HasTemperature
        eSpeedUnit = routes.SpeedUnit
        eAltitudeUnit = routes.AltitudeUnit
        eTempUnit = routes.TemperatureUnit
    End Sub

    Public Sub New(ByVal route As TrackstickRoute)
        MyBase.New(route, False)
        bIncludeTemps = route.HasTemperature
        eSpeedUnit = route.SpeedUnit
        eAltitudeUnit = route.AltitudeUnit
        eTempUnit = route.TemperatureUnit
    End Sub

    ''' <summary>
    ''' Units and temperature presence are taken from the first collection in the array.
    ''' </summary>
    Public Sub New(ByVal locations() As TrackstickLocations)
        MyBase.New(locations, False)
        bIncludeTemps = locations(0).HasTemperature
        eSpeedUnit = locations(0).SpeedUnit
        eAltitudeUnit = locations(0).AltitudeUnit
        eTempUnit = locations(0).TemperatureUnit
    End Sub

    ''' <summary>
    ''' With no split date and no temperatures, this gives twelve columns, from Record through Name;
    ''' split date, temperatures and a device name each add one.
    ''' </summary>
    Protected Overrides Function GetLocationsHeader() As String
        Dim csv As String = ""
        csv &= "Record,"
        If bSplitDateTime Then
            csv &= "Date,Time,"
        Else
            csv &= "Date,"
        End If
        csv &= "Latitude,"
        csv &= "Longitude,"
        csv &= "Altitude,"
        If bIncludeTemps Then
            csv &= "Temp,"
        End If
        csv &= "Status,"
        csv &= "Course,"
        csv &= "GPS Fix,"
        csv &= "Signal,"
        csv &= "MapLink,"
        csv &= "Name"

		' DeviceName comes from the base class. When it is empty, the column is omitted here and
		' in every row writer.
		If DeviceName <> "" Then
            csv &= ",DeviceName"
        End If

        Return csv
    End Function

    Protected Overrides Function GetTracksHeader() As String
        Dim csv As String = ""
        csv &= "Track,"
        csv &= "FirstRecord,"
        csv &= "LastRecord,"
        csv &= "DateBegin,"
        csv &= "DateEnd,"
        csv &= "TotalDuration,"
        csv &= "Distance"

		If DeviceName <> "" Then
            csv &= ",DeviceName"
        End If

        Return csv
    End Function

    Protected Overrides Function GetRoutesHeader() As String
        Dim csv As String = ""
        csv &= "Route,"
        csv &= "FirstRecord,"
        csv &= "LastRecord,"
        csv &= "DateBegin,"
        csv &= "DateEnd,"
        csv &= "TotalDuration,"
        csv &= "TravelBegin,"
        csv &= "TravelEnd,"
        csv &= "TravelDuration,"
        csv &= "Distance"

		If DeviceName <> "" Then
            csv &= ",DeviceName"
        End If

        Return csv
    End Function

    Protected Overrides Function GetDatesHeader() As String
        Dim csv As String = ""
        csv &= "Date,"
        csv &= "DateBegin,"
        csv &= "DateEnd,"
        csv &= "FirstRecord,"
        csv &= "LastRecord,"
        csv &= "TotalDuration,"
        csv &= "Distance"

		If DeviceName <> "" Then
            csv &= ",DeviceName"
        End If

        Return csv
    End Function

    ''' <summary>
    ''' One row per day. Duration and distance come from the tracks that GetTracks(False) builds
    ''' over that day's locations.
    ''' </summary>
    Protected Overrides Sub WriteDate(ByVal locations As TrackstickLocations, ByVal DateString As String)
        Dim tracks As TrackstickTracks = locations.GetTracks(False)
        Dim csv As String
        csv = ""
        csv &= DateString & ","
        csv &= locations(0).GetDateTime & ","
        ' End time is the last record's time plus its Duration in minutes, formatted with the
        ' preference patterns. Example: a last record at 14:00 with Duration 30 gives 14:30.
        csv &= Format(locations.Last.DateTime.AddMinutes(locations.Last.Duration), FormPreferences.GetDateFormat() & " " & FormPreferences.GetTimeFormat()) & ","
        csv &= locations(0).RecordNumber & ","
        csv &= locations.Last.RecordNumber & ","
        csv &= tracks.Duration & ","
        csv &= tracks.GetDistance(False)

		If DeviceName <> "" Then
            csv &= "," & DeviceName
        End If

        FileStreamWriter.WriteLine(csv)
    End Sub

    Protected Overrides Sub WriteLocation(ByVal location As TrackstickLocation)
        Dim csv As String
        csv = ""

        csv &= CStr(location.RecordNumber) & ","

        If bSplitDateTime Then
            csv &= location.GetDate & "," & location.GetTime & ","
        Else
            csv &= location.GetDateTime & ","
        End If

        ' Power-change rows keep the column count but leave the position fields empty: three
        ' commas for latitude, longitude and altitude, one more for Temp if present, the status,
        ' then four empty fields for Course, GPS Fix, Signal and MapLink before the Name.
        If location.PowerChange <> TrackstickLocation.PowerState.NONE Then
            csv &= ","
            csv &= ","
            csv &= ","
            If bIncludeTemps Then
                csv &= ","
            End If
            csv &= location.GetStatus & ","
            csv &= ","
            csv &= ","
            csv &= ","
            csv &= ","
            csv &= location.GetDateTime & " " & location.GetStatus
        Else
            ' Fixed six decimals, for example 45.5 is written as "45.500000".
            csv &= Format(location.Latitude, "0.000000") & ","
            csv &= Format(location.Longitude, "0.000000") & ","
            csv &= location.GetAltitude(False) & ","

            If bIncludeTemps Then
                ' Readings outside MIN_TEMP..MAX_TEMP are written as an empty field, so the column
                ' still lines up.
                If location.Temperature >= TrackstickLocation.MIN_TEMP And location.Temperature <= TrackstickLocation.MAX_TEMP Then
                    csv &= location.GetTemperature(False) & ","
                Else
                    csv &= ","
                End If
            End If

            csv &= location.GetStatus & ","
            csv &= location.GetCourse & ","
            csv &= IIf(location.GPSFix, "Y", "N") & ","
            csv &= location.Signal & ","
            csv &= location.GetMapLinkURL & ","
            ' The Name column adds the course direction only when the record's Duration is under
            ' one minute.
            csv &= location.GetDateTime & " " & location.GetStatus & IIf(location.Duration < 1, " " & location.GetCourseDirection, "")
		End If

			' Added for power-change and position rows alike.
			If DeviceName <> "" Then
				csv &= "," & DeviceName
			End If

        FileStreamWriter.WriteLine(csv)
    End Sub

    ''' <summary>
    ''' DateBegin and DateEnd span the whole route, the end including the last record's Duration.
    ''' TravelBegin and TravelEnd come from TravelBegin and the last record's own time, without that
    ''' Duration.
    ''' </summary>
    Protected Overrides Sub WriteRoute(ByVal route As TrackstickRoute, ByVal RouteNumber As Integer)
        Dim csv As String
        csv = ""
        csv &= CStr(RouteNumber) & ","
        csv &= route(0).RecordNumber & ","
        csv &= route.Last.RecordNumber & ","
        csv &= route(0).GetDateTime & ","
        csv &= Format(route.Last.DateTime.AddMinutes(route.Last.Duration), FormPreferences.GetDateFormat() & " " & FormPreferences.GetTimeFormat()) & ","
        csv &= route.Duration & ","
        csv &= route.TravelBegin.GetDateTime & ","
        csv &= route.Last.GetDateTime & ","
        csv &= route.TravelDuration & ","
        csv &= route.GetDistance(False)

		If DeviceName <> "" Then
            csv &= "," & DeviceName
        End If

        FileStreamWriter.WriteLine(csv)
    End Sub

    ''' <summary>
    ''' Same layout as a route row, without the three travel columns.
    ''' </summary>
    Protected Overrides Sub WriteTrack(ByVal track As TrackstickTrack, ByVal TrackNumber As Integer)
        Dim csv As String
        csv = ""
        csv &= CStr(TrackNumber) & ","
        csv &= track(0).RecordNumber & ","
        csv &= track.Last.RecordNumber & ","
        csv &= track(0).GetDateTime & ","
        csv &= Format(track.Last.DateTime.AddMinutes(track.Last.Duration), FormPreferences.GetDateFormat() & " " & FormPreferences.GetTimeFormat()) & ","
        csv &= track.Duration & ","
        csv &= track.GetDistance(False)

		If DeviceName <> "" Then
            csv &= "," & DeviceName
        End If

        FileStreamWriter.WriteLine(csv)
    End Sub

End Class
