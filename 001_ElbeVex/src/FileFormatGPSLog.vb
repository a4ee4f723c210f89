''' <summary>
''' A GPS log written by another program (GPX, NMEA), read into locations for the photo tools. Each
''' point becomes a location record in the device's byte layout (see TrackstickLocation
''' SetProperties), numbered from 1 in the order of time. The files' times are UTC; the locations
''' show them with the offset and daylight-saving choice given. These formats are read only.
''' </summary>
Public MustInherit Class FileFormatGPSLog
    Inherits FileFormat

    ''' <summary>
    ''' One point of a log; Nothing for what the log does not give.
    ''' </summary>
    Protected Class GPSPoint
        Public Time As Date
        Public Latitude As Double
        Public Longitude As Double
        Public AltitudeMeters As Double?
        Public SpeedKPH As Double?
        Public Course As Double?
        Public Fix As Boolean = True
        Public Satellites As Integer?
    End Class

    Protected tlLocations As Trackstick_IO.TrackstickLocations

    Protected Sub New(ByVal UTCOffset As TimeSpan, ByVal AutoAdjustForDaylightSavings As Boolean)
        tlLocations = New Trackstick_IO.TrackstickLocations
        tlLocations.UTCOffset = UTCOffset
        tlLocations.AutoAdjustForDaylightSavings = AutoAdjustForDaylightSavings
        oDataSource = tlLocations
    End Sub

    ''' <summary>
    ''' These formats are import only: nothing is written.
    ''' </summary>
    Public Overrides Function Save(ByVal FileName As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Adds the points to the locations, in the order of time (points of the same time keep their
    ''' order in the file). Points before 2000 are left out: the record holds the year from 2000.
    ''' </summary>
    Protected Sub AddPoints(ByVal points As IEnumerable(Of GPSPoint))
        Dim iRecordNumber As Integer = 0
        For Each point As GPSPoint In points.Where(Function(p) p.Time.Year >= 2000 And p.Time.Year <= 2255).OrderBy(Function(p) p.Time)
            iRecordNumber += 1
            tlLocations.Add(New Trackstick_IO.TrackstickLocation(GetRecord(iRecordNumber, point)))
        Next
    End Sub

    ''' <summary>
    ''' Encodes a point as a 33-byte location record: numbers hold seven bits a byte, most
    ''' significant first; latitude and longitude in 1/600000 degree and altitude in tenths of a meter
    ''' as 28-bit two's complement; speed in tenths of km/h, course in tenths of a degree; FF bytes
    ''' for what the point lacks. The signal (1 to 5) follows the satellite count; no temperature.
    ''' </summary>
    Private Shared Function GetRecord(ByVal number As Integer, ByVal point As GPSPoint) As Byte()
        Dim record(32) As Byte
        record(0) = &HFF : record(1) = 31 : record(2) = &H81
        SevenBitBytes(number, 2).CopyTo(record, 3)
        record(5) = CByte(point.Time.Year - 2000) : record(6) = CByte(point.Time.Month) : record(7) = CByte(point.Time.Day)
        record(8) = CByte(point.Time.Hour) : record(9) = CByte(point.Time.Minute)
        SevenBitBytes(CLng(Math.Round(point.Latitude * 600000)) And &HFFFFFFF, 4).CopyTo(record, 10)
        SevenBitBytes(CLng(Math.Round(point.Longitude * 600000)) And &HFFFFFFF, 4).CopyTo(record, 14)
        If point.SpeedKPH.HasValue Then SevenBitBytes(CLng(Math.Round(point.SpeedKPH.Value * 10)), 3).CopyTo(record, 18) Else FillInvalid(record, 18, 3)
        If point.Course.HasValue Then SevenBitBytes(CLng(Math.Round(point.Course.Value * 10)), 2).CopyTo(record, 21) Else FillInvalid(record, 21, 2)
        If point.AltitudeMeters.HasValue Then SevenBitBytes(CLng(Math.Round(point.AltitudeMeters.Value * 10)) And &HFFFFFFF, 4).CopyTo(record, 23) Else FillInvalid(record, 23, 4)
        Dim iSignal As Integer = 0
        If point.Satellites.HasValue Then iSignal = Math.Min(5, Math.Max(1, point.Satellites.Value \ 2))
        record(27) = CByte(iSignal Or &H8)
        record(28) = CByte(IIf(point.Fix, &H1, 0) Or IIf(point.SpeedKPH.GetValueOrDefault >= 1, &H2, 0))
        record(32) = Trackstick_IO.Trackstick.CheckSum(record)
        Return record
    End Function

    Private Shared Function SevenBitBytes(ByVal value As Long, ByVal count As Integer) As Byte()
        Dim bytes(count - 1) As Byte
        For i As Integer = count - 1 To 0 Step -1
            bytes(i) = CByte(value And &H7F)
            value >>= 7
        Next
        Return bytes
    End Function

    Private Shared Sub FillInvalid(ByVal record() As Byte, ByVal index As Integer, ByVal count As Integer)
        For i As Integer = index To index + count - 1
            record(i) = &HFF
        Next
    End Sub

End Class
