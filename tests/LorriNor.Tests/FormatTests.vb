Imports ElbeVex
Imports Trackstick_IO
Imports Xunit

Public Class FormatTests

    Private Shared ReadOnly T0 As New Date(2008, 6, 28, 14, 5, 0)

    ''' <summary>
    ''' Only builds a unique path; no file is created.
    ''' </summary>
    Private Shared Function TempFile(ByVal extension As String) As String
        Return IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & extension)
    End Function

    ''' <summary>
    ''' Record number, time, position, speed and altitude of each location.
    ''' </summary>
    Private Shared Function Points(ByVal locations As TrackstickLocations) As String()
        Dim list As New List(Of String)
        For i As Integer = 0 To locations.Count - 1
            Dim l As TrackstickLocation = locations(i)
            ' Invariant culture and the "s" format keep the text the same on every machine.
            ' Comparing string arrays shows the whole differing row when a check fails.
            list.Add(String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1:s} {2:0.00000} {3:0.00000} {4} {5}", l.RecordNumber, l.DateTime, l.Latitude, l.Longitude, l.Speed, l.Altitude))
        Next
        Return list.ToArray
    End Function

    <Fact>
    Public Sub DownloadSavedAsTsfOpensToTheSameLocationsAndProperties()
        ' A power-on, two fixes and an erased tail; only record 2 carries a speed and an altitude.
        Dim raw() As Byte = Join(Record(1, T0, 0, 0), Record(2, T0.AddMinutes(1), 45.5, -75.25, 13.3, altitudeMeters:=80),
                                 Record(3, T0.AddMinutes(2), 45.6, -75.3), New Byte() {&HFF, &HFF, &HFF, &HFF})
        Dim locations As New TrackstickLocations
        locations.DeviceName = "Ann's logger"
        locations.ProductName = "GPS Logger"
        locations.FirmwareVersion = 3.07
        locations.SoftwareName = "LorriNor"
        ' Given as UTC, so its Kind can be checked after reopening.
        locations.DownloadDate = New Date(2008, 6, 29, 10, 0, 0, DateTimeKind.Utc)
        locations.Add(raw, False)
        locations.SoftwareVersion = New Version(2, 1, 0, 5)
        ' Built from the raw bytes as well as the decoded locations. Save writes them out and sets
        ' FileName to the path.
        Dim tsf As New FileFormatTSF(raw, locations)
        tsf.TimeZone = "(GMT-04:30) Caracas"
        tsf.AutoAdjustForDaylightSavings = True
        ' This path, spaces included, must come back unchanged after reopening.
        tsf.PhotoDirectory = "C:\Users\ann\Pictures\Summer holiday 2008\Day one"
        Dim path As String = TempFile(".tsf")
        Assert.True(tsf.Save(path))
        Assert.Equal(path, tsf.FileName)

        ' Opening reads the header, the settings and the records back from the file alone.
        Dim opened As New FileFormatTSF(path)
        Assert.Equal(Points(locations), Points(CType(opened.DataSource, TrackstickLocations)))
        Assert.Equal("Ann's logger", opened.DeviceName)
        Assert.Equal("GPS Logger", opened.ProductName)
        Assert.Equal(3.07, opened.FirmwareVersion)
        Assert.Equal("LorriNor", opened.SoftwareName)
        Assert.Equal(New Version(2, 1, 0, 5), opened.SoftwareVersion)
        ' The version reaches both the file object and the locations it decodes.
        Assert.Equal(New Version(2, 1, 0, 5), CType(opened.DataSource, TrackstickLocations).SoftwareVersion)
        Assert.Equal(locations.DownloadDate, opened.DownloadDate)
        Assert.Equal(DateTimeKind.Utc, opened.DownloadDate.Kind)
        Assert.Equal("(GMT-04:30) Caracas", opened.TimeZone)
        Assert.True(opened.AutoAdjustForDaylightSavings)
        Assert.Equal(tsf.PhotoDirectory, opened.PhotoDirectory)

        ' Saved again, the file holds the same bytes: the records are written as read.
        Dim path2 As String = TempFile(".tsf")
        Assert.True(opened.Save(path2))
        Assert.Equal(IO.File.ReadAllBytes(path), IO.File.ReadAllBytes(path2))
    End Sub

    <Fact>
    Public Sub HandWrittenTsfOpensToItsPointsAndAFileWithoutTheHeaderIsRefused()
        ' Two 34-byte blocks, bytes 0 to 33, each closed by Trackstick.CheckSum over its own
        ' bytes. The second block carries the device name from byte 4.
        Dim header(33) As Byte, block(33) As Byte
        header(0) = &HFF : header(1) = 32 : header(6) = 1
        header(33) = Trackstick.CheckSum(header)
        block(0) = &HFF : block(1) = 32 : block(2) = 1 : block(3) = 3
        Text.Encoding.ASCII.GetBytes("Bob").CopyTo(block, 4)
        block(33) = Trackstick.CheckSum(block)
        Dim path As String = TempFile(".tsf")
        ' In this hand-written file, each record is followed by a single zero byte.
        IO.File.WriteAllBytes(path, Join(header, block, Record(1, T0, 45, -75), {0}, Record(2, T0.AddMinutes(1), 45.01, -75.02, 20), {0}))

        Dim tsf As New FileFormatTSF(path)
        Assert.Equal("Bob", tsf.DeviceName)
        ' With no settings in the file, TimeZone reads as Nothing while PhotoDirectory reads as an
        ' empty string.
        Assert.Null(tsf.TimeZone)
        Assert.Equal("", tsf.PhotoDirectory)
        ' Values left out of the records read as zero: speed 0 for record 1, and altitude 0 for
        ' both records.
        Assert.Equal({"1 2008-06-28T14:05:00 45.00000 -75.00000 0 0", "2 2008-06-28T14:06:00 45.01000 -75.02000 20 0"},
                     Points(CType(tsf.DataSource, TrackstickLocations)))

        ' A file without the header is refused, naming the file.
        IO.File.WriteAllText(path, "Not a track file, though named .tsf")
        ' The exception message must contain the path.
        Assert.Contains(path, Assert.Throws(Of IO.InvalidDataException)(Function() New FileFormatTSF(path)).Message)
    End Sub

    <Fact>
    Public Sub GpxTrackPointsAndWaypointsReadInTimeOrderWithTheOffset()
        Dim path As String = TempFile(".gpx")
        ' Two track points, a waypoint with a time and one without. The first track point carries
        ' speed and course in an extension namespace.
        IO.File.WriteAllText(path,
            "<?xml version=""1.0""?><gpx version=""1.1"" creator=""Some Logger"" xmlns=""http://www.topografix.com/GPX/1/1"" xmlns:x=""urn:x"">" &
            "<metadata><name>Ride &amp; walk</name><author><name>Ann</name></author></metadata>" &
            "<wpt lat=""45.2"" lon=""-75.7""><ele>70</ele><time>2008-06-28T14:20:30Z</time></wpt>" &
            "<wpt lat=""45.3"" lon=""-75.8""><name>no time</name></wpt>" &
            "<trk><trkseg><trkpt lat=""45.1"" lon=""-75.6""><ele>60.5</ele><time>2008-06-28T14:05:10Z</time>" &
            "<extensions><x:speed>5</x:speed><x:course>90</x:course></extensions></trkpt>" &
            "<trkpt lat=""45.15"" lon=""-75.65""><time>2008-06-28T14:10:00Z</time></trkpt></trkseg></trk></gpx>")

        ' All times are shifted by −4 hours.
        Dim gpx As New FileFormatGPX(path, TimeSpan.FromHours(-4), False)
        Dim locations As TrackstickLocations = CType(gpx.DataSource, TrackstickLocations)
        ' Points come in time order and are numbered 1 to 3, with seconds dropped (14:05:10Z
        ' becomes 10:05:00). The extension speed 5 reads as 18 (5 × 3.6), a missing speed as −1
        ' and a missing elevation as −1000. The waypoint without a time is left out.
        Assert.Equal({"1 2008-06-28T10:05:00 45.10000 -75.60000 18 60.5",
                      "2 2008-06-28T10:10:00 45.15000 -75.65000 -1 -1000",
                      "3 2008-06-28T10:20:00 45.20000 -75.70000 -1 70"}, Points(locations))
        Assert.Equal(90, locations(0).Course)
        Assert.Equal(TimeSpan.FromHours(-4), locations.UTCOffset)
        Dim sTable As String = gpx.GetSourceFileMetaDataTable
        ' The name's ampersand stays escaped in the table.
        Assert.Contains("Ride &amp; walk", sTable)
        Assert.Contains("Ann", sTable)
        Assert.Contains("Some Logger", sTable)
    End Sub

    <Fact>
    Public Sub NmeaSentencesOfOneTimeMakeOnePoint()
        Dim path As String = TempFile(".nmea")
        ' Degrees and minutes convert as 45 + 6/60 = 45.1 and −(75 + 36/60) = −75.6, and 4506.600
        ' gives 45.11.
        IO.File.WriteAllLines(path, {
            "$GPRMC,140510,A,4506.000,N,07536.000,W,10.0,45.0,280608,,*0A",
            "$GPGGA,140510,4506.000,N,07536.000,W,1,08,0.9,60.5,M,0.0,M,,*53",
            "$GPGGA,140610,4506.600,N,07536.600,W,1,08,0.9,62.0,M,0.0,M,,*57",
            "$GPRMC,140710,A,4507.000,N,07537.000,W,10.0,45.0,280608,,*09"})

        Dim locations As TrackstickLocations = CType(New FileFormatNMEA(path, TimeSpan.Zero, False).DataSource, TrackstickLocations)
        ' The RMC and GGA at 14:05:10 merge into one point: 10.0 knots reads as 18.5 (10 × 1.852 =
        ' 18.52), and the altitude 60.5 comes from the GGA. The GGA alone at 14:06:10 has no
        ' speed, so it reads −1.
        Assert.Equal({"1 2008-06-28T14:05:00 45.10000 -75.60000 18.5 60.5",
                      "2 2008-06-28T14:06:00 45.11000 -75.61000 -1 62"}, Points(locations))
        Assert.Equal(45, locations(0).Course)
        Assert.Equal(4, locations(0).Signal)
        Assert.True(locations(1).GPSFix)
    End Sub

End Class
