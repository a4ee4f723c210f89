Imports Trackstick_IO
Imports Trackstick_IO.UnitsOfMeasurement
Imports Xunit

Public Class ModelTests

    Private Shared ReadOnly T0 As New Date(2008, 6, 28, 14, 5, 0)

    <Fact>
    Public Sub RawMemoryDecodesDatesPositionsSpeedAltitudeAndTemperature()
        Dim locations As New TrackstickLocations
        Dim erased() As Byte = {&HFF, &HFF, &HFF, &HFF}
        ' Record 7 carries speed, course, altitude, a duration and raw temperature 512, followed
        ' by an erased tail. Add accepts it, and the tail adds no location.
        Assert.True(locations.Add(Join(Record(7, T0, 45.123456, -75.654321, 13.3, 180.8, 123.4, 5, 512), erased), False))
        Assert.Equal(1, locations.Count)
        Dim l As TrackstickLocation = locations(0)
        Assert.Equal(7, l.RecordNumber)
        Assert.Equal(T0, l.DateTime)
        Assert.Equal(45.123456, l.Latitude, 5)
        Assert.Equal(-75.654321, l.Longitude, 5)
        Assert.Equal(13.3, l.Speed, 5)
        Assert.Equal(180.8, l.Course, 5)
        Assert.Equal(123.4, l.Altitude, 5)
        Assert.Equal(5, l.Duration)
        ' A raw temperature of 512 reads as 25.0 °C.
        Assert.Equal(25.0, l.Temperature, 1)
        Assert.True(l.GPSFix)
        Assert.True(l.InMotion)
        Assert.Equal(5, l.Signal)
        Assert.Equal(TrackstickLocation.PowerState.None, l.PowerChange)
    End Sub

    <Fact>
    Public Sub BadChecksumDropsTheRecordAndZeroPositionIsPowerOn()
        Dim bad() As Byte = Record(2, T0.AddMinutes(1), 45, -75)
        ' Adding one to byte 32 makes the record fail its checksum. And &HFF keeps 255 + 1 at 0,
        ' so CByte doesn't overflow.
        bad(32) = CByte((bad(32) + 1) And &HFF)
        Dim locations As New TrackstickLocations
        locations.Add(Join(Record(1, T0, 0, 0), bad, Record(3, T0.AddMinutes(2), 45, -75)), False)
        ' The bad record is dropped and the others keep their own record numbers, 1 and then 3.
        Assert.Equal(2, locations.Count)
        Assert.Equal(TrackstickLocation.PowerState.On, locations(0).PowerChange)
        Assert.Equal(3, locations(1).RecordNumber)
    End Sub

    <Fact>
    Public Sub TracksSplitAtPowerOnAndGapsAndRoutesAtStops()
        Dim locations As New TrackstickLocations
        ' Records 1 to 8 run without a long gap. Record 9 comes 133 minutes after record 8 and
        ' starts a second track.
        locations.Add(Join(Record(1, T0, 0, 0),
                           Record(2, T0.AddMinutes(1), 45.0, -75.0, durationMinutes:=10),
                           Record(3, T0.AddMinutes(12), 45.01, -75.0, 40),
                           Record(4, T0.AddMinutes(13), 45.02, -75.0, 40),
                           Record(5, T0.AddMinutes(14), 45.03, -75.0, durationMinutes:=30),
                           Record(6, T0.AddMinutes(45), 45.03, -75.0, durationMinutes:=20),
                           Record(7, T0.AddMinutes(66), 45.04, -75.0, 40),
                           Record(8, T0.AddMinutes(67), 45.05, -75.0, 40),
                           Record(9, T0.AddMinutes(200), 46.0, -75.0, 40)), False)
        Dim tracks As TrackstickTracks = locations.GetTracks
        Assert.Equal(2, tracks.Count)
        Assert.Equal(8, tracks(0).Count)
        Assert.Equal(1, tracks(0).PowerOn.RecordNumber)
        Assert.Equal(9, tracks.Last.RecordNumber)
        ' The first track runs from 14:05 at record 1 to 67 minutes later at record 8.
        Assert.Equal(67, tracks(0).Duration)

        Dim routes As TrackstickRoutes = locations.GetRoutes(5)
        Assert.Equal(3, routes.Count)
        ' Record 5, the 30-minute stop, ends the first route and begins the second, so both routes
        ' hold it.
        Assert.Equal(New Integer() {1, 2, 3, 4, 5}, RecordNumbers(routes(0)))
        Assert.Equal(New Integer() {5, 6, 7, 8}, RecordNumbers(routes(1)))
        ' Record 6 is a stop at the same place as record 5. Travel resumes at record 7, and
        ' getting from 7 to 8 takes 1 minute.
        Assert.Equal(7, routes(1).TravelBegin.RecordNumber)
        Assert.Equal(1, routes(1).TravelDuration)
    End Sub

    Private Shared Function RecordNumbers(ByVal locations As TrackstickLocations) As Integer()
        Dim numbers As New List(Of Integer)
        For i As Integer = 0 To locations.Count - 1
            numbers.Add(locations(i).RecordNumber)
        Next
        Return numbers.ToArray
    End Function

    <Fact>
    Public Sub UnitsConvertSpeedAltitudeTemperatureDurationAndDistance()
        Dim locations As New TrackstickLocations
        locations.SpeedUnit = SpeedUnit.MilesPerHour
        locations.AltitudeUnit = AltitudeUnit.Feet
        locations.TemperatureUnit = TemperatureUnit.Fahrenheit
        locations.DurationUnit = DurationUnit.HoursMinutes
        ' Record 1 has 13.3 km/h, 100 m and a 135-minute stop; record 2 lies one degree of
        ' latitude north of it.
        locations.Add(Join(Record(1, T0, 45.0, -75.0, 13.3, altitudeMeters:=100, durationMinutes:=135), Record(2, T0.AddMinutes(136), 46.0, -75.0)), False)
        ' 13.3 km/h is 8.26 mph, shown as 8; below, 100 m is 328.08 ft, shown as 328.1.
        Assert.Equal("8 mph", locations(0).GetSpeed)
        Assert.Equal("328.1 ft", locations(0).GetAltitude)
        ' With no raw temperature given, the reading is 25 °C, which is 77.0 °F.
        Assert.Equal("77.0" & Chr(176) & "F", locations(0).GetTemperature)
        ' 135 minutes is 2 h 15 min.
        Assert.Equal("2 hr 15 min", locations(0).GetDuration)
        ' One degree of latitude is about 111.3 km, or 69.2 mi; the distance follows the
        ' collection's speed unit.
        Assert.Equal("69.2 mi", locations.GetDistance)
        locations.SpeedUnit = SpeedUnit.KilometersPerHour
        Assert.Equal("111.3 km", locations.GetDistance)
        ' A location's own unit overrides the collection's: 13.3 km/h is 7.18 knots, shown as 7.
        locations(0).SpeedUnit = SpeedUnit.Knots
        Assert.Equal("7 kts", locations(0).GetSpeed)
        locations(0).CourseUnit = CourseUnit.CompassDirection
        Assert.Equal("N", locations(0).GetCourse)
    End Sub

End Class
