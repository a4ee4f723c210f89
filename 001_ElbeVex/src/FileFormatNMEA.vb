''' <summary>
''' A log of NMEA 0183 sentences read into locations. RMC gives the date, time, position, fix, speed
''' (knots) and course; GGA the time, position, fix quality, satellite count and altitude.
''' Sentences of the same time that follow each other make one point; a point with no RMC takes the
''' date of the RMC before it (or the first one of the log). Lines with a wrong checksum are left
''' out.
''' </summary>
Public Class FileFormatNMEA
    Inherits FileFormatGPSLog

    Public Sub New(ByVal FileName As String, ByVal UTCOffset As TimeSpan, ByVal AutoAdjustForDaylightSavings As Boolean)
        MyBase.New(UTCOffset, AutoAdjustForDaylightSavings)
        Dim points As New List(Of GPSPoint)
        Dim dates As New List(Of Date?)
        Dim sLastTime As String = Nothing
        Dim point As GPSPoint = Nothing

        For Each sLine As String In IO.File.ReadAllLines(FileName)
            Dim fields() As String = GetFields(sLine.Trim)
            If fields Is Nothing OrElse fields.Length < 10 OrElse fields(0).Length < 5 Then Continue For
            Dim sType As String = fields(0).Substring(fields(0).Length - 3)
            If sType <> "RMC" And sType <> "GGA" Then Continue For
            Dim sTime As String = fields(1)
            If sTime.Length < 6 Then Continue For
            ' A new time starts a new point.
            If point Is Nothing OrElse sTime <> sLastTime Then
                point = New GPSPoint
                point.Time = Date.MinValue.Add(New TimeSpan(CInt(sTime.Substring(0, 2)), CInt(sTime.Substring(2, 2)), CInt(sTime.Substring(4, 2))))
                point.Fix = False
                point.Latitude = Double.NaN
                points.Add(point)
                dates.Add(Nothing)
                sLastTime = sTime
            End If
            If sType = "RMC" Then
                ' $xxRMC,time,status,lat,N/S,long,E/W,knots,course,ddmmyy,...
                SetPosition(point, fields(3), fields(4), fields(5), fields(6))
                point.Fix = point.Fix Or (fields(2) = "A")
                If fields(7) <> "" Then point.SpeedKPH = ParseNumber(fields(7)) * 1.852
                If fields(8) <> "" Then point.Course = ParseNumber(fields(8))
                If fields(9).Length = 6 Then dates(dates.Count - 1) = New Date(2000 + CInt(fields(9).Substring(4, 2)), CInt(fields(9).Substring(2, 2)), CInt(fields(9).Substring(0, 2)))
            ElseIf fields.Length >= 11 Then
                ' $xxGGA,time,lat,N/S,long,E/W,quality,satellites,hdop,altitude,M,...
                SetPosition(point, fields(2), fields(3), fields(4), fields(5))
                point.Fix = point.Fix Or (fields(6) <> "" AndAlso fields(6) <> "0")
                If fields(7) <> "" Then point.Satellites = CInt(ParseNumber(fields(7)))
                If fields(9) <> "" Then point.AltitudeMeters = ParseNumber(fields(9))
            End If
        Next

        ' Dates: each point without one takes the last date before it, a day later when its time of
        ' day has gone back (midnight passed).
        Dim dtDate As Date? = dates.FirstOrDefault(Function(d) d.HasValue)
        For i As Integer = 0 To points.Count - 1
            If dates(i).HasValue Then
                dtDate = dates(i)
            ElseIf i > 0 AndAlso dtDate.HasValue AndAlso points(i).Time.TimeOfDay < points(i - 1).Time.TimeOfDay Then
                dtDate = dtDate.Value.AddDays(1)
            End If
            If dtDate.HasValue Then points(i).Time = dtDate.Value.Add(points(i).Time.TimeOfDay) Else points(i).Time = Date.MinValue
        Next
        AddPoints(points.Where(Function(p) Not Double.IsNaN(p.Latitude)))
    End Sub

    ''' <summary>
    ''' The fields of a sentence ("$GPRMC,..."), without the checksum; Nothing when the line is no
    ''' sentence or its checksum (the XOR of the characters between $ and *) is wrong.
    ''' </summary>
    Private Shared Function GetFields(ByVal sLine As String) As String()
        If Not sLine.StartsWith("$") Then Return Nothing
        Dim iStar As Integer = sLine.IndexOf("*"c)
        Dim sBody As String = If(iStar < 0, sLine.Substring(1), sLine.Substring(1, iStar - 1))
        If iStar >= 0 Then
            Dim iSum As Integer = 0
            For Each c As Char In sBody
                iSum = iSum Xor AscW(c)
            Next
            Dim iExpected As Integer
            If Not Integer.TryParse(sLine.Substring(iStar + 1).Trim, Globalization.NumberStyles.HexNumber, Globalization.CultureInfo.InvariantCulture, iExpected) OrElse iExpected <> iSum Then Return Nothing
        End If
        Return sBody.Split(","c)
    End Function

    ''' <summary>
    ''' Sets the point's position from NMEA ddmm.mmmm / dddmm.mmmm fields with their hemispheres;
    ''' empty fields leave it as it is.
    ''' </summary>
    Private Shared Sub SetPosition(ByVal point As GPSPoint, ByVal sLatitude As String, ByVal sNorthSouth As String, ByVal sLongitude As String, ByVal sEastWest As String)
        If sLatitude = "" Or sLongitude = "" Then Return
        Dim dLatitude As Double = ParseNumber(sLatitude), dLongitude As Double = ParseNumber(sLongitude)
        point.Latitude = (Math.Floor(dLatitude / 100) + (dLatitude Mod 100) / 60) * IIf(sNorthSouth = "S", -1, 1)
        point.Longitude = (Math.Floor(dLongitude / 100) + (dLongitude Mod 100) / 60) * IIf(sEastWest = "W", -1, 1)
    End Sub

    Private Shared Function ParseNumber(ByVal sValue As String) As Double
        Return Double.Parse(sValue, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
