' Drives the tracks tab of the photo properties form and starts photo matching and geotagging. The
' tracks grid is bound either to the DataSet's "Tracks" table or to a DataView of "Locations"
' filtered to one track. Link clicks and double-clicks switch between the two views, and a one-row
' summary grid with a "Back" link is shown above the locations. UpdateStatus wording depends on
' which kind of source is bound. Matching and geotagging each show a status form, set a wait
' cursor and start a BackgroundWorker; the matching completion handler closes the status form and
' restores the cursor and tray menu.
Imports System.IO
Imports System.Windows.Forms
Imports Trackstick_IO

Partial Public Class FormPhotoProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the summary grid's columns from scratch, so calling it again never duplicates them.
    ''' After the link column, the data columns bind by DataPropertyName in the same order
    ''' GetTrackRow fills its array: TrackNumber, RecordNumbers, Dates, TotalDuration, Distance,
    ''' PhotoCount, TrackstickTrack. Hidden columns still bind and carry their values. A Fill spacer
    ''' at the end takes up the leftover width.
    ''' </summary>
    Private Sub SetTrackSummaryColumnStyles(ByVal dgvDataGridView As DataGridView)

        dgvDataGridView.Columns.Clear()

        Dim cRowLink As New DataGridViewLinkColumn
        With cRowLink
            .HeaderText = ""
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
            ' Wide enough for "Back" where the grid sizes the column by its bound value (Mono).
            .MinimumWidth = 40
        End With
        dgvDataGridView.Columns.Add(cRowLink)
        ' Text is set after the column is added, and UseColumnTextForLinkValue makes every cell
        ' show "Back" whatever it is bound to; the click handler tests for exactly that text.
        cRowLink.Text = "Back"
        cRowLink.UseColumnTextForLinkValue = True

        Dim cTrackNumber As New DataGridViewTextBoxColumn
        With cTrackNumber
            .HeaderText = "Track #"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "TrackNumber"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Name = "TrackNumber"
        End With
        cTrackNumber.DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        dgvDataGridView.Columns.Add(cTrackNumber)

        Dim cRecordNumbers As New DataGridViewTextBoxColumn
        With cRecordNumbers
            .HeaderText = "Record #'s"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "RecordNumbers"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = False
        End With
        cRecordNumbers.DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        dgvDataGridView.Columns.Add(cRecordNumbers)

        Dim cDates As New DataGridViewTextBoxColumn
        With cDates
            .HeaderText = "Dates"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "Dates"
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        cDates.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        cDates.DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        dgvDataGridView.Columns.Add(cDates)

        Dim cDuration As New DataGridViewTextBoxColumn
        With cDuration
            .HeaderText = "Total Duration"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "TotalDuration"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = False
        End With
        cDuration.DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        dgvDataGridView.Columns.Add(cDuration)

        Dim cDistance As New DataGridViewTextBoxColumn
        With cDistance
            .HeaderText = "Distance"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "Distance"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = False
        End With
        cDistance.DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        dgvDataGridView.Columns.Add(cDistance)

        Dim cPhotos As New DataGridViewTextBoxColumn
        With cPhotos
            .HeaderText = "Photos"
            .Name = "Photos"
            .DataPropertyName = "PhotoCount"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .Visible = False
            .DefaultCellStyle.NullValue = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        cPhotos.DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        dgvDataGridView.Columns.Add(cPhotos)

        Dim cTrackstickTrack As New DataGridViewTextBoxColumn
        With cTrackstickTrack
            .HeaderText = "TrackstickTrack"
            .DataPropertyName = "TrackstickTrack"
            .Name = "TrackstickTrack"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(cTrackstickTrack)
        ' Puts the hidden TrackstickTrack column last in display order at this point, before the
        ' spacer is added after it.
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        Dim cSpacer As New DataGridViewTextBoxColumn
        With cSpacer
            .HeaderText = ""
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Resizable = DataGridViewTriState.False
        End With
        ' The spacer is unbound, so its cells are always null; a single space makes them paint
        ' blank instead of showing the grid's default null text.
        cSpacer.DefaultCellStyle.NullValue = " "
        dgvDataGridView.Columns.Add(cSpacer)

        Dim dgvTrackSummaryHeaderStyle As New DataGridViewCellStyle()
        dgvTrackSummaryHeaderStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        dgvTrackSummaryHeaderStyle.Font = New Font(dgvDataGridView.DefaultCellStyle.Font, FontStyle.Bold)
        dgvDataGridView.ColumnHeadersDefaultCellStyle = dgvTrackSummaryHeaderStyle
        ' Each row is as tall as the grid minus its header, so the single filtered track row fills
        ' the visible area; this uses the grid's height at the time of the call.
        dgvDataGridView.RowTemplate.Height = dgvDataGridView.Height - dgvDataGridView.ColumnHeadersHeight

    End Sub

    ''' <summary>
    ''' Shared builder for one track's row values, turning a TrackstickTrack into the seven values
    ''' the summary columns expect. It reads the first and last locations, formats a date range from
    ''' them and asks the track for its duration, distance and photo names.
    ''' </summary>
    Public Shared Function GetTrackRow(ByVal TrackNumber As Integer, ByVal Track As TrackstickTrack) As Object()

        Dim strFormatTimestamp As String
        Dim first, last As TrackstickLocation
        ' The preference decides whether the range starts at the power-on record or at the first
        ' recorded location; a track of a power-on record alone starts there.
        If FormPreferences.DisplayPowerOnRecords Or Track.First Is Nothing Then
            first = Track.PowerOn
        Else
            first = Track.First
        End If
        last = Track.Last
        Dim PhotoCount As Integer
        Dim sFirstDateTime, sLastDateTime As String

        ' An upper bound of 6 gives seven slots, 0 to 6; row_index reaches 6 on the last
        ' assignment, so adding a value means growing this bound too.
        Dim track_row(6) As Object
        Dim row_index As Integer = 0

        'Set track number
        track_row(row_index) = TrackNumber
        row_index += 1

        'Set record numbers
        track_row(row_index) = CStr(first.RecordNumber) + " - " + CStr(last.RecordNumber)
        row_index += 1

        'Set photo date
        strFormatTimestamp = first.DateFormat & " "
        ' A "tt" in the location's time format chooses a 12-hour clock with AM/PM, otherwise
        ' 24-hour; seconds are always shown. For example, DateFormat "MM/dd/yyyy" with TimeFormat
        ' "h:mm tt" gives "MM/dd/yyyy hh:mm:ss tt".
        If first.TimeFormat.Contains("tt") Then
            strFormatTimestamp += "hh:mm:ss tt"
        Else
            strFormatTimestamp += "HH:mm:ss"
        End If
        sFirstDateTime = Format(first.DateTimeEstimate, strFormatTimestamp)
        strFormatTimestamp = last.DateFormat & " "
        If last.TimeFormat.Contains("tt") Then
            strFormatTimestamp += "hh:mm:ss tt"
        Else
            strFormatTimestamp += "HH:mm:ss"
        End If
        ' The end of the range is the last location's estimated time plus its Duration in minutes.
        ' A last fix at 10:00 with Duration 15 shows as 10:15:00, so the range covers the time
        ' spent at the final location.
        sLastDateTime = Format(last.DateTimeEstimate.AddMinutes(last.Duration), strFormatTimestamp)
        track_row(row_index) = sFirstDateTime + " - " + sLastDateTime
        row_index += 1

        'Set total duration
        track_row(row_index) = Track.GetDuration
        row_index += 1

        'Set total distance
        track_row(row_index) = Track.GetDistance()
        row_index += 1

        'Set photo count
        PhotoCount = Track.GetPhotoNames.Count
        track_row(row_index) = PhotoCount
        row_index += 1

        'Set track itself
        track_row(row_index) = Track

        Return track_row

    End Function

    ''' <summary>
    ''' Shared by both grids and acting only on link columns and data rows (row -1 is the header). A
    ''' grid bound to a DataView is either the location list or the summary grid: "Back" returns to
    ''' the track list, and a MapLink cell opens its URL. A grid bound to the DataSet is the track
    ''' list, and the clicked link's value is used as the track to open.
    ''' </summary>
    Private Sub dgvTracks_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvTrackSummary.CellContentClick, dgvTracks.CellContentClick

        Try
            If Not TypeOf sender Is DataGridView Then Exit Sub
            With DirectCast(sender, DataGridView)
                If Not TypeOf .Columns(e.ColumnIndex) Is DataGridViewLinkColumn Then Exit Sub
                If e.RowIndex = -1 Then Exit Sub

                If TypeOf .DataSource Is DataView Then
                    ' FormattedValue is compared with "Back" as text; in the summary grid every
                    ' link cell shows that word because of UseColumnTextForLinkValue.
                    If .Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue = "Back" Then
                        Call NavigateToParentRows()

                    Else

                        ' MultiSelect is turned off while the link is handled and turned back on
                        ' afterwards, and then the clicked row is selected.
                        .MultiSelect = False
                        Select Case .Columns(e.ColumnIndex).Name
                            Case "MapLink"

                                Dim sMapLink As String = .Rows(e.RowIndex).Cells("MapLinkURL").Value
                                Try
                                    ' The quoted URL goes to the shell, which opens it with the
                                    ' default handler; if that throws, the same quoted URL is
                                    ' passed as an argument to iexplore.exe instead.
                                    Process.Start(Chr(34) & sMapLink & Chr(34))
                                Catch ex As Exception
                                    Process.Start("iexplore.exe", Chr(34) & sMapLink & Chr(34))
                                End Try

                        End Select
                        .MultiSelect = True
                        .Rows(e.RowIndex).Selected = True

                    End If

                ElseIf TypeOf .DataSource Is DataSet Then
                    ' The link cell's value becomes the filter key in NavigateToChildRows, so this
                    ' column must hold the track number.
                    Call NavigateToChildRows(.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)

                End If

            End With

        Catch ex As Exception
            ' Any failure in the handler, including a bad filter or a failed launch, ends up in a
            ' message box and is not thrown on.
            SharedMainThreadMessageBox(Me.MdiParent, ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' Returns the tracks grid to the track list. The grid is unbound first so
    ''' SetTracksColumnStyles can rebuild its columns with no source attached. Then it is rebound to
    ''' the DataSet, which is the state UpdateStatus and the click handlers read as "track list".
    ''' The summary grid is cleared and hidden. The table panel stays hidden with layout suspended
    ''' during the swap and is shown again at the end.
    ''' </summary>
    Private Sub NavigateToParentRows()

        'Set the track location data view not visible and clean it up
        dgvTracks.DataSource = Nothing
        SetTracksColumnStyles(dgvTracks)
        lblLocations.BorderStyle = BorderStyle.None
        lblLocations.Visible = False
        tblTracks.Visible = False
        tblTracks.SuspendLayout()

        'Set the track data view back to displaying tracks
        dgvTracks.DataSource = TrackLocationsDataSet
        dgvTracks.DataMember = "Tracks"
        dgvTracks.Cursor = Cursors.Default
        ' Called after rebinding so the status bar counts tracks and not the locations that were
        ' shown before.
        UpdateStatus()
        dgvTracks.ResumeLayout()

        'Set the track summary data view visibility
        dgvTrackSummary.DataSource = Nothing
        dgvTrackSummary.Visible = False
        lblLocations.BorderStyle = BorderStyle.FixedSingle
        lblLocations.Visible = True
        tblTracks.Visible = True
        tblTracks.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Opens one track's locations. PrimaryKeyID is put straight into a RowFilter expression, so
    ''' "3" gives "TrackNumber = 3". An empty or non-numeric value makes an invalid expression, and
    ''' setting RowFilter then throws; the link handler catches this, but the double-click handler
    ''' does not.
    ''' </summary>
    Private Sub NavigateToChildRows(ByVal PrimaryKeyID As String)

        'Set the track summary column styles
        SetTrackSummaryColumnStyles(dgvTrackSummary)

        'Set the track data view visibility
        tblTracks.Visible = False

        'Set the track location data view
        Dim ds As DataView = New DataView(TrackLocationsDataSet.Tables("Locations"))
        ds.RowFilter = "TrackNumber = " + PrimaryKeyID
        ' Locations are ordered by date, then record number, then power status, all ascending.
        ds.Sort = "Date ASC, RecordNumber ASC, PowerStatus ASC"
        ' Binding a DataView here is what UpdateStatus and the click handlers take as the
        ' locations view.
        dgvTracks.DataSource = ds
        SetLocationsColumnStyles(dgvTracks)
        dgvTracks.Columns("MapLink").DisplayIndex = dgvTracks.Columns.Count - 1 'Place the column at the far right of the datagridview
        dgvTracks.Columns(0).Visible = False
        UpdateStatus()

        'Set the track summary data view visibility
        dgvTrackSummary.Visible = True
        ' A second DataView over "Tracks" with the same filter gives the summary grid only the
        ' selected track's row. Because that grid is bound to a DataView, its "Back" link goes to
        ' NavigateToParentRows.
        Dim tracks As DataView = New DataView(TrackLocationsDataSet.Tables("Tracks"))
        tracks.RowFilter = ds.RowFilter
        dgvTrackSummary.DataSource = tracks
        dgvTrackSummary.Cursor = Cursors.Default
        lblLocations.Visible = True
        tblTracks.Visible = True
        ' Runs after binding and showing the grid, when the horizontal scrollbar's visibility
        ' reflects the new content.
        AdjustDataGridViewSummary()
        dgvTracks.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Finds the summary grid's horizontal scrollbar among its child controls. When it is visible,
    ''' the rows get bottom padding equal to the system scrollbar height, so text in the full-height
    ''' row is not hidden behind it. The 5-pixel left padding is applied in both cases.
    ''' </summary>
    Private Sub AdjustDataGridViewSummary()

        With dgvTrackSummary

            For Each ctl As Control In .Controls
                If TypeOf ctl Is HScrollBar Then
                    If ctl.Visible Then
                        .RowsDefaultCellStyle.Padding = New Padding(5, 0, 0, SystemInformation.HorizontalScrollBarHeight)
                    Else
                        .RowsDefaultCellStyle.Padding = New Padding(5, 0, 0, 0)
                    End If

                End If

            Next

        End With

    End Sub

    ''' <summary>
    ''' Double-click opens a track only from the track list (DataSet bound) and reads the
    ''' TrackNumber cell by name, not the clicked cell; header clicks (row -1) are ignored.
    ''' </summary>
    Private Sub dgvTracks_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvTracks.CellDoubleClick
        If Not TypeOf sender Is DataGridView Then Exit Sub
        If e.RowIndex = -1 Then Exit Sub
        With DirectCast(sender, DataGridView)
            If TypeOf .DataSource Is DataSet Then
                Call NavigateToChildRows(.Rows(e.RowIndex).Cells("TrackNumber").Value)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes a count with a singular or plural noun to the status bar. Tab 0 counts photo table
    ''' rows. Tab 1 picks its noun from the bound source: DataSet or no source gives "tracks", and
    ''' DataView gives "locations". Any other tab leaves the text as it was. For example, 1 row
    ''' gives "1 track" and 0 rows gives "0 tracks".
    ''' </summary>
    Private Sub UpdateStatus()

        Select Case tabPhotoProperties.SelectedIndex
            Case 0 'Photo summary datagridview
                ToolStripStatusLabelPhotos.Text = CStr(tblPhotos.Rows.Count) & " photo" & IIf(tblPhotos.Rows.Count = 1, "", "s")
            Case 1 'Track/location view
                If TypeOf dgvTracks.DataSource Is DataSet Then
                    Dim iTracks As Integer = dgvTracks.Rows.Count
                    ToolStripStatusLabelPhotos.Text = CStr(iTracks) & " track" & IIf(iTracks = 1, "", "s")
                ElseIf TypeOf dgvTracks.DataSource Is DataView Then
                    ToolStripStatusLabelPhotos.Text = CStr(dgvTracks.Rows.Count) & " location" & IIf(dgvTracks.Rows.Count = 1, "", "s")
                ElseIf dgvTracks.DataSource Is Nothing Then
                    ToolStripStatusLabelPhotos.Text = CStr(dgvTracks.Rows.Count) & " track" & IIf(dgvTracks.Rows.Count = 1, "", "s")
                End If
        End Select

    End Sub

    Private Sub tabPhotoProperties_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabPhotoProperties.SelectedIndexChanged
        Call UpdateStatus()
    End Sub

    ''' <summary>
    ''' The worker's reported percentage goes straight to the status bar's Value, and the photo grid
    ''' is repainted on each report.
    ''' </summary>
    Private Sub MatchPhotos_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles MatchPhotos.ProgressChanged
        If Not statusForm Is Nothing Then statusForm.sprgProgress.Value = e.ProgressPercentage
        dgvPhotos.Refresh()
    End Sub

    ''' <summary>
    ''' Reads the worker's Result by type: an Exception is shown as an error, an Integer of 0 gets a
    ''' "no match" message unless the user cancelled, and a positive Integer enables Geotag and
    ''' switches to the photo tab. Any other result only gets the cleanup at the end. The cursor and
    ''' tray menu are restored on every path.
    ''' </summary>
    Private Sub MatchPhotos_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles MatchPhotos.RunWorkerCompleted

        If Not statusForm Is Nothing Then
            If statusForm.Visible Then
                If Not TypeOf e.Result Is Exception And statusForm.Cancelled = False Then
                    ' Before closing after a successful, uncancelled run, the bar is set to full;
                    ' a Maximum of 0 is raised to 1 so that full is a visible non-zero value.
                    If statusForm.sprgProgress.Maximum = 0 Then statusForm.sprgProgress.Maximum = 1
                    statusForm.sprgProgress.Value = statusForm.sprgProgress.Maximum
                    statusForm.Refresh()
                End If
                statusForm.Close()
            End If
        End If

        If TypeOf e.Result Is Exception Then
            Dim exceptionResult As Exception = e.Result
            SharedMainThreadMessageBox(Me.MdiParent, "Unable to match photos: " & vbCrLf & vbCrLf & exceptionResult.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        ElseIf TypeOf e.Result Is Integer AndAlso CInt(e.Result) = 0 Then
            Dim strNoLocationsFound As String = "No photos matched any of the recorded locations."
            If statusForm.Cancelled = False Then SharedMainThreadMessageBox(Me.MdiParent, strNoLocationsFound, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ElseIf TypeOf e.Result Is Integer AndAlso CInt(e.Result) > 0 Then
            Me.ToolStripBtnGeotag.Enabled = True
            Me.tabPhotoProperties.SelectedIndex = 0

        End If

        dgvPhotos.Refresh()
        Cursor = Cursors.Default
        frmMain.SystemTrayContextMenuEnabled(True)

    End Sub

    ''' <summary>
    ''' Starts matching with no argument to the worker. The status bar starts at 0 of 1 until
    ''' progress comes in. If RunWorkerAsync throws, for example because the worker is already
    ''' running, the error is shown but the status form stays open.
    ''' </summary>
    Private Sub InitializePhotoMatch()
        Try
            statusForm = New FormStatus(Me, "Matching photos...", MatchPhotos)
            statusForm.sprgProgress.Value = 0
            statusForm.sprgProgress.Maximum = 1
            statusForm.BringToFront()
            statusForm.Show()
            statusForm.Activate()
            statusForm.Refresh()
            frmMain.SystemTrayContextMenuEnabled(False)
            Me.Cursor = Cursors.WaitCursor
            MatchPhotos.RunWorkerAsync()
        Catch ex As Exception
            SharedMainThreadMessageBox(Me.MdiParent, ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Same start-up as the overload without arguments, but it passes the given files to the worker
    ''' as its argument and leaves the tray menu as it is.
    ''' </summary>
    Private Sub InitializePhotoMatch(ByVal Photos() As FileInfo)
        Try
            statusForm = New FormStatus(Me, "Matching photos...", MatchPhotos)
            statusForm.sprgProgress.Value = 0
            statusForm.sprgProgress.Maximum = 1
            statusForm.BringToFront()
            statusForm.Show()
            statusForm.Activate()
            statusForm.Refresh()
            Cursor = Cursors.WaitCursor
            MatchPhotos.RunWorkerAsync(Photos)
        Catch ex As Exception
            SharedMainThreadMessageBox(Me.MdiParent, ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub ToolStripBtnMatchPhotosWithLogFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripBtnMatchPhotosWithLogFile.Click
        Call InitializePhotoMatch()
    End Sub

    Private Sub ToolStripBtnBrowsePhotos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripBtnBrowsePhotos.Click
        Call FormPhotoViewerShow()
    End Sub

    Private Sub FormPhotoViewerShow()

        ' GPXLocations starts empty and is handed to the viewer together with the photo locations
        ' taken from the photo table.
        Dim PhotosLocations As TrackstickLocations = tblPhotos.GetPhotosLocations(Nothing, False), GPXLocations As New TrackstickLocations
        Dim frmPhotoViewer As New FormPhotoViewer(PhotosLocations, GPXLocations, True)
        ' The view options panel is hidden when the GPX collection is still empty after the viewer
        ' has been built.
        If GPXLocations.Count < 1 Then frmPhotoViewer.FlowLayoutPanelViewOptions.Visible = False
        frmMain.SystemTrayContextMenuEnabled(False)
        frmPhotoViewer.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here; the
        ' tray menu stays disabled while the dialog is open.
        frmPhotoViewer.Dispose()
        frmMain.SystemTrayContextMenuEnabled(True)

    End Sub


    ''' <summary>
    ''' Geotags photos whose locations are valid and changed. It exits early when there are none.
    ''' Otherwise it shows the geotag dialog with the total byte size, and after OK it reads every
    ''' option while the dialog's controls still hold their values. It then shows a status form
    ''' sized to the photo count and starts the GeotagPhotos worker with the options packed by
    ''' position.
    ''' </summary>
    Private Sub InitializeGeotagging()

        'Filter photos with valid locations
        Dim PhotosLocations As TrackstickLocations = tblPhotos.GetValidDirtyPhotosLocations(Nothing, False)

        'Proceed with geotagging only if filtered photos matching the current location filter exist
        If PhotosLocations.Count < 1 Then
            MsgBox("No photo(s) have any new location information to geotag.", _
                   MsgBoxStyle.ApplicationModal Or MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, _
                   Nothing)
            Exit Sub
        End If

        'Set the total size of all photos being tagged
        frmGeotag.AllPhotosBytes = PhotosLocations.GetPhotosSizeBytes
        frmGeotag.FilteredPhotosBytes = 0

        'Show the geotagging form and determine whether to proceed with geotagging
        frmGeotag.ShowDialog(Me)

        ' All dialog values are read after the dialog closes, and only when the result is
        ' OK.
        If frmGeotag.Result <> DialogResult.OK Then Exit Sub
        Dim OutputDirectory As New DirectoryInfo(frmGeotag.txtOutputDirectory.Text)

        'Geotagging parameters
        Dim SetDirection As Boolean = FormPreferences.PhotoSetDirection
        Dim SetOnlyMatchedPhotos As Boolean = frmGeotag.optAllMatchedPhotos.Checked

        'Upload parameters
        Dim upload As Boolean = frmGeotag.chkUploadToFlickr.Checked
        Dim privacy_public As Boolean = frmGeotag.optPrivacyPublic.Checked
        Dim privacy_family As Boolean = frmGeotag.chkFamily.Checked
        Dim privacy_friends As Boolean = frmGeotag.chkFriends.Checked
        Dim content_type As FlickrNet.ContentType = FlickrNet.ContentType.Photo
        Dim safety_level As FlickrNet.SafetyLevel

        If frmGeotag.optSafe.Checked Then
            safety_level = FlickrNet.SafetyLevel.Safe
        ElseIf frmGeotag.optModerate.Checked Then
            safety_level = FlickrNet.SafetyLevel.Moderate
        ElseIf frmGeotag.optRestricted.Checked Then
            safety_level = FlickrNet.SafetyLevel.Restricted
        Else
            ' Assigning Nothing to an enum variable gives its zero value, which is what the worker
            ' receives when no safety option is checked.
            safety_level = Nothing
        End If

        Dim hidden_level As FlickrNet.HiddenFromSearch

        If frmGeotag.chkHidePhotosFromPublicSearches.Checked Then
            hidden_level = FlickrNet.HiddenFromSearch.Hidden
        Else
            hidden_level = FlickrNet.HiddenFromSearch.Visible
        End If

        'Set values from flickr form
        Dim photoset_id As String = frmGeotag.FlickrPhotosetID
        Dim set_name As String = frmGeotag.FlickrSetName
        Dim set_description As String = frmGeotag.FlickrSetDescription
        Dim resize_pixels As Integer = frmGeotag.FlickrResizePixels

        'Set Watermark parameters
        Dim watermark_photo As Boolean = frmGeotag.chkWatermarkPhoto.Checked
        Dim watermark_bottom As Boolean = frmGeotag.optWatermarkBottom.Checked

        Dim Locations As TrackstickLocations = PhotosLocations

        'Create a new worker status form
        statusForm = New FormStatus(frmMain, "Geotagging photos...", GeotagPhotos)

        'Reset the status form values to zeros
        statusForm.sprgProgress.Value = 0
        ' This is a second empty check, by photo name count. If it fails, the status form already
        ' built is never shown and the method returns.
        Dim PhotoCount As Integer = Locations.GetPhotoNames.Count
        If PhotoCount > 0 Then
            statusForm.sprgProgress.Maximum = PhotoCount
        Else
            Dim strNoPhotosFound As String = "There are no photos matching the currently filtered locations."
            MsgBox(strNoPhotosFound, MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If

        statusForm.BringToFront()
        statusForm.Show()
        statusForm.Activate()
        statusForm.Refresh()
        frmMain.SystemTrayContextMenuEnabled(False)
        Me.Cursor = Cursors.WaitCursor

        'Create argument object holders
        Dim args(16) As Object

        'Create arguments to pass to the background worker
        args(0) = Locations
        args(1) = OutputDirectory
        args(2) = SetDirection
        args(3) = SetOnlyMatchedPhotos

        args(4) = upload
        args(5) = privacy_public
        args(6) = privacy_family
        args(7) = privacy_friends
        args(8) = content_type
        args(9) = safety_level
        args(10) = hidden_level
        args(11) = photoset_id
        args(12) = set_name
        args(13) = set_description

        args(14) = resize_pixels

        args(15) = watermark_photo
        ' Last slot; the whole array becomes the worker's single argument when
        ' GeotagPhotos.RunWorkerAsync is called next.
        args(16) = watermark_bottom

        'Run the background worker
        GeotagPhotos.RunWorkerAsync(args)

    End Sub

End Class
