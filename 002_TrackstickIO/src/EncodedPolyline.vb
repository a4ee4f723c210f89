''' <summary>
''' A track as an encoded polyline for a web page's map: the points are simplified by the
''' Douglas-Peucker method, and each kept point gets the zoom level from which it is drawn.
''' </summary>
Public Class EncodedPolyline

    Private sColor As String
    Private iWeight As Integer
    Private iZoomFactor As Integer
    Private iNumLevels As Integer
    Private dVerySmall As Double
    Private listPoints As New List(Of TrackstickLocation)
    Private dZoomLevelBreaks() As Double

    ''' <param name="color">The line color, "#rrggbb".</param>
    ''' <param name="weight">The line width in pixels.</param>
    ''' <param name="zoomFactor">How much each zoom level magnifies the one below it.</param>
    ''' <param name="numLevels">The number of zoom levels.</param>
    ''' <param name="verySmall">The distance in degrees below which a point is dropped.</param>
    ''' <param name="track">The track; power-on records and points without a position are left out.</param>
    Public Sub New(ByVal color As String, ByVal weight As Integer, ByVal zoomFactor As Integer, ByVal numLevels As Integer, ByVal verySmall As Double, ByVal track As TrackstickTrack)
        sColor = color
        iWeight = weight
        iZoomFactor = zoomFactor
        iNumLevels = numLevels
        dVerySmall = verySmall
        ReDim dZoomLevelBreaks(numLevels - 1)
        For i As Integer = 0 To numLevels - 1
            dZoomLevelBreaks(i) = verySmall * Math.Pow(zoomFactor, numLevels - i - 1)
        Next
        For i As Integer = 0 To track.Count - 1
            If track(i).IsValid AndAlso Not track(i).IsPowerOn AndAlso track(i).PowerChange = TrackstickLocation.PowerState.None Then listPoints.Add(track(i))
        Next
    End Sub

    ''' <summary>
    ''' The script that declares the polyline as a variable of the given name; "" when the track has
    ''' fewer than two points.
    ''' </summary>
    Public Function DPEncodeGoogleMaps(ByVal VariableName As String) As String
        If listPoints.Count < 2 Then Return ""
        Dim dDistances() As Double = GetDistances()
        Dim sbPoints As New System.Text.StringBuilder
        Dim sbLevels As New System.Text.StringBuilder
        Dim iPrevLat As Integer = 0
        Dim iPrevLong As Integer = 0
        For i As Integer = 0 To listPoints.Count - 1
            If dDistances(i) > dVerySmall Or i = 0 Or i = listPoints.Count - 1 Then
                Dim iLat As Integer = CInt(Math.Floor(listPoints(i).Latitude * 100000.0 + 0.5))
                Dim iLong As Integer = CInt(Math.Floor(listPoints(i).Longitude * 100000.0 + 0.5))
                sbPoints.Append(EncodeSignedNumber(iLat - iPrevLat))
                sbPoints.Append(EncodeSignedNumber(iLong - iPrevLong))
                iPrevLat = iLat
                iPrevLong = iLong
                If i = 0 Or i = listPoints.Count - 1 Then
                    sbLevels.Append(EncodeNumber(iNumLevels - 1))
                Else
                    sbLevels.Append(EncodeNumber(ComputeLevel(dDistances(i))))
                End If
            End If
        Next
        Return "var " & VariableName & " = new GPolyline.fromEncoded({color: """ & sColor & """, weight: " & iWeight & _
            ", points: """ & sbPoints.ToString.Replace("\", "\\") & """, levels: """ & sbLevels.ToString & _
            """, zoomFactor: " & iZoomFactor & ", numLevels: " & iNumLevels & "});"
    End Function

    ''' <summary>
    ''' Douglas-Peucker: for each point inside a stretch, its distance from the line between the
    ''' stretch's ends, the stretch being split at its farthest point while that lies beyond verySmall.
    ''' </summary>
    Private Function GetDistances() As Double()
        Dim dDistances(listPoints.Count - 1) As Double
        Dim stack As New Stack(Of Integer())
        stack.Push(New Integer() {0, listPoints.Count - 1})
        While stack.Count > 0
            Dim stretch() As Integer = stack.Pop()
            Dim dMax As Double = 0
            Dim iMax As Integer = -1
            For i As Integer = stretch(0) + 1 To stretch(1) - 1
                Dim d As Double = DistanceToSegment(listPoints(i), listPoints(stretch(0)), listPoints(stretch(1)))
                If d > dMax Then dMax = d : iMax = i
            Next
            If dMax > dVerySmall Then
                dDistances(iMax) = dMax
                stack.Push(New Integer() {stretch(0), iMax})
                stack.Push(New Integer() {iMax, stretch(1)})
            End If
        End While
        Return dDistances
    End Function

    ''' <summary>
    ''' The distance in degrees from a point to the segment between two others.
    ''' </summary>
    Private Shared Function DistanceToSegment(ByVal p As TrackstickLocation, ByVal a As TrackstickLocation, ByVal b As TrackstickLocation) As Double
        Dim dx As Double = b.Longitude - a.Longitude
        Dim dy As Double = b.Latitude - a.Latitude
        Dim u As Double = 0
        If dx <> 0 Or dy <> 0 Then u = Math.Max(0, Math.Min(1, ((p.Longitude - a.Longitude) * dx + (p.Latitude - a.Latitude) * dy) / (dx * dx + dy * dy)))
        Return Math.Sqrt(Math.Pow(p.Longitude - a.Longitude - u * dx, 2) + Math.Pow(p.Latitude - a.Latitude - u * dy, 2))
    End Function

    ''' <summary>
    ''' The zoom level from which a point at this distance is drawn.
    ''' </summary>
    Private Function ComputeLevel(ByVal distance As Double) As Integer
        Dim iLevel As Integer = 0
        While iLevel < iNumLevels - 1 AndAlso distance < dZoomLevelBreaks(iLevel)
            iLevel += 1
        End While
        Return iNumLevels - iLevel - 1
    End Function

    Private Shared Function EncodeSignedNumber(ByVal value As Integer) As String
        Dim iShifted As Integer = value << 1
        If value < 0 Then iShifted = Not iShifted
        Return EncodeNumber(iShifted)
    End Function

    ''' <summary>
    ''' Five bits a character, least significant first, each but the last with bit 5 set, plus 63.
    ''' </summary>
    Private Shared Function EncodeNumber(ByVal value As Integer) As String
        Dim sb As New System.Text.StringBuilder
        While value >= &H20
            sb.Append(ChrW((&H20 Or (value And &H1F)) + 63))
            value >>= 5
        End While
        sb.Append(ChrW(value + 63))
        Return sb.ToString
    End Function

End Class
