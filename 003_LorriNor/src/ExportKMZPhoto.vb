''' <summary>
''' Exports photo locations and optional tracks as nested KML folders, writing each piece straight
''' to the base class's stream. FileWriteLocations picks the layout from the data source type. A
''' location list yields a Photos folder, plus a tracks folder when tracks were passed to the first
''' constructor. A track collection is flattened into one location list for the Photos folder.
''' WriteTracksFolder, WriteLocationsFolder and the two description builders then produce per-track
''' folders with HTML summaries inside CDATA.
''' </summary>
Public Class ExportKMZPhoto
    Inherits ExportKMZFlyThrough

    ''' <summary>
    ''' Only the first constructor sets this; with any other constructor it stays Nothing and no
    ''' tracks folder is written.
    ''' </summary>
    Private tsTracks As Trackstick_IO.TrackstickTracks
    Private sSourceFileName As String
    ''' <summary>
    ''' Extra HTML placed as given into the tracks folder description, followed by a &lt;br&gt;; an
    ''' empty string adds nothing.
    ''' </summary>
    Private sSourceFileMetaData As String

    Public Sub New(ByVal PhotoLocations As Trackstick_IO.TrackstickLocations, ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean, _
                   Optional ByVal Tracks As Trackstick_IO.TrackstickTracks = Nothing, Optional ByVal UseDateTimeEstimate As Boolean = False, _
                   Optional SourceFileName As String = "", Optional SourceFileMetaData As String = "")
        MyBase.New(PhotoLocations, True, PhotoResizePixels, PhotoCourseVisible)

        ' Every constructor switches timestamps off; the estimate flag stored next decides which
        ' times GetLocationsFolderDesc prints.
        bTimestamp = False
        bUseDateTimeEstimate = UseDateTimeEstimate
        tsTracks = Tracks
        sSourceFileName = SourceFileName
        sSourceFileMetaData = SourceFileMetaData
    End Sub

    ''' <summary>
    ''' With a track collection as source, FileWriteLocations merges all its tracks into a single
    ''' photo list.
    ''' </summary>
    Public Sub New(ByVal PhotoTracks As Trackstick_IO.TrackstickTracks, ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean, _
                   Optional ByVal UseDateTimeEstimate As Boolean = False, _
                   Optional SourceFileName As String = "", Optional SourceFileMetaData As String = "")
        MyBase.New(PhotoTracks, True, PhotoResizePixels, PhotoCourseVisible)

        bTimestamp = False
        bUseDateTimeEstimate = UseDateTimeEstimate
        sSourceFileName = SourceFileName
        sSourceFileMetaData = SourceFileMetaData
    End Sub

    Public Sub New(ByVal PhotoRoutes As Trackstick_IO.TrackstickRoutes, ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean, _
                   Optional ByVal UseDateTimeEstimate As Boolean = False, _
                   Optional SourceFileName As String = "", Optional SourceFileMetaData As String = "")
        MyBase.New(PhotoRoutes, True, PhotoResizePixels, PhotoCourseVisible)

        bTimestamp = False
        bUseDateTimeEstimate = UseDateTimeEstimate
        sSourceFileName = SourceFileName
        sSourceFileMetaData = SourceFileMetaData
    End Sub

    Public Sub New(ByVal PhotoRoute As Trackstick_IO.TrackstickRoute, ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean, _
                   Optional ByVal UseDateTimeEstimate As Boolean = False, _
                   Optional SourceFileName As String = "", Optional SourceFileMetaData As String = "")
        MyBase.New(PhotoRoute, True, PhotoResizePixels, PhotoCourseVisible)

        bTimestamp = False
        bUseDateTimeEstimate = UseDateTimeEstimate
        sSourceFileName = SourceFileName
        sSourceFileMetaData = SourceFileMetaData
    End Sub

    Public Sub New(ByVal PhotoLocations() As Trackstick_IO.TrackstickLocations, ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean, _
                   Optional ByVal UseDateTimeEstimate As Boolean = False, _
                   Optional SourceFileName As String = "", Optional SourceFileMetaData As String = "")
        MyBase.New(PhotoLocations, True, PhotoResizePixels, PhotoCourseVisible)

        bTimestamp = False
        bUseDateTimeEstimate = UseDateTimeEstimate
        sSourceFileName = SourceFileName
        sSourceFileMetaData = SourceFileMetaData
    End Sub

    Protected Overrides Sub FileWriteLocations()
        ' Must be overloaded to change default location behavior
        Dim i, j As Integer
        Dim tsPhotoLocations As Trackstick_IO.TrackstickLocations
        Dim iPhotoCount
        Dim sFolderName As String

        ' Only location lists and track collections are handled here; route, single route and
        ' location-array sources write no folders in this method.
        If TypeOf DataSource Is Trackstick_IO.TrackstickLocations Then
            tsPhotoLocations = CType(DataSource, Trackstick_IO.TrackstickLocations)
            iPhotoCount = tsPhotoLocations.GetPhotoNames.Count

            ' The Photos folder is written only when at least one photo name exists; its summary
            ' reads "1 photo" for one and, for example, "3 photos" for three.
            If iPhotoCount > 0 Then
                WritePhotosFolder(tsPhotoLocations, _
                                  "Photos", _
                                  iPhotoCount & " photo" & IIf(iPhotoCount = 1, "", "s"), _
                                  True, True)
            End If

            If Not tsTracks Is Nothing Then
                If sSourceFileName <> "" Then
                    ' The tracks folder takes the file name without its directory, so a path
                    ' ending in trip.gpx gives a folder named trip.gpx.
                    sFolderName = IO.Path.GetFileName(sSourceFileName)
                    WriteTracksFolder(tsTracks, sFolderName, True, True)
                Else
                    WriteTracksFolder(tsTracks, "Tracks", True, True)
                End If
            End If
        ElseIf TypeOf DataSource Is Trackstick_IO.TrackstickTracks Then
            Dim tsPhotoTracks As Trackstick_IO.TrackstickTracks

            tsPhotoTracks = CType(DataSource, Trackstick_IO.TrackstickTracks)
            ' Every location of every track is copied into this one new list, so photos from all
            ' tracks land in a single Photos folder rather than one per track.
            tsPhotoLocations = New Trackstick_IO.TrackstickLocations

            ' An empty collection writes nothing, which also keeps Item(0) below from being read.
            If tsPhotoTracks.Count > 0 Then
                'Apply prefs for fast reading of photos
                Constants.ApplyPreferences(CType(tsPhotoTracks.Item(0), Trackstick_IO.TrackstickLocations), tsPhotoTracks.UTCOffset, tsPhotoTracks.AutoAdjustForDaylightSavings)

                For i = 0 To tsPhotoTracks.Count - 1
                    For j = 0 To CType(tsPhotoTracks.Item(i), Trackstick_IO.TrackstickLocations).Count - 1
                        tsPhotoLocations.Add(CType(tsPhotoTracks.Item(i), Trackstick_IO.TrackstickLocations).Item(j), True)
                    Next j
                Next i

                iPhotoCount = tsPhotoLocations.GetPhotoNames.Count
                If iPhotoCount > 0 Then
                    WritePhotosFolder(tsPhotoLocations, _
                                      "Photos", _
                                      iPhotoCount & " photo" & IIf(iPhotoCount = 1, "", "s"), _
                                      True, True)
                End If
            End If
        End If
    End Sub

    Protected Overrides Sub WriteTracksFolder(tracks As Trackstick_IO.TrackstickTracks, name As String, Open As Boolean, Visible As Boolean)
        ' Write the hierarchy of folders separating each track

        Dim sText As String
        Dim sFolderName As String
        Dim sFolderDesc As String
        Dim iIndex As Integer
        Dim tsTrack As Trackstick_IO.TrackstickTrack

        sText = ""
        sFolderName = ""
        sFolderDesc = ""
        iIndex = 1

        sText &= "<Folder>" & vbNewLine
        If name <> "" Then
            sText &= "<name>" & System.Security.SecurityElement.Escape(name) & "</name>" & vbNewLine
        End If
        ' An empty result (no tracks) means no description element is written.
        sFolderDesc = GetTracksDescription(tracks)
        If sFolderDesc <> "" Then
            sText &= sFolderDesc
        End If
        sText &= "<open>" & IIf(Open, 1, 0) & "</open>" & vbNewLine
        sText &= "<visibility>" & IIf(Visible, 1, 0) & "</visibility>" & vbNewLine
        sText &= GetFolderStyleID(0) & vbNewLine

        ' The opening of the outer folder is written before the child folders so the stream nests
        ' in write order; its closing tag follows only after the loop.
        FileStreamWriter.WriteLine(sText)

        ' Track folders are numbered from 1 in enumeration order, so the third track becomes
        ' "Track 3".
        For Each tsTrack In tracks
            sFolderName = "Track " & iIndex
            sFolderDesc = GetLocationsFolderDesc(tsTrack)
            ' Each track folder starts closed whatever Open was given, but takes the caller's
            ' visibility.
            WriteLocationsFolder(tsTrack, sFolderName, sFolderDesc, False, Visible)
            iIndex += 1
        Next

        sText = "</Folder>" & vbNewLine
        FileStreamWriter.WriteLine(sText)
    End Sub

    ''' <summary>
    ''' Writes one track as an outer folder. It holds an All subfolder with every location, an
    ''' optional Stops subfolder, then a path and a line, and the outer folder is closed last.
    ''' </summary>
    Protected Overrides Sub WriteLocationsFolder(ByVal locations As Trackstick_IO.TrackstickLocations, ByVal Name As String, ByVal Description As String, ByVal Open As Boolean, ByVal Visible As Boolean)
        Dim sText As String = ""
        Dim tsLocationsStops As Trackstick_IO.TrackstickLocations

        ' Stops are computed once up front because both the All folder's style and the Stops
        ' subfolder depend on them.
        tsLocationsStops = locations.GetStops

        sText &= "<Folder>" & vbNewLine
        If Trim(Name) <> "" Then
            sText &= "<name>" & Name & "</name>" & vbNewLine
        End If
        sText &= "<open>" & IIf(Open, 1, 0) & "</open>" & vbNewLine
        If Trim(Description) <> "" Then
            sText &= "<description><![CDATA[" & Description & "]]></description>" & vbNewLine
        End If
        sText &= "<visibility>" & IIf(Visible, 1, 0) & "</visibility>" & vbNewLine
        sText &= GetFolderStyleID(0) & vbNewLine

        FileStreamWriter.WriteLine(sText)

        'Write points folder
        sText = ""
        sText &= "<Folder>" & vbNewLine
        sText &= "<name>All</name>" & vbNewLine
        ' The count is pluralised: 1 gives "1 location", 12 gives "12 locations".
        sText &= "<description>" & locations.Count & IIf(locations.Count = 1, " location", " locations") & "</description>" & vbNewLine
        sText &= "<open>0</open>" & vbNewLine
        sText &= "<visibility>" & IIf(Visible, 1, 0) & "</visibility>" & vbNewLine
        If tsLocationsStops.Count > 0 Then
            sText &= GetFolderStyleID(1) & vbNewLine
        Else
            sText &= GetFolderStyleID(0) & vbNewLine
        End If

        ' Write rather than WriteLine, since the text already ends in a newline and the locations
        ' follow inside this still-open folder.
        FileStreamWriter.Write(sText)

        WriteLocations(locations, "", "", 0, True, Visible)

        sText = "</Folder>" & vbNewLine

        FileStreamWriter.Write(sText)

        'Write stops folder
        sText = ""

        ' With no stops the Stops folder is left out rather than written empty.
        If tsLocationsStops.Count > 0 Then
            sText &= "<Folder>" & vbNewLine
            sText &= "<name>Stops</name>" & vbNewLine
            sText &= "<description>" & tsLocationsStops.Count & IIf(tsLocationsStops.Count = 1, " location", " locations") & "</description>" & vbNewLine
            sText &= "<open>0</open>" & vbNewLine
            ' The Stops folder and its locations start hidden regardless of Visible, so only the
            ' All set shows by default.
            sText &= "<visibility>0</visibility>" & vbNewLine
            sText &= GetFolderStyleID(1) & vbNewLine

            FileStreamWriter.Write(sText)

            WriteLocations(tsLocationsStops, "", "", 0, True, False)

            sText = "</Folder>" & vbNewLine

            FileStreamWriter.Write(sText)

            sText = ""
        End If

        'Write line folder
        WriteLocationsPath(locations, "Path", "", True, Visible)

        WriteLocationsLine(locations, "Line", "", Visible)

        sText = "</Folder>" & vbNewLine

        FileStreamWriter.WriteLine(sText)

    End Sub

    ''' <summary>
    ''' Builds the HTML summary for one track as three borderless tables separated by &lt;br&gt;.
    ''' They give begin and end times, the track's duration text, and the location count.
    ''' </summary>
    Protected Overrides Function GetLocationsFolderDesc(track As Trackstick_IO.TrackstickTrack) As String
        ' Must be overloaded to show track beginning and ending

        Dim sText As String
        Dim dBeginTime, dEndTime As DateTime
        Dim sBeginTime, sEndTime As String

        sText = ""

        If bUseDateTimeEstimate Then
            dBeginTime = track.PowerOn.DateTimeEstimate
            ' End time is the last location's time plus its Duration in minutes, e.g. a last fix
            ' at 10:00 with Duration 5 ends at 10:05.
            dEndTime = track.Last.DateTimeEstimate.AddMinutes(track.Last.Duration)

            ' Estimated times add seconds to the format by turning ":mm" into ":mm:ss", so "HH:mm"
            ' becomes "HH:mm:ss".
            sBeginTime = Format(dBeginTime, track.PowerOn.DateTimeFormat.Replace(":mm", ":mm:ss"))
            sEndTime = Format(dEndTime, track.Last.DateTimeFormat.Replace(":mm", ":mm:ss"))
        Else
            dBeginTime = track.PowerOn.DateTime
            dEndTime = track.Last.DateTime.AddMinutes(track.Last.Duration)

            sBeginTime = Format(dBeginTime, track.PowerOn.DateTimeFormat)
            sEndTime = Format(dEndTime, track.Last.DateTimeFormat)
        End If

        sText &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
        sText &= "<TR>" & vbNewLine
        sText &= "<TD><nobr>Begin:</nobr></TD>" & vbNewLine
        sText &= "<TD><nobr>" & sBeginTime & "</nobr></TD>" & vbNewLine
        sText &= "</TR>" & vbNewLine
        sText &= "<TR>" & vbNewLine
        sText &= "<TD><nobr>End:</nobr></TD>" & vbNewLine
        sText &= "<TD><nobr>" & sEndTime & "</nobr></TD>" & vbNewLine
        sText &= "</TR>" & vbNewLine
        sText &= "</TABLE>" & vbNewLine

        sText &= "<br>" & vbNewLine

        sText &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
        sText &= "<TR>" & vbNewLine
        sText &= "<TD><nobr>Duration:</nobr></TD>" & vbNewLine
        sText &= "<TD><nobr>" & track.GetDuration & "</nobr></TD>" & vbNewLine
        sText &= "</TR>" & vbNewLine
        sText &= "</TABLE>" & vbNewLine

        sText &= "<br>" & vbNewLine

        sText &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
        sText &= "<TR>" & vbNewLine
        sText &= "<TD><nobr>" & track.Count & IIf(track.Count = 1, " location", " locations") & "</nobr></TD>" & vbNewLine
        sText &= "<TD><nobr></nobr></TD>" & vbNewLine
        sText &= "</TR>" & vbNewLine
        sText &= "</TABLE>" & vbNewLine

        Return sText
    End Function

    ''' <summary>
    ''' Summarises a track collection with a count header, the source metadata, then device and
    ''' software rows. The rows come from the first track only. Nothing or an empty collection
    ''' yields an empty string, so the caller writes no description.
    ''' </summary>
    Protected Overridable Function GetTracksDescription(tracks As Trackstick_IO.TrackstickTracks) As String
        Dim sText As String
        Dim sHeadText As String

        sText = ""
        sHeadText = ""

        If tracks Is Nothing OrElse tracks.Count = 0 Then
            Return ""
        End If

        sHeadText &= "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine
        sHeadText &= "<TR>" & vbNewLine
        ' E.g. 1 gives "1 track" and 3 gives "3 tracks".
        sHeadText &= "<TD><nobr>" & tracks.Count & IIf(tracks.Count = 1, " track", " tracks") & "</nobr></TD>" & vbNewLine
        sHeadText &= "<TD><nobr></nobr></TD>" & vbNewLine
        sHeadText &= "</TR>" & vbNewLine
        sHeadText &= "</TABLE><br>" & vbNewLine

        If CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).DeviceName <> "" Then
            sText &= "<TR>" & vbNewLine
            sText &= "<TD><nobr>Device Name:</nobr></TD>" & vbNewLine
            sText &= "<TD><nobr>" & CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).DeviceName & "</nobr></TD>" & vbNewLine
            sText &= "</TR>" & vbNewLine
        End If
        ' Device type appears only for a firmware version above zero. A set product name is
        ' prefixed, and version 2 with no product name prints "(v 2)".
        If CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).FirmwareVersion > 0 Then
            sText &= "<TR>" & vbNewLine
            sText &= "<TD><nobr>Device Type:</nobr></TD>" & vbNewLine
            sText &= "<TD><nobr>" & IIf(CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).ProductName <> "", CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).ProductName & " ", "") & "(v " & CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).FirmwareVersion & ")</nobr></TD>" & vbNewLine
            sText &= "</TR>" & vbNewLine
        End If
        ' The version prints as Major.Minor.Revision; the Build part is left out.
        If CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).SoftwareVersion IsNot Nothing Then
            sText &= "<TR>" & vbNewLine
            sText &= "<TD><nobr>Created By:</nobr></TD>" & vbNewLine
            sText &= "<TD><nobr>" & IIf(CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).SoftwareName <> "", CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).SoftwareName & " ", "") & _
                                  CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).SoftwareVersion.Major & "." & _
                                  CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).SoftwareVersion.Minor & "." & _
                                  CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).SoftwareVersion.Revision & "</nobr></TD>" & vbNewLine
            sText &= "</TR>" & vbNewLine
        End If
        ' Fallback row with only the software name when no version object exists, so the two
        ' Created By rows never both appear.
        If CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).SoftwareVersion Is Nothing And CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).SoftwareName <> "" Then
            sText &= "<TR>" & vbNewLine
            sText &= "<TD><nobr>Created By:</nobr></TD>" & vbNewLine
            sText &= "<TD><nobr>" & IIf(CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).SoftwareName <> "", CType(tracks.Item(0), Trackstick_IO.TrackstickLocations).SoftwareName, "") & "</nobr></TD>" & vbNewLine
            sText &= "</TR>" & vbNewLine
        End If

        ' With no metadata rows the inner table is skipped entirely, leaving only the count header
        ' and source metadata.
        If sText = "" Then
            Return "<description><![CDATA[" & vbNewLine & sHeadText & vbNewLine & IIf(sSourceFileMetaData <> "", sSourceFileMetaData & "<br>" & vbNewLine, "") & "]]></description>" & vbNewLine
        Else
            ' The collected rows are wrapped in a table opened here and closed on the next line,
            ' all inside the CDATA block so the HTML is not read as KML markup.
            sText = ("<description><![CDATA[" & vbNewLine & sHeadText & vbNewLine & IIf(sSourceFileMetaData <> "", sSourceFileMetaData & "<br>" & vbNewLine, "") & "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">") & vbNewLine & sText
            sText &= ("</TABLE>") & vbNewLine
            sText &= ("]]></description>") & vbNewLine
        End If

        Return sText
    End Function

End Class
