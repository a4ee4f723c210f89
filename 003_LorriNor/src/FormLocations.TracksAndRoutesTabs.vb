' Builds the column layouts for the track, route and date grids on the locations form, and starts
' the background loads that fill the tracks and routes tables. Each Set…ColumnStyles method clears
' the grid it is given and adds the columns again in a fixed order. Bound columns get their values
' by DataPropertyName from fields of whatever data source is bound later, so the grid has to be
' rebuilt this way before the data is bound. Hidden columns carry per-row key values without
' showing them. The two Initialize…Tab methods share one order: lay out the grid, block until
' LoadLocationsManualEvent is signalled, put up the shared statusForm, disable the tray menu, show
' the wait cursor, then start the BackgroundWorker.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.Threading

Partial Public Class FormLocations
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out a track summary grid from nothing. Columns.Clear comes first, so calling this again
    ''' on the same grid replaces the columns instead of adding a second set. Every visible data
    ''' column autosizes to its cells, cannot be sorted and uses a bold copy of the grid's font.
    ''' </summary>
    Private Sub SetTrackSummaryColumnStyles(ByVal dgvDataGridView As DataGridView)
        dgvDataGridView.Columns.Clear()

        ' An unbound link column that the track summary places at index 0, with no header text.
        Dim dgvlcBack As New DataGridViewLinkColumn
        With dgvlcBack
            .HeaderText = ""
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        dgvDataGridView.Columns.Add(dgvlcBack)
        ' Every row shows the column text "Back" as its link, since the column is not bound to
        ' any data. Both are set once the column is in the grid: Mono's setters walk its rows.
        dgvlcBack.UseColumnTextForLinkValue = True
        dgvlcBack.Text = "Back"

        Dim dgvtbcTrackNumber As New DataGridViewTextBoxColumn
        With dgvtbcTrackNumber
            .HeaderText = "Track #"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' Binds to the TrackNumber field of the row source. The Name lets other code find this
            ' column by name instead of by position.
            .DataPropertyName = "TrackNumber"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Name = "TrackNumber"
            ' Each column gets its own Font built from the grid's font at this moment. A later
            ' change to the grid's Font does not reach these cells.
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcTrackNumber)

        Dim dgvtbcRecordNumbers As New DataGridViewTextBoxColumn
        With dgvtbcRecordNumbers
            .HeaderText = "Record #'s"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "RecordNumbers"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcRecordNumbers)

        Dim dgvtbcDates As New DataGridViewTextBoxColumn
        With dgvtbcDates
            .HeaderText = "Dates"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "Dates"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcDates)

        Dim dgvtbcTotalDuration As New DataGridViewTextBoxColumn
        With dgvtbcTotalDuration
            .HeaderText = "Total Duration"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "TotalDuration"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcTotalDuration)

        Dim dgvtbcDistance As New DataGridViewTextBoxColumn
        With dgvtbcDistance
            .HeaderText = "Distance"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "Distance"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcDistance)

        ' Whether the Photos column is visible is copied from chkPhotosOnly.Visible only when the
        ' grid is built. A later change to that checkbox shows only after the layout is rebuilt.
        ' The column's width fits its header text alone. A null or DBNull PhotoCount displays as
        ' blank text.
        Dim dgvtbcPhotos As New DataGridViewTextBoxColumn
        With dgvtbcPhotos
            .HeaderText = "Photos"
            .Name = "Photos"
            .DataPropertyName = "PhotoCount"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .Visible = chkPhotosOnly.Visible
            .DefaultCellStyle.NullValue = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcPhotos)

        ' A hidden column that keeps each row's TrackstickTrack value available to code that reads
        ' the row. Its Name lets that code reach it as Cells("TrackstickTrack").
        Dim dgvtbcTrackstickTrack As New DataGridViewTextBoxColumn
        With dgvtbcTrackstickTrack
            .HeaderText = "TrackstickTrack"
            .DataPropertyName = "TrackstickTrack"
            .Name = "TrackstickTrack"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dgvtbcTrackstickTrack)
        ' Sets the display position of the column just added to match its position in the
        ' collection. Here eight columns exist (Back through TrackstickTrack), so both are 7, and
        ' the filler added next follows it at 8.
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        ' The filler column is unbound and takes whatever width the autosized columns leave, so
        ' the grid has no empty area on the right. A user cannot resize it. Its NullValue of a
        ' single space is what its always-empty cells display.
        Dim dgvtbcFiller As New DataGridViewTextBoxColumn
        With dgvtbcFiller
            .HeaderText = ""
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Resizable = DataGridViewTriState.False
            .DefaultCellStyle.NullValue = " "
        End With
        dgvDataGridView.Columns.Add(dgvtbcFiller)

        ' Replaces the grid's whole default header style, so every header is bold and sits at the
        ' bottom centre.
        Dim dgvcsColumnHeaderStyle As New DataGridViewCellStyle()
        With dgvcsColumnHeaderStyle
            .Alignment = DataGridViewContentAlignment.BottomCenter
            .Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.ColumnHeadersDefaultCellStyle = dgvcsColumnHeaderStyle

        ' Makes each new row as tall as the grid's visible area below the headers. For example, a
        ' 120 px grid with 25 px headers gives 95 px rows, so one summary row fills the view.
        ' RowTemplate applies only to rows created after this line, so it has to run before any
        ' data is bound.
        dgvDataGridView.RowTemplate.Height = dgvDataGridView.Height - dgvDataGridView.ColumnHeadersHeight
    End Sub

    ''' <summary>
    ''' Route counterpart of the track summary layout. It adds the Travel Dates and Travel Duration
    ''' columns, and its hidden key column is added after the filler, which makes that key column
    ''' the last of the eleven.
    ''' </summary>
    Private Sub SetRouteSummaryColumnStyles(ByVal dgvDataGridView As DataGridView)
        dgvDataGridView.Columns.Clear()

        Dim dgvlcBack As New DataGridViewLinkColumn
        With dgvlcBack
            .HeaderText = ""
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        dgvDataGridView.Columns.Add(dgvlcBack)
        ' The Back link needs the same ordering as in the track summary: the column is added to
        ' the grid before its link text is set.
        dgvlcBack.UseColumnTextForLinkValue = True
        dgvlcBack.Text = "Back"

        Dim dgvtbcRouteNumber As New DataGridViewTextBoxColumn
        With dgvtbcRouteNumber
            .HeaderText = "Route #"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "RouteNumber"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Name = "RouteNumber"
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcRouteNumber)

        Dim dgvtbcRecordNumbers As New DataGridViewTextBoxColumn
        With dgvtbcRecordNumbers
            .HeaderText = "Record #'s"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "RecordNumbers"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcRecordNumbers)

        Dim dgvtbcDates As New DataGridViewTextBoxColumn
        With dgvtbcDates
            .HeaderText = "Dates"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "Dates"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcDates)

        Dim dgvtbcTotalDuration As New DataGridViewTextBoxColumn
        With dgvtbcTotalDuration
            .HeaderText = "Total Duration"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "TotalDuration"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcTotalDuration)

        Dim dgvtbcTravelDates As New DataGridViewTextBoxColumn
        With dgvtbcTravelDates
            .HeaderText = "Travel Dates"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "TravelDates"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcTravelDates)

        Dim dgvtbcTravelDuration As New DataGridViewTextBoxColumn
        With dgvtbcTravelDuration
            .HeaderText = "Travel Duration"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "TravelDuration"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcTravelDuration)

        Dim dgvtbcDistance As New DataGridViewTextBoxColumn
        With dgvtbcDistance
            .HeaderText = "Distance"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "Distance"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcDistance)

        Dim dgvtbcPhotos As New DataGridViewTextBoxColumn
        With dgvtbcPhotos
            .HeaderText = "Photos"
            .Name = "Photos"
            .DataPropertyName = "PhotoCount"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .Visible = chkPhotosOnly.Visible
            .DefaultCellStyle.NullValue = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcPhotos)

        Dim dgvtbcFiller As New DataGridViewTextBoxColumn
        With dgvtbcFiller
            .HeaderText = ""
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Resizable = DataGridViewTriState.False
            .DefaultCellStyle.NullValue = " "
        End With
        dgvDataGridView.Columns.Add(dgvtbcFiller)

        Dim dgvtbcTrackstickRoute As New DataGridViewTextBoxColumn
        With dgvtbcTrackstickRoute
            .HeaderText = "TrackstickRoute"
            .DataPropertyName = "TrackstickRoute"
            .Name = "TrackstickRoute"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dgvtbcTrackstickRoute)
        ' After eleven columns have been added (Back, RouteNumber, RecordNumbers, Dates,
        ' TotalDuration, TravelDates, TravelDuration, Distance, Photos, filler, TrackstickRoute),
        ' the hidden route key is pinned to display index 10.
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        Dim dgvcsColumnHeaderStyle As New DataGridViewCellStyle()
        With dgvcsColumnHeaderStyle
            .Alignment = DataGridViewContentAlignment.BottomCenter
            .Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.ColumnHeadersDefaultCellStyle = dgvcsColumnHeaderStyle

        dgvDataGridView.RowTemplate.Height = dgvDataGridView.Height - dgvDataGridView.ColumnHeadersHeight
    End Sub

    ''' <summary>
    ''' Starts building the tracks table. The grid layout is set before anything else, so it is in
    ''' place when the worker's results are bound.
    ''' </summary>
    Private Sub InitializeTracksTab()
        SetTracksColumnStyles(dgvTracks)

        ' Blocks the UI thread until LoadLocationsManualEvent is set, because the tracks cannot be
        ' built before the locations are loaded. The form does not repaint while it waits.
        LoadLocationsManualEvent.WaitOne()

        ' A new status window replaces whatever statusForm referred to before. A progress maximum
        ' of 1 with a value of 0 shows an empty bar until the worker reports progress.
        statusForm = New FormStatus(Me.MdiParent, "Creating Tracks...", Nothing)
        statusForm.sprgProgress.Value = 0
        statusForm.sprgProgress.Maximum = 1
        statusForm.BringToFront()
        statusForm.Show()
        statusForm.Activate()
        statusForm.Refresh()
        ' Disables the tray context menu and sets the wait cursor before the worker starts.
        ' Neither is restored in this method.
        SystemTrayContextMenuEnabled(False)

        Me.Cursor = Cursors.WaitCursor

        ' Starts LoadTracksTables with no argument. BackgroundWorker throws
        ' InvalidOperationException if the worker is still busy from an earlier run.
        LoadTracksTables.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Lays out the per-date list. Unlike the summary layouts, most widths here are fixed or come
    ''' from FormPreferences rather than from autosizing. It adds no filler column and does not
    ''' change the row height, so rows keep the grid's default height and many can be listed.
    ''' </summary>
    Private Sub SetDatesColumnStyles(ByVal dgvDataGridView As DataGridView)
        dgvDataGridView.Columns.Clear()

        Dim dgvlcDate As New DataGridViewLinkColumn
        With dgvlcDate
            .HeaderText = "Date"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            ' The date link column is made narrower than the full date width by one time width,
            ' plus 15 px of padding. For example, a date width of 120 and a time width of 60 give
            ' 75 px.
            .Width = FormPreferences.GetDateWidth() - FormPreferences.GetTimeWidth() + 15
            .DataPropertyName = "Date"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Name = "Date"
            ' The preferred date format applies when the bound Date value is formatted for
            ' display.
            .DefaultCellStyle.Format = FormPreferences.GetDateFormat()
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        dgvDataGridView.Columns.Add(dgvlcDate)

        Dim dgvtbcTimes As New DataGridViewTextBoxColumn
        With dgvtbcTimes
            .HeaderText = "Time Period"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            ' Room for two time values plus 10 px of padding. With a time width of 60 this gives
            ' 130 px.
            .Width = FormPreferences.GetTimeWidth() * 2 + 10
            .DataPropertyName = "Times"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        dgvDataGridView.Columns.Add(dgvtbcTimes)

        Dim dgvtbcRecordNumbers As New DataGridViewTextBoxColumn
        With dgvtbcRecordNumbers
            .HeaderText = "Record #'s"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 100
            .DataPropertyName = "RecordNumbers"
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        dgvDataGridView.Columns.Add(dgvtbcRecordNumbers)

        Dim dgvtbcTotalDuration As New DataGridViewTextBoxColumn
        With dgvtbcTotalDuration
            .HeaderText = "Total Duration"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .DataPropertyName = "TotalDuration"
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        dgvDataGridView.Columns.Add(dgvtbcTotalDuration)

        Dim dgvtbcDistance As New DataGridViewTextBoxColumn
        With dgvtbcDistance
            .HeaderText = "Distance"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 90
            .DataPropertyName = "Distance"
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        dgvDataGridView.Columns.Add(dgvtbcDistance)

        ' A hidden DateString column, named so that code can read each row's date key by name.
        Dim dgvtbcDateString As New DataGridViewTextBoxColumn
        With dgvtbcDateString
            .HeaderText = "DateString"
            .DataPropertyName = "DateString"
            .Name = "DateString"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dgvtbcDateString)

        Dim dgvtbcPhotos As New DataGridViewTextBoxColumn
        With dgvtbcPhotos
            .HeaderText = "Photos"
            .Name = "Photos"
            .DataPropertyName = "PhotoCount"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            ' As in the other layouts, the Photos column follows chkPhotosOnly.Visible only as it
            ' is when this method runs.
            .Visible = chkPhotosOnly.Visible
            .DefaultCellStyle.NullValue = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        dgvDataGridView.Columns.Add(dgvtbcPhotos)

        Dim dgvcsColumnHeaderStyle As New DataGridViewCellStyle()
        dgvcsColumnHeaderStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        dgvcsColumnHeaderStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        dgvDataGridView.ColumnHeadersDefaultCellStyle = dgvcsColumnHeaderStyle
    End Sub

    ''' <summary>
    ''' Lays out the single-date summary grid in the same style as the track and route summaries: a
    ''' Back link, bold autosized data columns, a filler column, and rows sized to fill the grid.
    ''' </summary>
    Private Sub SetDateSummaryColumnStyles(ByVal dgvDataGridView As DataGridView)
        dgvDataGridView.Columns.Clear()

        Dim dgvlcBack As New DataGridViewLinkColumn
        With dgvlcBack
            .HeaderText = ""
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        dgvDataGridView.Columns.Add(dgvlcBack)
        dgvlcBack.UseColumnTextForLinkValue = True
        dgvlcBack.Text = "Back"

        Dim dgvtbcDate As New DataGridViewTextBoxColumn
        With dgvtbcDate
            .HeaderText = "Date"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' AutoSizeMode is AllCells, so the displayed width comes from the cell contents. The
            ' date format for this column is read from the FormPreferences.DateFormat member.
            .Width = FormPreferences.GetDateWidth()
            .DataPropertyName = "Date"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Name = "Date"
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
            .DefaultCellStyle.Format = FormPreferences.DateFormat
        End With
        dgvDataGridView.Columns.Add(dgvtbcDate)

        Dim dgvtbcTimes As New DataGridViewTextBoxColumn
        With dgvtbcTimes
            .HeaderText = "Time Period"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "Times"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcTimes)

        Dim dgvtbcRecordNumbers As New DataGridViewTextBoxColumn
        With dgvtbcRecordNumbers
            .HeaderText = "Record #'s"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "RecordNumbers"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcRecordNumbers)

        Dim dgvtbcTotalDuration As New DataGridViewTextBoxColumn
        With dgvtbcTotalDuration
            .HeaderText = "Total Duration"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "TotalDuration"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcTotalDuration)

        Dim dgvtbcDistance As New DataGridViewTextBoxColumn
        With dgvtbcDistance
            .HeaderText = "Distance"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .DataPropertyName = "Distance"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcDistance)

        ' This hidden DateString column is given no Name. Code that needs it has to use its
        ' position, index 6 (Back 0, Date 1, Times 2, RecordNumbers 3, TotalDuration 4, Distance
        ' 5).
        Dim dgvtbcDateString As New DataGridViewTextBoxColumn
        With dgvtbcDateString
            .HeaderText = "DateString"
            .DataPropertyName = "DateString"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dgvtbcDateString)

        Dim dgvtbcPhotos As New DataGridViewTextBoxColumn
        With dgvtbcPhotos
            .HeaderText = "Photos"
            .Name = "Photos"
            .DataPropertyName = "PhotoCount"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .Visible = chkPhotosOnly.Visible
            .DefaultCellStyle.NullValue = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.Columns.Add(dgvtbcPhotos)

        Dim dgvtbcFiller As New DataGridViewTextBoxColumn
        With dgvtbcFiller
            .HeaderText = ""
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Resizable = DataGridViewTriState.False
            .DefaultCellStyle.NullValue = " "
        End With
        dgvDataGridView.Columns.Add(dgvtbcFiller)

        Dim dgvcsColumnHeaderStyle As New DataGridViewCellStyle()
        With dgvcsColumnHeaderStyle
            .Alignment = DataGridViewContentAlignment.BottomCenter
            .Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        End With
        dgvDataGridView.ColumnHeadersDefaultCellStyle = dgvcsColumnHeaderStyle

        ' As in the other summaries, one row fills the visible area under the headers. This must
        ' be set before the rows are created.
        dgvDataGridView.RowTemplate.Height = dgvDataGridView.Height - dgvDataGridView.ColumnHeadersHeight
    End Sub

    ''' <summary>
    ''' Starts building the routes table, in the same order as the tracks tab: lay out the grid,
    ''' wait for the locations, show the status window, then start the worker.
    ''' </summary>
    Private Sub InitializeRoutesTab()
        SetRoutesColumnStyles(dgvRoutes)

        LoadLocationsManualEvent.WaitOne()

        ' The CType gives Nothing the BackgroundWorker type, which fixes the FormStatus
        ' constructor overload that is called. Because the description is not passed in, it is set
        ' on the label afterwards.
        statusForm = New FormStatus(Me.MdiParent, CType(Nothing, System.ComponentModel.BackgroundWorker))
        statusForm.lblDescription.Text = "Creating Routes..."
        statusForm.sprgProgress.Value = 0
        statusForm.sprgProgress.Maximum = 1
        statusForm.BringToFront()
        statusForm.Show()
        statusForm.Activate()
        statusForm.Refresh()
        SystemTrayContextMenuEnabled(False)

        Me.Cursor = Cursors.WaitCursor

        ' The route threshold is read from the trackbar at this moment and reaches the worker as
        ' DoWorkEventArgs.Argument. Moving the slider later does not change this run.
        LoadRoutesTables.RunWorkerAsync(trbarRouteThreshold.Value)

        ' Once routes have been built, the reload button offers to recalculate them. The ampersand
        ' makes Alt+R its access key.
        btnReloadRoutes.Text = "&Recalculate Routes"
    End Sub

End Class
