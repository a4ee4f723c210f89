Imports Trackstick_IO.UnitsOfMeasurement

''' <summary>
''' The default units of a new collection, and the time and distance that a track or route covers.
''' </summary>
Partial Public Class TrackstickLocations

    ''' <summary>
    ''' The units and formats a new collection hands to its locations until a caller sets its own;
    ''' they are the program's default preferences, the same as a new TrackstickLocation's.
    ''' </summary>
    Protected Sub DefaultUnits()
        sDateFormat = "MM/dd/yyyy"
        sTimeFormat = "hh:mm tt"
        eLatLongUnit = LatLongUnit.DecimalDegrees
        eSpeedUnit = SpeedUnit.MilesPerHour
        eCourseUnit = CourseUnit.CompassDirection
        eAltitudeUnit = AltitudeUnit.Feet
        eDurationUnit = DurationUnit.HoursMinutes
        eTempUnit = TemperatureUnit.Fahrenheit
        mlMapLink = TrackstickLocation.InternetMapLink.GoogleMaps
    End Sub

    ''' <summary>
    ''' The first location, the power-on record where the device logged one; Nothing when empty.
    ''' </summary>
    Public ReadOnly Property PowerOn() As TrackstickLocation
        Get
            If Me.Count = 0 Then Return Nothing
            Return Me.Item(0)
        End Get
    End Property

    ''' <summary>
    ''' Minutes from the first location to the end of the last one's stay.
    ''' </summary>
    Public ReadOnly Property Duration() As Integer
        Get
            If Me.Count = 0 Then Return 0
            Return CInt(DateDiff(DateInterval.Minute, Me.PowerOn.DateTime, Me.Last.DateTime.AddMinutes(Me.Last.Duration)))
        End Get
    End Property

    ''' <summary>
    ''' <see cref="Duration">Duration</see> in the collection's <see cref="DurationUnit">DurationUnit</see>.
    ''' </summary>
    Public ReadOnly Property GetDuration() As String
        Get
            Return FormatDuration(Me.Duration, Me.DurationUnit)
        End Get
    End Property

    ''' <summary>
    ''' The distance along the locations in the order they were recorded, in the length unit of the
    ''' collection's <see cref="SpeedUnit">SpeedUnit</see> (km, mi or nautical miles).
    ''' </summary>
    Public Function GetDistance(Optional ByVal IncludeUnitLabel As Boolean = True) As String
        Return FormatDistance(Me.DistanceMiles, Me.SpeedUnit, IncludeUnitLabel)
    End Function

    ''' <summary>
    ''' The sum of the distances between consecutive locations, in miles.
    ''' </summary>
    Friend Function DistanceMiles() As Double
        Dim dMiles As Double = 0
        For i As Integer = 1 To Me.Count - 1
            dMiles += TrackstickLocation.GetDistance(Me.Item(i - 1), Me.Item(i))
        Next
        Return dMiles
    End Function

    ''' <summary>
    ''' Prints minutes in a duration unit, for a location, a track or a route: 135 minutes gives
    ''' "135 min" or "2 hr 15 min", and 45 minutes "45 min" (the hours are left out when zero).
    ''' </summary>
    Friend Shared Function FormatDuration(ByVal minutes As Integer, ByVal unit As DurationUnit) As String
        If unit = DurationUnit.HoursMinutes Then Return IIf(minutes \ 60 > 0, (minutes \ 60) & " hr ", "") & (minutes Mod 60) & " min"
        Return minutes & " min"
    End Function

    ''' <summary>
    ''' Prints miles in the length unit that goes with a speed unit, to one decimal.
    ''' </summary>
    Friend Shared Function FormatDistance(ByVal miles As Double, ByVal unit As SpeedUnit, ByVal IncludeUnitLabel As Boolean) As String
        Select Case unit
            Case SpeedUnit.KilometersPerHour
                Return Format(miles * 1.609344, "0.0") & IIf(IncludeUnitLabel, " km", "")
            Case SpeedUnit.Knots
                Return Format(miles * 0.868976242, "0.0") & IIf(IncludeUnitLabel, " nm", "")
            Case Else
                Return Format(miles, "0.0") & IIf(IncludeUnitLabel, " mi", "")
        End Select
    End Function

End Class
