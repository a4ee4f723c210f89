''' <summary>
''' Writes the location part of a live-tracking KML export, on top of the inherited fly-through
''' writer. If there are no locations, it writes only a placeholder folder saying it is waiting for
''' a GPS signal. Otherwise it can first write a LookAt view centred on the newest point, and then
''' it hands the locations to the inherited writer.
''' </summary>
Public Class ExportKMZRealTimeTrack
    Inherits ExportKMZFlyThrough

    ''' <summary>
    ''' Chosen at construction. When True, a LookAt view aimed at the last location is written
    ''' before the locations themselves.
    ''' </summary>
    Private bFlyToLastRecorded As Boolean

    Public Sub New(ByVal locations As Trackstick_IO.TrackstickLocations, ByVal FlyToLastRecorded As Boolean)
        ' Continuous is fixed at True, photo resize at 0 and photo course visibility at False,
        ' following the parameter order ExportKMZTimeLine uses with the same base constructor.
        MyBase.New(locations, True, 0, False)
        bFlyToLastRecorded = FlyToLastRecorded
    End Sub

    Protected Overrides Sub FileWriteLocations()

        Dim sXML As String = ""
        Dim sTitle As String
        Dim sDescription As String
        Dim locations As Trackstick_IO.TrackstickLocations

        ' An empty collection takes the place of a data source of any other type, so such sources
        ' get the placeholder folder instead of failing.
        locations = New Trackstick_IO.TrackstickLocations
        If TypeOf Me.DataSource Is Trackstick_IO.TrackstickLocations Then
            locations = Me.DataSource
        End If
        If locations.Count = 0 Then
            sTitle = "All locations"
            sDescription = "Waiting for GPS signal..."
            sXML = "<Folder>" & vbCrLf
            sXML = sXML & "<name>" & sTitle & "</name>" & vbCrLf
            sXML = sXML & "<description><![CDATA[" & sDescription & "]]></description>" & vbCrLf
            sXML = sXML & "<open>0</open>" & vbCrLf
            sXML = sXML & "<visibility>1</visibility>" & vbCrLf
            sXML = sXML & "</Folder>" & vbCrLf

            outputStreamWriter.WriteLine(sXML)
        Else
            Dim dTimeStamp As Date
            Dim sTimeStamp As String
            Dim loc As Trackstick_IO.TrackstickLocation

            dTimeStamp = Date.UtcNow.AddSeconds(2)
            sTimeStamp = Format(dTimeStamp, "yyyy-MM-dd") & "T" & _
                Format(dTimeStamp, "HH:mm:ss") & "Z"

            loc = locations.Last
            If bFlyToLastRecorded Then
                sXML = sXML & "<LookAt>" & vbCrLf
                sXML = sXML & "<longitude>" & loc.Longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "</longitude>" & vbCrLf
                sXML = sXML & "<latitude>" & loc.Latitude.ToString(Globalization.CultureInfo.InvariantCulture) & "</latitude>" & vbCrLf
                If FormPreferences.ClampAltitudes Or loc.Altitude = Trackstick_IO.TrackstickLocation.INVALID_ALTITUDE Then
                    ' With clamped or no altitudes the range is fixed at 1200, not derived
                    ' from altitude.
                    sXML = sXML & "<range>1200</range>" & vbCrLf
                Else
                    ' Range is the altitude rounded to one decimal plus 100, so an altitude of
                    ' 452.37 gives a range of 552.4.
                    sXML = sXML & "<range>" & (Math.Round(loc.Altitude, 1) + 100).ToString(Globalization.CultureInfo.InvariantCulture) & "</range>" & vbCrLf
                End If
                sXML = sXML & "<tilt>0</tilt>" & vbCrLf
                ' The heading is left out when the course is invalid.
                If loc.Course <> Trackstick_IO.TrackstickLocation.INVALID_COURSE Then
                    sXML = sXML & "<heading>" & loc.Course.ToString(Globalization.CultureInfo.InvariantCulture) & "</heading>" & vbCrLf
                End If
                sXML = sXML & "</LookAt>" & vbCrLf
                outputStreamWriter.WriteLine(sXML)
            End If
            ' The inherited writer then writes the locations, after any LookAt.
            MyBase.FileWriteLocations()
        End If

    End Sub

End Class
