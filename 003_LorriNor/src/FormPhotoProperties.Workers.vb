Imports System.IO
Imports System.ComponentModel
Imports Trackstick_IO
Imports ElbeVex

Partial Public Class FormPhotoProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds every JPEG of the chosen folder to the photo table, skipping photos already listed. The
    ''' progress is the count of files done; Result is the count added, or the exception.
    ''' </summary>
    Private Sub LoadPhotos_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles LoadPhotos.DoWork
        Try
            Dim dirPhotos As New DirectoryInfo(folderBrowserDialog1.SelectedPath)
            e.Result = tblPhotos.AddFolder(dirPhotos, AddressOf LoadPhotos.ReportProgress, Me, LoadPhotos)
        Catch ex As Exception
            e.Result = ex
        End Try
    End Sub

    ''' <summary>
    ''' Reads the GPS log in e.Argument (a TSF, GPX or NMEA file) into tracks with the preferences
    ''' applied, and fills TrackLocationsDataSet: a "Tracks" table of one row per track and a
    ''' "Locations" table of their locations keyed by track number, which is also the table photos
    ''' are matched against. Result is the data set, or the exception.
    ''' </summary>
    Private Sub LoadLocationsTable_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles LoadLocationsTable.DoWork
        Try
            Dim GPSLog As FileFormat = DirectCast(e.Argument, FileFormat)
            Dim SourceLocations As TrackstickLocations = DirectCast(GPSLog.DataSource, TrackstickLocations)
            Dim tsUTCOffset As TimeSpan = SourceLocations.UTCOffset
            Dim bAutoAdjustForDaylightSavings As Boolean = SourceLocations.AutoAdjustForDaylightSavings
            ' A .tsf file stores the time zone by name; the time zone window still holds the choice
            ' made for it.
            If TypeOf GPSLog Is FileFormatTSF Then
                tsUTCOffset = CType(Me.Invoke(New Func(Of TimeSpan)(Function() frmTimezone.TimeZoneTimeSpan)), TimeSpan)
                bAutoAdjustForDaylightSavings = DirectCast(GPSLog, FileFormatTSF).AutoAdjustForDaylightSavings
            End If
            LoadLocationsTable.ReportProgress(0)

            ' Add gives each location the units and time zone of the new list.
            Dim Locations As New TrackstickLocations
            Locations.CopyMetaData(SourceLocations)
            Constants.ApplyPreferences(Locations, tsUTCOffset, bAutoAdjustForDaylightSavings)
            For i As Integer = 0 To SourceLocations.Count - 1
                Locations.Add(SourceLocations(i))
            Next

            Dim TrackstickTracks As TrackstickTracks = Locations.GetTracks()
            Constants.ApplyPreferences(TrackstickTracks, tsUTCOffset, bAutoAdjustForDaylightSavings)
            Me.Invoke(New MethodInvoker(Sub() statusForm.sprgProgress.Maximum = Math.Max(1, TrackstickTracks.Count)))

            Dim tblTracksTable As New TracksTable("Tracks")
            Dim tblLocationsTable As New LocationsTable("Locations", "TrackNumber")
            For i As Integer = 0 To TrackstickTracks.Count - 1
                tblTracksTable.Rows.Add(GetTrackRow(i + 1, TrackstickTracks(i)))
                tblLocationsTable.AddLocations(TrackstickTracks(i), i + 1)
                LoadLocationsTable.ReportProgress(i + 1)
            Next

            Dim dsTrackLocations As New DataSet
            dsTrackLocations.Tables.Add(tblTracksTable)
            dsTrackLocations.Tables.Add(tblLocationsTable)

            SourceFile = GPSLog
            sGPSLogFileName = openGPSLogFileDialog.FileName
            Me.Tracks = TrackstickTracks
            Me.LocationsTable = tblLocationsTable
            Me.TrackLocationsDataSet = dsTrackLocations
            e.Result = dsTrackLocations
        Catch ex As Exception
            e.Result = ex
        End Try
    End Sub

    ''' <summary>
    ''' Matches photos to the locations of the loaded log by the time they were taken: all listed
    ''' photos when e.Argument is Nothing (earlier matches are cleared first), else the FileInfo()
    ''' or FileInfo given. Result is the count matched, or the exception.
    ''' </summary>
    Private Sub MatchPhotos_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles MatchPhotos.DoWork
        Try
            Dim Photos() As FileInfo
            If e.Argument Is Nothing Then
                Photos = tblPhotos.GetPhotosFileInfo()
            ElseIf TypeOf e.Argument Is FileInfo Then
                Photos = New FileInfo() {DirectCast(e.Argument, FileInfo)}
            Else
                Photos = DirectCast(e.Argument, FileInfo())
            End If

            Dim iThreshold As Integer
            If FormPreferences.PhotoMatchClosestDateTime Then
                iThreshold = -1
            Else
                iThreshold = FormPreferences.GetPhotoMatchThreshold
            End If

            If statusForm IsNot Nothing Then Me.Invoke(New MethodInvoker(Sub() statusForm.sprgProgress.Maximum = Math.Max(1, Photos.Length)))
            e.Result = Me.LocationsTable.SetPhotos(Photos, iThreshold, AddressOf MatchPhotos.ReportProgress, 0, Me, MatchPhotos, tblPhotos, e.Argument Is Nothing)
        Catch ex As Exception
            e.Result = ex
        End Try
    End Sub

    ''' <summary>
    ''' A link column that shows its own text shows it in every row with a value or none bound (Mono's
    ''' cells do not take the column's UseColumnTextForLinkValue). A photo without a map link stays
    ''' blank.
    ''' </summary>
    Private Sub LinkColumnText_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgvPhotos.CellFormatting, dgvTracks.CellFormatting, dgvTrackSummary.CellFormatting
        If e.RowIndex < 0 Then Exit Sub
        Dim dgvlcColumn As DataGridViewLinkColumn = TryCast(CType(sender, DataGridView).Columns(e.ColumnIndex), DataGridViewLinkColumn)
        If dgvlcColumn IsNot Nothing AndAlso dgvlcColumn.UseColumnTextForLinkValue AndAlso (e.Value Is Nothing OrElse (Not IsDBNull(e.Value) AndAlso CStr(e.Value) <> "")) Then e.Value = dgvlcColumn.Text
    End Sub

End Class
