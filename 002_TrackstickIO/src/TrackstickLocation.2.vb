Imports System.Drawing

''' <summary>
''' Decoding of a location record, the default units, cloning, and a point built from a photo.
''' </summary>
Partial Public Class TrackstickLocation

    ''' <summary>
    ''' Reads one location record, 33 bytes as the device writes it:
    ''' [0] marker &amp;HFF, [1] length (31), [2] record type, [3-4] record number, [5-9] YY MM DD hh mm,
    ''' [10-13] latitude, [14-17] longitude, [18-20] speed, [21-22] course, [23-26] altitude,
    ''' [27] bits 0-2 signal and bit 3 set when the GPS fix flag is given,
    ''' [28] bit 0 GPS fix, bit 1 in motion, bit 2 fast track, bit 3 low power, bits 4-6 the high bits of the temperature,
    ''' [29-30] duration in minutes, [31] the low seven bits of the temperature, [32] the checksum of bytes 0 to 31.
    ''' Multi-byte numbers hold seven bits in each byte, most significant first.
    ''' </summary>
    Protected Sub SetProperties(ByVal record() As Byte)
        iRawBytesCount = record.Length
        bIsValidCheckSum = (record(record(1) + 1) = Trackstick.CheckSum(record))
        iRecordNumber = convertToInt(New Byte() {record(3), record(4)})
        Try
            dtDate = New Date(2000 + record(5), record(6), record(7), record(8), record(9), 0)
        Catch ex As ArgumentOutOfRangeException
            dtDate = New Date(1900, 1, 1)
        End Try
        gLatitude = getDeodetic(record(10), record(11), record(12), record(13))
        gLongitude = getDeodetic(record(14), record(15), record(16), record(17))
        dSpeedKPH = getSpeedKPH(record(18), record(19), record(20))
        dCourse = getCourseDegrees(record(21), record(22))
        dAltitudeMeters = getAltitudeInMeters(record(23), record(24), record(25), record(26))
        iSignal = record(27) And &H7
        bGPSFixSpecified = (record(27) And &H8) <> 0
        bGPSFix = (record(28) And &H1) <> 0
        bInMotion = (record(28) And &H2) <> 0
        bFastTrack = (record(28) And &H4) <> 0
        bLowPowerMode = (record(28) And &H8) <> 0
        setDuration(getDurationMinutes(record(29), record(30)))
        dTempCelsius = getTemperatureCelsius(record(28), record(31))
        dDPDistance = 0
    End Sub

    ''' <summary>
    ''' The units and formats a new point prints with until its collection sets its own; they are
    ''' the program's default preferences.
    ''' </summary>
    Protected Sub DefaultUnits()
        sDateFormat = "MM/dd/yyyy"
        sTimeFormat = "hh:mm tt"
        eLatLongUnit = UnitsOfMeasurement.LatLongUnit.DecimalDegrees
        eSpeedUnit = UnitsOfMeasurement.SpeedUnit.MilesPerHour
        eCourseUnit = UnitsOfMeasurement.CourseUnit.CompassDirection
        eAltitudeUnit = UnitsOfMeasurement.AltitudeUnit.Feet
        eDurationUnit = UnitsOfMeasurement.DurationUnit.HoursMinutes
        eTempUnit = UnitsOfMeasurement.TemperatureUnit.Fahrenheit
        mlMapLink = InternetMapLink.GoogleMaps
    End Sub

    ''' <summary>
    ''' A copy of this point with a list of photo paths of its own.
    ''' </summary>
    Public Overloads Function Clone() As Object Implements System.ICloneable.Clone
        Dim tl As TrackstickLocation = CType(Me.MemberwiseClone(), TrackstickLocation)
        tl.listPhotoPaths = New List(Of String)(Me.listPhotoPaths)
        Return tl
    End Function

    ''' <summary>
    ''' A point at the position, altitude, direction and date that a photo's EXIF data hold. Missing
    ''' tags leave a point at (0, 0) with no altitude, no course or the 1900 date.
    ''' </summary>
    Public Sub New(ByVal photo As IO.FileInfo, ByVal img As Image)
        DefaultUnits()
        dtDate = EXIF.GetDateTime(img)
        gLatitude = New GeodeticLatLong(0, 6)
        gLongitude = New GeodeticLatLong(0, 6)
        dAltitudeMeters = INVALID_ALTITUDE
        dCourse = INVALID_COURSE
        dSpeedKPH = INVALID_SPEED
        Try
            gLatitude = EXIF.GetGPSLatitude(img)
            gLongitude = EXIF.GetGPSLongitude(img)
            dAltitudeMeters = EXIF.GetGPSAltitude(img)
            dCourse = EXIF.GetGPSImgDirection(img)
        Catch ex As Exception
            ' A photo without GPS tags keeps what was read so far.
        End Try
        dTempCelsius = NO_TEMP
        iSignal = INVALID_SIGNAL
        bIsValidCheckSum = True
        psPowerChange = PowerState.None
        listPhotoPaths = New List(Of String)
        listPhotoPaths.Add(photo.FullName)
        iTrackNumber = -1
    End Sub

End Class
