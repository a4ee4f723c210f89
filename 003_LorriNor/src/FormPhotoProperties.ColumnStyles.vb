' Builds the column layouts for two grids on the photo properties form. One grid lists location
' records and the other lists tracks. Each method clears the grid's columns and adds new ones
' whose DataPropertyName must match property or field names on whatever data source is bound
' afterwards, since unmatched columns stay empty. The location layout reads FormPreferences (date
' format and width, time format, latitude/longitude and altitude visibility, map link label) and
' the form's sGPSLogFileName, so those must hold their final values before it runs. Many columns
' are added hidden, so their bound values still sit in each row's cells.
Imports System
Imports System.IO

Imports ElbeVex
Imports TrackstickIO
Imports FlickrNet

Partial Public Class FormPhotoProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the location grid, adding every column in one fixed sequence and styling the header
    ''' row last; calling it again rebuilds the layout from scratch.
    ''' </summary>
    Private Sub SetLocationsColumnStyles(ByVal dgvDataGridView As DataGridView)
        Dim dcColumn As DataGridViewColumn

        ' Clearing first keeps repeated calls from stacking a second set of columns onto the grid.
        dgvDataGridView.Columns.Clear()

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Rec #"
            .DataPropertyName = "RecordNumber"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        ' Count - 1 is the index of the column just added, so each column's display position is
        ' pinned to its add order, and the on-screen order follows the order of this code.
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Date"
            .DataPropertyName = "DateTimeEstimate"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            ' The width comes from the preference date width plus 10 pixels of padding, and
            ' AutoSizeMode None above keeps the grid from resizing it.
            .Width = FormPreferences.GetDateWidth() + 10
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        With dcColumn.DefaultCellStyle
            .Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Null or missing dates show "----" instead of an empty cell.
            .NullValue = "----"
            ' The pattern is the preferred date format, a space, then a time part. If the
            ' preferred time format contains "tt", the time part is 12-hour with an AM/PM marker,
            ' otherwise 24-hour. For example, DateFormat "yyyy-MM-dd" with TimeFormat "h:mm tt"
            ' gives "yyyy-MM-dd hh:mm:ss tt". Seconds are always shown, whatever else TimeFormat
            ' holds.
            .Format = FormPreferences.DateFormat & " "
            If FormPreferences.TimeFormat.Contains("tt") Then
                .Format &= "hh:mm:ss tt"
            Else
                .Format &= "HH:mm:ss"
            End If
        End With

        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Latitude"
            .DataPropertyName = "Latitude"
            ' Setting Name lets the column be looked up as Columns("Latitude"), and visibility
            ' follows the preference. Longitude below does the same so both move together.
            .Name = "Latitude"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 78
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = FormPreferences.LatLongVisible
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Longitude"
            .DataPropertyName = "Longitude"
            .Name = "Longitude"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 78
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = FormPreferences.LatLongVisible
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Altitude"
            .DataPropertyName = "Altitude"
            ' ColumnHeader autosizing fits the width to the header text only, not to the altitude
            ' values.
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = FormPreferences.AltitudeVisible
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Temp"
            .DataPropertyName = "Temp"
            .Visible = False
            ' The Name "Temperature" differs from the header and bound property "Temp", so a
            ' lookup by name must use "Temperature".
            .Name = "Temperature"
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Status"
            .DataPropertyName = "Status"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 135
            .SortMode = DataGridViewColumnSortMode.NotSortable
            ' Status is shown only when the log file's extension is ".TSF" in any letter case,
            ' since UCase normalises it first. A name with any other extension, or with none,
            ' hides the column.
            If UCase(Path.GetExtension(Me.sGPSLogFileName)) = ".TSF" Then
                .Visible = True
            Else
                .Visible = False
            End If
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Speed"
            .DataPropertyName = "Speed"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Course"
            .DataPropertyName = "Course"
            .Name = "Course"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            ' A new DefaultCellStyle is assigned before the block below sets centring and the
            ' "----" null text on it.
            .DefaultCellStyle = New DataGridViewCellStyle()
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        With dcColumn.DefaultCellStyle
            .Alignment = DataGridViewContentAlignment.MiddleCenter
            .NullValue = "----"
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Duration"
            .DataPropertyName = "Duration"
            ' Duration, like Speed above, is bound but hidden, so it has no width or sort settings
            ' of its own.
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "GPS Fix"
            .DataPropertyName = "GPSFix"
            ' The cell template is replaced with a fresh text box cell, and the style is replaced
            ' with an empty one, before both are configured.
            .CellTemplate = New DataGridViewTextBoxCell
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .DefaultCellStyle = New DataGridViewCellStyle()
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = False
        End With
        With dcColumn.DefaultCellStyle
            .Alignment = DataGridViewContentAlignment.MiddleCenter
            .NullValue = "----"
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Signal"
            .DataPropertyName = "Signal"
            .Visible = False
        End With
        With dcColumn.DefaultCellStyle
            .Alignment = DataGridViewContentAlignment.MiddleCenter
            .NullValue = "----"
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "In Motion"
            .DataPropertyName = "InMotion"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        ' The map link is a link column rather than a text column, so its cells render as
        ' clickable links.
        Dim dcLink As New DataGridViewLinkColumn
        With dcLink
            .HeaderText = "Map Link"
            .DataPropertyName = "MapLink"
            ' DisplayedCells autosizing fits the width to the rows currently on screen, and the
            ' width can change as the user scrolls.
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            .DefaultCellStyle = New DataGridViewCellStyle()
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Name = "MapLink"
        End With
        With dcLink.DefaultCellStyle
            .Alignment = DataGridViewContentAlignment.MiddleCenter
            .NullValue = "----"
        End With
        dgvDataGridView.Columns.Add(dcLink)
        ' With UseColumnTextForLinkValue set, every cell shows the same label from GetMapLinkLabel
        ' instead of the bound MapLink value. The separate hidden MapLinkURL column that follows
        ' binds its own property.
        dcLink.UseColumnTextForLinkValue = True
        dcLink.Text = FormPreferences.GetMapLinkLabel
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "MapLinkURL"
            .DataPropertyName = "MapLinkURL"
            .Visible = False
            ' Named and hidden, this column holds the MapLinkURL value for each row without
            ' displaying it.
            .Name = "MapLinkURL"
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Route #"
            .DataPropertyName = "RouteNumber"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Track #"
            .DataPropertyName = "TrackNumber"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1


        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "DateString"
            .DataPropertyName = "DateString"
            .Visible = False
            ' DateString, TrackstickLocation and Photos carry a Name so each can be found by name
            ' even though it is hidden.
            .Name = "DateString"
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "TrackstickLocation"
            .DataPropertyName = "TrackstickLocation"
            .Name = "TrackstickLocation"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "PowerStatus"
            .DataPropertyName = "PowerStatus"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "EndDate"
            .DataPropertyName = "EndDate"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "Photos"
            .Name = "Photos"
            ' Photos binds PhotoCount, so the column name and the property name differ.
            .DataPropertyName = "PhotoCount"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1


        ' Despite its header text, this hidden column binds the "Date" property, while the visible
        ' Date column above binds "DateTimeEstimate".
        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "DateTimeEstimate"
            .DataPropertyName = "Date"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = FormPreferences.GetDateWidth() + 10
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = False
        End With
        With dcColumn.DefaultCellStyle
            .Alignment = DataGridViewContentAlignment.MiddleLeft
            .NullValue = "----"
            ' Unlike the visible date column, this format always uses the 12-hour "hh:mm:ss tt"
            ' time part and does not check TimeFormat.
            .Format = FormPreferences.DateFormat & " hh:mm:ss tt"
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1


        dcColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "EndDateTimeEstimate"
            ' The hidden EndDate and EndDateTimeEstimate columns set no format, so they display
            ' with the grid's default formatting if made visible.
            .DataPropertyName = "EndDateTimeEstimate"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'Column Headers - Font
        Dim dcsColumnHeaders As New DataGridViewCellStyle()
        ' One new header style replaces the grid's header style outright. It bottom-centres header
        ' text, so multi-word headers line up on their last line.
        dcsColumnHeaders.Alignment = DataGridViewContentAlignment.BottomCenter
        ' The header font is a bold copy of the grid's default cell font, so headers scale with
        ' whatever font the cells use.
        dcsColumnHeaders.Font = New Font(dgvDataGridView.DefaultCellStyle.Font, FontStyle.Bold)
        dgvDataGridView.ColumnHeadersDefaultCellStyle = dcsColumnHeaders

    End Sub

    ''' <summary>
    ''' Lays out the tracks grid the same way: it clears the columns, adds them in order and then
    ''' styles the headers. Only the final column pins its DisplayIndex explicitly, so the earlier
    ''' ones keep the positions the grid gives them as they are added.
    ''' </summary>
    Private Sub SetTracksColumnStyles(ByVal dgvDataGridView As DataGridView)
        dgvDataGridView.Columns.Clear()

        ' The track number is a link column without UseColumnTextForLinkValue, so each cell's link
        ' text is the bound TrackNumber value itself.
        Dim dcGPSTrackNumberLinkColumn As New DataGridViewLinkColumn
        With dcGPSTrackNumberLinkColumn
            .HeaderText = "Track #"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .DataPropertyName = "TrackNumber"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Name = "TrackNumber"
        End With
        dgvDataGridView.Columns.Add(dcGPSTrackNumberLinkColumn)


        Dim dcRecordNumbersColumn As New DataGridViewTextBoxColumn
        With dcRecordNumbersColumn
            .HeaderText = "Record #'s"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 100
            .DataPropertyName = "RecordNumbers"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcRecordNumbersColumn)

        Dim dcGPSTrackDate As New DataGridViewTextBoxColumn
        With dcGPSTrackDate
            .HeaderText = "Dates"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            ' The width allows for two dates side by side plus 20 pixels. For example, a
            ' preference date width of 80 gives 80 * 2 + 20 = 180.
            .Width = FormPreferences.GetDateWidth() * 2 + 20
            .DataPropertyName = "Dates"
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        With dcGPSTrackDate.DefaultCellStyle
            ' The dates are centred, unlike the left-aligned date column in the location grid.
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        dgvDataGridView.Columns.Add(dcGPSTrackDate)

        Dim dcGPSTrackTotalDuration As New DataGridViewTextBoxColumn
        With dcGPSTrackTotalDuration
            .HeaderText = "Total Duration"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .DataPropertyName = "TotalDuration"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            ' Total Duration, Distance and Record #'s are bound but hidden, and Distance keeps a
            ' fixed width of 90 ready for when it is shown.
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcGPSTrackTotalDuration)

        Dim dcGPSTrackDistance As New DataGridViewTextBoxColumn
        With dcGPSTrackDistance
            .HeaderText = "Distance"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 90
            .DataPropertyName = "Distance"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcGPSTrackDistance)

        Dim dcGPSTrackPhotosColumn As New DataGridViewTextBoxColumn
        With dcGPSTrackPhotosColumn
            .HeaderText = "Photos"
            .Name = "Photos"
            .DataPropertyName = "PhotoCount"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .Visible = False
            ' A null photo count shows as blank here, whereas the location grid's nulls show
            ' "----".
            .DefaultCellStyle.NullValue = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        dgvDataGridView.Columns.Add(dcGPSTrackPhotosColumn)

        ' TrackstickTrack is named and hidden, so the row's value stays reachable by column name
        ' without being displayed.
        Dim dcColumn As DataGridViewColumn = New DataGridViewTextBoxColumn
        With dcColumn
            .HeaderText = "TrackstickTrack"
            .DataPropertyName = "TrackstickTrack"
            .Name = "TrackstickTrack"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dcColumn)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'Column Headers - Font
        Dim dcsColumnHeaders As New DataGridViewCellStyle()
        dcsColumnHeaders.Alignment = DataGridViewContentAlignment.BottomCenter
        ' This header font is built from the grid's own Font, whereas the location grid uses the
        ' grid's DefaultCellStyle font.
        dcsColumnHeaders.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        dgvDataGridView.ColumnHeadersDefaultCellStyle = dcsColumnHeaders

    End Sub

End Class
