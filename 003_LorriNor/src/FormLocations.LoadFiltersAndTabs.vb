Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports Trackstick_IO

Partial Public Class FormLocations
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True while code sets the filter controls, so their change events leave the filters alone.
    ''' </summary>
    Private bLoadingFilter As Boolean
    ''' <summary>
    ''' Set when the status line is asked for while its worker is busy; the worker then runs again.
    ''' </summary>
    Private bUpdateStatusPending As Boolean

#Region "Load"

    ''' <summary>
    ''' Sets up the filters of the tabs, the forms this window opens and the controls, then loads the
    ''' file's locations in the background.
    ''' </summary>
    Private Sub FormLoad()
        LoadLocationsManualEvent = New ManualResetEvent(False)

        tabAllLocationsFilter = New TrackstickLocationsFilter
        tabTracksLocationsFilter = New TrackstickLocationsFilter
        tabRoutesLocationsFilter = New TrackstickLocationsFilter
        tabDatesLocationsFilter = New TrackstickLocationsFilter
        CurrLocationsFilter = tabAllLocationsFilter

        GeotagErrorPhoto_Photo = New Collection
        GeotagErrorPhoto_GeotagErrorMessage = New Collection
        UploadErrorPhoto_Photo = New Collection
        UploadErrorPhoto_UploadErrorMessage = New Collection

        ' The geotag form writes into a folder under the user's pictures, as in the photo properties.
        Dim sPictures As String = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        If sPictures = "" Then sPictures = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        frmGeotag = New FormGeotag
        frmGeotag.frmMain = TryCast(Me.MdiParent, FormMain)
        frmGeotag.tblGeotag.Visible = False
        frmGeotag.OutputDirectory = New DirectoryInfo(sPictures)
        frmTimeZone = New FormTimeZone

        ' The filters row takes the height of the filter controls: sized by the group box, Mono's
        ' layout lets the filters grow with the window and squeeze the tabs.
        tblLocations.RowStyles(0).SizeType = SizeType.Absolute
        tblLocations.RowStyles(0).Height = tblFilters.PreferredSize.Height + tblFilters.Margin.Vertical + pnlFilters.Top + pnlFilters.Margin.Bottom + grpFilters.Padding.Bottom + grpFilters.Margin.Vertical
        ' The grids show only the columns the Set*ColumnStyles routines add.
        For Each dgv As DataGridView In New DataGridView() {dgvLocations, dgvTrackSummary, dgvTracks, dgvRouteSummary, dgvRoutes, dgvDateSummary, dgvDates}
            dgv.AutoGenerateColumns = False
        Next
        ' The photo lists hold FileInfo items and show their names.
        For Each lst As ListBox In New ListBox() {lstLocationPhotos, lstTrackLocationPhotos, lstRouteLocationPhotos, lstDateLocationPhotos}
            lst.DisplayMember = "Name"
        Next
        ShowRightAlignedNumbers(nudRecordNumGtorLT, nudRecordNumGT, nudRecordNumLT, nudTempGTorLT, nudTempGT, nudTempLT, nudGreaterThanOrLessThan, nudGreaterThan, nudLessThan)

        trbarRouteThreshold.Value = Math.Max(trbarRouteThreshold.Minimum, Math.Min(trbarRouteThreshold.Maximum, FormPreferences.GetRouteThreshold))
        lblRouteThreshold.Text = CStr(trbarRouteThreshold.Value)
        ShowFilter(CurrLocationsFilter)

        LoadLocations()
    End Sub

    ''' <summary>
    ''' Labels the temperature filter in the preferences' unit, shows the two-step status window and
    ''' loads the locations (LoadLocationsTable) in the time zone the file names, or the preferences
    ''' when it names none.
    ''' </summary>
    Private Sub LoadLocations()
        LoadLocationsManualEvent.Reset()
        Dim sTempUnit As String = Chr(176) & IIf(FormPreferences.TemperatureUnit = UnitsOfMeasurement.TemperatureUnit.Celsius, "C", "F")
        lblTempGTorLT.Text = sTempUnit
        lblTempGT.Text = sTempUnit
        lblTempLT.Text = sTempUnit
        frmTimeZone.SetTimeZone(SourceTSF.TimeZone, SourceTSF.AutoAdjustForDaylightSavings)
        Dim args() As Object = {frmTimeZone.TimeZoneTimeSpan, frmTimeZone.chkAutoAdjustDaylightSavings.Checked}

        statusForm = New FormStatus(Me.MdiParent, CType(Nothing, BackgroundWorker))
        statusForm.lblDescription.Font = New Font(statusForm.Font, FontStyle.Bold)
        statusForm.lblDescription.Text = "> Loading locations..."
        statusForm.lblDescription2.Text = "    Applying settings..."
        statusForm.sprgProgress.Value = 0
        ' The worker reports percentages.
        statusForm.sprgProgress.Maximum = 100
        statusForm.BringToFront()
        statusForm.Show()
        statusForm.Activate()
        statusForm.Refresh()
        SystemTrayContextMenuEnabled(False)
        Me.Cursor = Cursors.WaitCursor

        LoadLocationsTable.RunWorkerAsync(args)
    End Sub

    ''' <summary>
    ''' Takes the file's locations into a collection with the preferences and the time zone (UTC
    ''' offset, daylight-saving flag in e.Argument) applied, and makes the table and view of them.
    ''' e.Result is the view or the exception. The locations event is set in any case, so the tabs
    ''' that wait for it go on.
    ''' </summary>
    Private Sub LoadLocationsTable_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles LoadLocationsTable.DoWork
        Try
            Dim args() As Object = CType(e.Argument, Object())
            Dim source As TrackstickLocations = CType(SourceTSF.DataSource, TrackstickLocations)
            LoadLocationsTable.ReportProgress(0)

            Dim tlLocations As New TrackstickLocations
            tlLocations.CopyMetaData(source)
            Constants.ApplyPreferences(tlLocations, CType(args(0), TimeSpan), CBool(args(1)))
            ' Adding a location gives it the collection's units and time zone.
            For i As Integer = 0 To source.Count - 1
                tlLocations.Add(source(i), False)
                If i Mod 200 = 199 Then LoadLocationsTable.ReportProgress(CInt(50 * (i + 1) / source.Count))
            Next
            tlLocations = ApplyStopsPreferences(tlLocations)
            Locations = tlLocations
            LoadLocationsTable.ReportProgress(50)

            LocationsTable = GetLocationsTable(tlLocations)
            LocationsView = New DataView(LocationsTable, "", TrackstickLocationsFilter.LOCATIONS_SORT, DataViewRowState.CurrentRows)
            LoadLocationsTable.ReportProgress(100)
            e.Result = LocationsView
        Catch ex As Exception
            e.Result = ex
        Finally
            LoadLocationsManualEvent.Set()
        End Try
    End Sub

    ''' <summary>
    ''' Lists the locations, sets the filters' ranges from them and closes the status window; then
    ''' matches the photos of the file's photo folder, or makes the tables of the tab shown.
    ''' </summary>
    Private Sub LoadLocationsTable_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles LoadLocationsTable.RunWorkerCompleted
        CloseStatusForm()
        Me.Cursor = Cursors.Default
        SystemTrayContextMenuEnabled(True)
        If Me.IsDisposed Then Exit Sub

        Try
            If e.Error IsNot Nothing Then Throw e.Error
            If TypeOf e.Result Is Exception Then Throw CType(e.Result, Exception)

            SetColumnStyles()
            dgvLocations.DataSource = LocationsView
            dgvLocationsPrevRowIndex = -1
            ShowTemperature()
            If Locations.Count > 0 Then
                For Each filter As TrackstickLocationsFilter In New TrackstickLocationsFilter() {tabAllLocationsFilter, tabTracksLocationsFilter, tabRoutesLocationsFilter, tabDatesLocationsFilter}
                    SetFilterRange(filter)
                Next
                SetFilterControlRanges(tabAllLocationsFilter)
            End If
            ShowFilter(CurrLocationsFilter)
            StatusStripPowerInterruptedLabel.Text = IIf(Locations.PowerInterrupted, "The power was interrupted while recording", "")
        Catch ex As Exception
            SharedMainThreadMessageBox(Me.MdiParent, "Unable to load the locations: " & vbCrLf & vbCrLf & ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        UpdateStatus()
        If Trim(SourceTSF.PhotoDirectory) <> "" AndAlso Directory.Exists(SourceTSF.PhotoDirectory) Then
            InitializeLoadPhotos(SourceTSF.PhotoDirectory)
        Else
            InitializeCurrentTab()
        End If
    End Sub

    ''' <summary>
    ''' The locations with the stops of Options > Advanced > Stops: grouped, then extended, within
    ''' the box's threshold in degrees of latitude and longitude, when its check box is ticked.
    ''' </summary>
    Friend Shared Function ApplyStopsPreferences(ByVal locations As TrackstickLocations) As TrackstickLocations
        If My.Settings.chkGroupStops Then locations = locations.GroupStops(My.Settings.nudGroupStops, My.Settings.nudGroupStops)
        If My.Settings.chkExtendStops Then locations = locations.ExtendStops(My.Settings.nudExtendStops, My.Settings.nudExtendStops)
        Return locations
    End Function

    ''' <summary>
    ''' The table of locations the window lists: a row for each location (LocationsTable) and
    ''' TempValue, the temperature as a number in the locations' unit, for the temperature filter.
    ''' </summary>
    Friend Shared Function GetLocationsTable(ByVal locations As TrackstickLocations) As LocationsTable
        Dim table As New LocationsTable("Locations")
        table.AddLocations(locations)
        table.Columns.Add("TempValue", GetType(Double))
        For Each row As DataRow In table.Rows
            If Not IsDBNull(row("Temp")) Then row("TempValue") = CDbl(CType(row("TrackstickLocation"), TrackstickLocation).GetTemperature(False))
        Next
        table.AcceptChanges()
        Return table
    End Function

    ''' <summary>
    ''' The temperature column and filter show only when the preferences say so (Temperature
    ''' Visible) and the locations logged a temperature.
    ''' </summary>
    Private Sub ShowTemperature()
        Dim bShow As Boolean = My.Settings.chkTemperature And Locations.HasTemperature
        If dgvLocations.Columns.Contains("Temperature") Then dgvLocations.Columns("Temperature").Visible = bShow
        tblTemperature.Visible = bShow
    End Sub

    ''' <summary>
    ''' Closes the status window with a full bar.
    ''' </summary>
    Private Sub CloseStatusForm()
        If statusForm IsNot Nothing AndAlso statusForm.Visible Then
            If statusForm.sprgProgress.Maximum = 0 Then statusForm.sprgProgress.Maximum = 1
            statusForm.sprgProgress.Value = statusForm.sprgProgress.Maximum
            statusForm.Refresh()
            statusForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Turns the main window's tray menu off while a long job runs here, and on again.
    ''' </summary>
    Private Sub SystemTrayContextMenuEnabled(ByVal Enabled As Boolean)
        If TypeOf Me.MdiParent Is FormMain Then CType(Me.MdiParent, FormMain).SystemTrayContextMenuEnabled(Enabled)
    End Sub

#End Region

#Region "Filters"

    ''' <summary>
    ''' Takes the extremes of the locations: a date range not in use spans them all, and a filter not
    ''' set before starts at the lowest and highest record numbers and temperatures.
    ''' </summary>
    Private Sub SetFilterRange(ByVal filter As TrackstickLocationsFilter)
        Dim bFirst As Boolean = (filter.MaxDate = Date.MinValue)
        filter.SetMinMax(Locations)
        If Not filter.DateRangeChecked Then
            filter.FromDate = filter.MinDate.AddSeconds(-filter.MinDate.Second)
            filter.ToDate = filter.MaxDate
        End If
        If Not bFirst Then Exit Sub
        filter.RecordNumGTorLTVal = filter.MinRecordNum
        filter.RecordNumGTVal = filter.MinRecordNum
        filter.RecordNumLTVal = filter.MaxRecordNum
        filter.TempGTorLTVal = Math.Floor(filter.MinTemp)
        filter.TempGTVal = CInt(Math.Floor(filter.MinTemp))
        filter.TempLTVal = Math.Ceiling(filter.MaxTemp)
    End Sub

    ''' <summary>
    ''' The record number and temperature boxes take the range of the locations.
    ''' </summary>
    Private Sub SetFilterControlRanges(ByVal filter As TrackstickLocationsFilter)
        bLoadingFilter = True
        For Each nud As NumericUpDown In New NumericUpDown() {nudRecordNumGtorLT, nudRecordNumGT, nudRecordNumLT}
            nud.Minimum = filter.MinRecordNum
            nud.Maximum = Math.Max(filter.MinRecordNum, filter.MaxRecordNum)
        Next
        If Locations.HasTemperature Then
            For Each nud As NumericUpDown In New NumericUpDown() {nudTempGTorLT, nudTempGT, nudTempLT}
                nud.Minimum = CDec(Math.Floor(filter.MinTemp))
                nud.Maximum = CDec(Math.Max(Math.Ceiling(filter.MaxTemp), Math.Floor(filter.MinTemp)))
            Next
        End If
        bLoadingFilter = False
    End Sub

    ''' <summary>
    ''' Shows a filter in the filter controls, without marking it changed.
    ''' </summary>
    Private Sub ShowFilter(ByVal filter As TrackstickLocationsFilter)
        bLoadingFilter = True
        With filter
            If .DateRangeChecked Then optDateRange.Checked = True Else optDateRangeAll.Checked = True
            DateTimePickerFromDate.Value = .FromDate
            DateTimePickerFromTime.Value = .FromDate
            DateTimePickerToDate.Value = .ToDate
            DateTimePickerToTime.Value = .ToDate

            cboMotion.SelectedItem = .Motion
            optGreaterThanOrLessThan.Checked = .GreaterThanOrLessThanChecked
            optGreaterThanAndLessThan.Checked = .GreaterThanAndLessThanChecked
            cboGreaterThanOrLessThan.SelectedItem = .GreaterThanOrLessThan
            SetNumber(nudGreaterThanOrLessThan, .GreaterThanOrLessThanVal)
            cboGreaterThan.SelectedItem = .GreaterThan
            SetNumber(nudGreaterThan, .GreaterThanVal)
            cboLessThan.SelectedItem = .LessThan
            SetNumber(nudLessThan, .LessThanVal)
            chkPhotosOnly.Checked = .PhotosOnly

            If .RecordNumGTorLTChecked Then
                optRecordNumGTorLT.Checked = True
            ElseIf .RecordNumGTAndLTChecked Then
                optRecordNumGTandLT.Checked = True
            Else
                optRecordNumAll.Checked = True
            End If
            cboRecordNumGtorLT.SelectedItem = .RecordNumGTorLT
            SetNumber(nudRecordNumGtorLT, .RecordNumGTorLTVal)
            cboRecordNumGT.SelectedItem = .RecordNumGT
            SetNumber(nudRecordNumGT, .RecordNumGTVal)
            cboRecordNumLT.SelectedItem = .RecordNumLT
            SetNumber(nudRecordNumLT, .RecordNumLTVal)

            If .TempGTorLTChecked Then
                optTempGTorLT.Checked = True
            ElseIf .TempGTAndLTChecked Then
                optTempGTandLT.Checked = True
            Else
                optTempAll.Checked = True
            End If
            cboTempGTorLT.SelectedItem = .TempGTorLT
            SetNumber(nudTempGTorLT, .TempGTorLTVal)
            cboTempGT.SelectedItem = .TempGT
            SetNumber(nudTempGT, .TempGTVal)
            cboTempLT.SelectedItem = .TempLT
            SetNumber(nudTempLT, .TempLTVal)
        End With
        SetStatusControls()
        btnUpdateView.Enabled = filter.Dirty
        bLoadingFilter = False
    End Sub

    ''' <summary>
    ''' A value put in a box's range.
    ''' </summary>
    Private Shared Sub SetNumber(ByVal nud As NumericUpDown, ByVal Value As Double)
        nud.Value = Math.Max(nud.Minimum, Math.Min(nud.Maximum, CDec(Value)))
    End Sub

    ''' <summary>
    ''' The bounds under the motion apply to the speed of moving locations or to the minutes of
    ''' stopped ones; with all locations they are off.
    ''' </summary>
    Private Sub SetStatusControls()
        Dim bEnabled As Boolean = (cboMotion.Text = "Moving" Or cboMotion.Text = "Stopped")
        For Each ctl As Control In New Control() {optGreaterThanOrLessThan, cboGreaterThanOrLessThan, nudGreaterThanOrLessThan, optGreaterThanAndLessThan, cboGreaterThan, nudGreaterThan, cboLessThan, nudLessThan}
            ctl.Enabled = bEnabled
        Next
        If Not bEnabled Then
            optGreaterThanOrLessThan.Checked = False
            optGreaterThanAndLessThan.Checked = False
        End If

        Dim sUnit As String = "min"
        If cboMotion.Text = "Moving" Then
            Select Case FormPreferences.SpeedUnit
                Case UnitsOfMeasurement.SpeedUnit.KilometersPerHour : sUnit = "kph"
                Case UnitsOfMeasurement.SpeedUnit.Knots : sUnit = "kts"
                Case Else : sUnit = "mph"
            End Select
        End If
        lblGreaterThanOrLessThan.Text = sUnit
        lblGreaterThan.Text = sUnit
        lblLessThan.Text = sUnit
    End Sub

    ''' <summary>
    ''' Reads the filter controls into a filter. The end of the date range takes the whole minute
    ''' shown.
    ''' </summary>
    Private Sub ReadFilter(ByVal filter As TrackstickLocationsFilter)
        With filter
            .DateRangeAllChecked = optDateRangeAll.Checked
            .DateRangeChecked = optDateRange.Checked
            .FromDate = DateTimePickerFromDate.Value.Date.Add(New TimeSpan(DateTimePickerFromTime.Value.Hour, DateTimePickerFromTime.Value.Minute, 0))
            .ToDate = DateTimePickerToDate.Value.Date.Add(New TimeSpan(DateTimePickerToTime.Value.Hour, DateTimePickerToTime.Value.Minute, 59))

            .Motion = cboMotion.Text
            .GreaterThanOrLessThanChecked = optGreaterThanOrLessThan.Checked
            .GreaterThanOrLessThan = cboGreaterThanOrLessThan.Text
            .GreaterThanOrLessThanVal = CInt(nudGreaterThanOrLessThan.Value)
            .GreaterThanAndLessThanChecked = optGreaterThanAndLessThan.Checked
            .GreaterThan = cboGreaterThan.Text
            .GreaterThanVal = CInt(nudGreaterThan.Value)
            .LessThan = cboLessThan.Text
            .LessThanVal = CInt(nudLessThan.Value)
            .PhotosOnly = chkPhotosOnly.Checked

            .RecordNumAllChecked = optRecordNumAll.Checked
            .RecordNumGTorLTChecked = optRecordNumGTorLT.Checked
            .RecordNumGTorLT = cboRecordNumGtorLT.Text
            .RecordNumGTorLTVal = nudRecordNumGtorLT.Value
            .RecordNumGTAndLTChecked = optRecordNumGTandLT.Checked
            .RecordNumGT = cboRecordNumGT.Text
            .RecordNumGTVal = CInt(nudRecordNumGT.Value)
            .RecordNumLT = cboRecordNumLT.Text
            .RecordNumLTVal = nudRecordNumLT.Value

            .TempAllChecked = optTempAll.Checked
            .TempGTorLTChecked = optTempGTorLT.Checked
            .TempGTorLT = cboTempGTorLT.Text
            .TempGTorLTVal = nudTempGTorLT.Value
            .TempGTAndLTChecked = optTempGTandLT.Checked
            .TempGT = cboTempGT.Text
            .TempGTVal = CInt(nudTempGT.Value)
            .TempLT = cboTempLT.Text
            .TempLTVal = nudTempLT.Value
        End With
    End Sub

    ''' <summary>
    ''' A changed filter control checks the option it belongs to, goes into the tab's filter and
    ''' marks it changed; Update View applies it.
    ''' </summary>
    Private Sub FilterControl_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            DateTimePickerFromDate.ValueChanged, DateTimePickerFromTime.ValueChanged, DateTimePickerToDate.ValueChanged, DateTimePickerToTime.ValueChanged, _
            optDateRange.CheckedChanged, optDateRangeAll.CheckedChanged, optGreaterThanAndLessThan.CheckedChanged, optGreaterThanOrLessThan.CheckedChanged, _
            optRecordNumAll.CheckedChanged, optRecordNumGTandLT.CheckedChanged, optRecordNumGTorLT.CheckedChanged, _
            optTempAll.CheckedChanged, optTempGTandLT.CheckedChanged, optTempGTorLT.CheckedChanged, _
            cboGreaterThan.SelectedIndexChanged, cboGreaterThanOrLessThan.SelectedIndexChanged, cboLessThan.SelectedIndexChanged, cboMotion.SelectedIndexChanged, _
            cboRecordNumGT.SelectedIndexChanged, cboRecordNumGtorLT.SelectedIndexChanged, cboRecordNumLT.SelectedIndexChanged, _
            cboTempGT.SelectedIndexChanged, cboTempGTorLT.SelectedIndexChanged, cboTempLT.SelectedIndexChanged, _
            nudGreaterThan.ValueChanged, nudGreaterThanOrLessThan.ValueChanged, nudLessThan.ValueChanged, _
            nudRecordNumGT.ValueChanged, nudRecordNumGtorLT.ValueChanged, nudRecordNumLT.ValueChanged, _
            nudTempGT.ValueChanged, nudTempGTorLT.ValueChanged, nudTempLT.ValueChanged, chkPhotosOnly.CheckedChanged
        If bLoadingFilter OrElse CurrLocationsFilter Is Nothing Then Exit Sub

        bLoadingFilter = True
        If sender Is DateTimePickerFromDate Or sender Is DateTimePickerFromTime Or sender Is DateTimePickerToDate Or sender Is DateTimePickerToTime Then
            optDateRange.Checked = True
        ElseIf sender Is cboGreaterThanOrLessThan Or sender Is nudGreaterThanOrLessThan Then
            optGreaterThanOrLessThan.Checked = True
        ElseIf sender Is cboGreaterThan Or sender Is nudGreaterThan Or sender Is cboLessThan Or sender Is nudLessThan Then
            optGreaterThanAndLessThan.Checked = True
        ElseIf sender Is cboRecordNumGtorLT Or sender Is nudRecordNumGtorLT Then
            optRecordNumGTorLT.Checked = True
        ElseIf sender Is cboRecordNumGT Or sender Is nudRecordNumGT Or sender Is cboRecordNumLT Or sender Is nudRecordNumLT Then
            optRecordNumGTandLT.Checked = True
        ElseIf sender Is cboTempGTorLT Or sender Is nudTempGTorLT Then
            optTempGTorLT.Checked = True
        ElseIf sender Is cboTempGT Or sender Is nudTempGT Or sender Is cboTempLT Or sender Is nudTempLT Then
            optTempGTandLT.Checked = True
        ElseIf sender Is cboMotion Then
            SetStatusControls()
        End If
        bLoadingFilter = False

        ReadFilter(CurrLocationsFilter)
        CurrLocationsFilter.Dirty = True
        btnUpdateView.Enabled = True
    End Sub

    ''' <summary>
    ''' Applies the tab's filter: the All tab's rows are filtered in place, the other tabs make their
    ''' tables again from the locations it keeps.
    ''' </summary>
    Private Sub btnUpdateView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdateView.Click
        If LocationsView Is Nothing OrElse LoadLocationsTable.IsBusy Then Exit Sub
        ReadFilter(CurrLocationsFilter)
        CurrLocationsFilter.Dirty = False
        btnUpdateView.Enabled = False
        Select Case tabLocations.SelectedIndex
            Case 1
                If Not LoadTracksTables.IsBusy Then InitializeTracksTab()
            Case 2
                If Not LoadRoutesTables.IsBusy Then InitializeRoutesTab()
            Case 3
                If Not LoadDatesTables.IsBusy Then InitializeDatesTab()
            Case Else
                If Not UpdateStatusAndFilterWorker.IsBusy Then UpdateStatusAndFilterWorker.RunWorkerAsync(CurrLocationsFilter)
        End Select
    End Sub

    ''' <summary>
    ''' Waits its turn at the view and the status line (UpdateStatusAutoEvent); False when the
    ''' worker is cancelled first.
    ''' </summary>
    Private Function WaitForStatus(ByVal bgw As BackgroundWorker) As Boolean
        Do Until UpdateStatusAutoEvent.WaitOne(100, False)
            If bgw.CancellationPending Then Return False
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Builds the row filter of the filter in e.Argument; e.Result is that filter.
    ''' </summary>
    Private Sub UpdateStatusAndFilterWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles UpdateStatusAndFilterWorker.DoWork
        If Not WaitForStatus(UpdateStatusAndFilterWorker) Then
            e.Cancel = True
            Exit Sub
        End If
        Dim filter As TrackstickLocationsFilter = CType(e.Argument, TrackstickLocationsFilter)
        filter.BuildRowFilter()
        e.Result = filter
    End Sub

    ''' <summary>
    ''' Filters and sorts the listed locations, then updates the status line.
    ''' </summary>
    Private Sub UpdateStatusAndFilterWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles UpdateStatusAndFilterWorker.RunWorkerCompleted
        If e.Cancelled Then Exit Sub
        Try
            If e.Error IsNot Nothing Then Throw e.Error
            If Me.IsDisposed Then Exit Sub
            Dim filter As TrackstickLocationsFilter = CType(e.Result, TrackstickLocationsFilter)
            LocationsView.RowFilter = filter.RowFilter
            LocationsView.Sort = filter.Sort
            dgvLocationsPrevRowIndex = -1
            ' The current row may keep its index and enter no row again: the photo list follows it here.
            If dgvLocations.CurrentRow IsNot Nothing Then
                DataGridView_RowEnter(dgvLocations, New DataGridViewCellEventArgs(0, dgvLocations.CurrentRow.Index))
            Else
                lstLocationPhotos.Items.Clear()
                picLocationPhotoPreview.Image = Nothing
            End If
        Catch ex As Exception
            SharedMainThreadMessageBox(Me.MdiParent, "Unable to filter the locations: " & vbCrLf & vbCrLf & ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            UpdateStatusAutoEvent.Set()
        End Try
        UpdateStatus()
    End Sub

    ''' <summary>
    ''' Each tab keeps its own filter: the filter controls show the filter of the tab chosen (the
    ''' Properties tab has none), and a tab whose tables are not made yet makes them.
    ''' </summary>
    Private Sub tabLocations_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabLocations.SelectedIndexChanged
        If CurrLocationsFilter Is Nothing Then Exit Sub
        Select Case tabLocations.SelectedIndex
            Case 1 : CurrLocationsFilter = tabTracksLocationsFilter
            Case 2 : CurrLocationsFilter = tabRoutesLocationsFilter
            Case 3 : CurrLocationsFilter = tabDatesLocationsFilter
            Case Else : CurrLocationsFilter = tabAllLocationsFilter
        End Select
        iCurrTabLocationsIndex = tabLocations.SelectedIndex
        ShowFilter(CurrLocationsFilter)
        grpFilters.Enabled = (tabLocations.SelectedTab IsNot tpgProperties)
        If tabLocations.SelectedTab Is tpgProperties Then btnUpdateView.Enabled = False

        If Not LoadLocationsTable.IsBusy Then InitializeCurrentTab()
        UpdateStatus()
    End Sub

    ''' <summary>
    ''' Makes the tables of the tab shown when they are not made yet.
    ''' </summary>
    Private Sub InitializeCurrentTab()
        If LocationsView Is Nothing Then Exit Sub
        Select Case tabLocations.SelectedIndex
            Case 1
                If TrackLocationsDataSet Is Nothing AndAlso Not LoadTracksTables.IsBusy Then InitializeTracksTab()
            Case 2
                If RouteLocationsDataSet Is Nothing AndAlso Not LoadRoutesTables.IsBusy Then InitializeRoutesTab()
            Case 3
                If DateLocationsDataSet Is Nothing AndAlso Not LoadDatesTables.IsBusy Then InitializeDatesTab()
        End Select
    End Sub

    ''' <summary>
    ''' The tracks, routes and dates are made again from the locations when their tab is next shown.
    ''' </summary>
    Private Sub ResetTabTables()
        TrackLocationsDataSet = Nothing
        RouteLocationsDataSet = Nothing
        DateLocationsDataSet = Nothing
    End Sub

    ''' <summary>
    ''' The locations of a filter, taken from the table of all locations in the listed order.
    ''' </summary>
    Private Function GetFilteredLocations(ByVal filter As TrackstickLocationsFilter) As TrackstickLocations
        filter.BuildRowFilter()
        Return GetViewLocations(New DataView(LocationsTable, filter.RowFilter, filter.Sort, DataViewRowState.CurrentRows))
    End Function

    ''' <summary>
    ''' The same, called from a worker: the window's thread, which owns the table, takes them.
    ''' </summary>
    Private Function GetTabLocations(ByVal filter As TrackstickLocationsFilter) As TrackstickLocations
        Return CType(Me.Invoke(New Func(Of TrackstickLocationsFilter, TrackstickLocations)(AddressOf GetFilteredLocations), filter), TrackstickLocations)
    End Function

    ''' <summary>
    ''' The locations of a view's rows, in a collection with the window's preferences.
    ''' </summary>
    Private Function GetViewLocations(ByVal view As DataView) As TrackstickLocations
        Dim tlLocations As New TrackstickLocations
        tlLocations.CopyMetaData(Me.Locations)
        For Each row As DataRowView In view
            tlLocations.Add(CType(row("TrackstickLocation"), TrackstickLocation), False)
        Next
        Return tlLocations
    End Function

#End Region

#Region "Tracks, routes and dates"

    ''' <summary>
    ''' Prepares the Dates tab and starts making its tables in the background while a status window
    ''' is shown, as the Tracks tab does.
    ''' </summary>
    Private Sub InitializeDatesTab()
        SetDatesColumnStyles(dgvDates)
        LoadLocationsManualEvent.WaitOne()

        statusForm = New FormStatus(Me.MdiParent, "Creating Dates...", CType(Nothing, BackgroundWorker))
        statusForm.sprgProgress.Value = 0
        statusForm.sprgProgress.Maximum = 1
        statusForm.BringToFront()
        statusForm.Show()
        statusForm.Activate()
        statusForm.Refresh()
        SystemTrayContextMenuEnabled(False)

        Me.Cursor = Cursors.WaitCursor
        LoadDatesTables.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' The tracks of the locations in a "Tracks" table (rows as the photo properties make them) and
    ''' their locations, with TrackNumber, in a "Locations" table. Progress goes to bgw when given.
    ''' </summary>
    Friend Shared Function GetTracksDataSet(ByVal locations As TrackstickLocations, ByVal bgw As BackgroundWorker) As DataSet
        Dim tracks As TrackstickTracks = locations.GetTracks()
        Dim tblTracks As New TracksTable("Tracks")
        Dim tblLocations As New LocationsTable("Locations", "TrackNumber")
        ReportTablesProgress(bgw, 0, tracks.Count)
        For i As Integer = 0 To tracks.Count - 1
            tblTracks.LoadDataRow(FormPhotoProperties.GetTrackRow(i + 1, tracks(i)), True)
            tblLocations.AddLocations(tracks(i), i + 1)
            ReportTablesProgress(bgw, i + 1, Nothing)
        Next
        Dim ds As New DataSet
        ds.Tables.Add(tblTracks)
        ds.Tables.Add(tblLocations)
        Return ds
    End Function

    ''' <summary>
    ''' The routes of the locations for a stop threshold in minutes, in a "Routes" table, and their
    ''' locations, with RouteNumber, in a "Locations" table.
    ''' </summary>
    Friend Shared Function GetRoutesDataSet(ByVal locations As TrackstickLocations, ByVal StopThreshold As Integer, ByVal bgw As BackgroundWorker) As DataSet
        Dim routes As TrackstickRoutes = locations.GetRoutes(StopThreshold)
        Dim tblRoutes As New RoutesTable("Routes")
        Dim tblLocations As New LocationsTable("Locations", "RouteNumber")
        ReportTablesProgress(bgw, 0, routes.Count)
        For i As Integer = 0 To routes.Count - 1
            tblRoutes.LoadDataRow(GetRouteRow(i + 1, routes(i)), True)
            tblLocations.AddLocations(routes(i), i + 1)
            ReportTablesProgress(bgw, i + 1, Nothing)
        Next
        Dim ds As New DataSet
        ds.Tables.Add(tblRoutes)
        ds.Tables.Add(tblLocations)
        Return ds
    End Function

    ''' <summary>
    ''' The days of the locations in a "Dates" table and their locations in a "Locations" table; a
    ''' day is a DateString of the locations. Locations without a date are left out.
    ''' </summary>
    Friend Shared Function GetDatesDataSet(ByVal locations As TrackstickLocations, ByVal bgw As BackgroundWorker) As DataSet
        Dim days As New List(Of TrackstickLocations)
        Dim dayKeys As New Dictionary(Of String, TrackstickLocations)
        Dim day As TrackstickLocations = Nothing
        For i As Integer = 0 To locations.Count - 1
            If locations(i).DateTime.Date <> New Date(1900, 1, 1) Then
                Dim sKey As String = Format(locations(i).DateTime, "MM/dd/yyyy")
                If Not dayKeys.TryGetValue(sKey, day) Then
                    day = New TrackstickLocations
                    day.CopyMetaData(locations)
                    dayKeys.Add(sKey, day)
                    days.Add(day)
                End If
                day.Add(locations(i), False)
            End If
        Next

        Dim tblDates As New DatesTable("Dates")
        Dim tblLocations As New LocationsTable("Locations")
        ReportTablesProgress(bgw, 0, days.Count)
        For i As Integer = 0 To days.Count - 1
            tblDates.LoadDataRow(GetDateRow(days(i)), True)
            tblLocations.AddLocations(days(i))
            ReportTablesProgress(bgw, i + 1, Nothing)
        Next
        Dim ds As New DataSet
        ds.Tables.Add(tblDates)
        ds.Tables.Add(tblLocations)
        Return ds
    End Function

    ''' <summary>
    ''' A progress report when there is a worker; the first carries the number of steps.
    ''' </summary>
    Private Shared Sub ReportTablesProgress(ByVal bgw As BackgroundWorker, ByVal Value As Integer, ByVal Maximum As Object)
        If bgw IsNot Nothing AndAlso bgw.WorkerReportsProgress Then bgw.ReportProgress(Value, Maximum)
    End Sub

    ''' <summary>
    ''' A date and time as the track rows show them: the locations' date format, and seconds in the
    ''' 12- or 24-hour clock of their time format.
    ''' </summary>
    Private Shared Function FormatTimestamp(ByVal location As TrackstickLocation, ByVal Value As Date) As String
        Return Format(Value, location.DateFormat & " " & IIf(location.TimeFormat.Contains("tt"), "hh:mm:ss tt", "HH:mm:ss"))
    End Function

    ''' <summary>
    ''' A row of the routes table, in the pattern of the track rows (FormPhotoProperties.GetTrackRow):
    ''' number, record numbers, dates, duration, travel dates and duration, distance, photo count and
    ''' the route itself.
    ''' </summary>
    Private Shared Function GetRouteRow(ByVal RouteNumber As Integer, ByVal Route As TrackstickRoute) As Object()
        Dim first As TrackstickLocation = IIf(FormPreferences.DisplayPowerOnRecords Or Route.First Is Nothing, Route.PowerOn, Route.First)
        Dim last As TrackstickLocation = Route.Last
        Dim sEnd As String = FormatTimestamp(last, last.DateTimeEstimate.AddMinutes(last.Duration))
        Return New Object() {RouteNumber, _
            CStr(first.RecordNumber) & " - " & CStr(last.RecordNumber), _
            FormatTimestamp(first, first.DateTimeEstimate) & " - " & sEnd, _
            Route.GetDuration, _
            FormatTimestamp(Route.TravelBegin, Route.TravelBegin.DateTimeEstimate) & " - " & sEnd, _
            Route.GetTravelDuration, _
            Route.GetDistance(), _
            Route.GetPhotoNames.Count, _
            Route}
    End Function

    ''' <summary>
    ''' A row of the dates table: the day, its first and last times, record numbers, duration,
    ''' distance, its DateString and photo count.
    ''' </summary>
    Private Shared Function GetDateRow(ByVal Day As TrackstickLocations) As Object()
        Dim first As TrackstickLocation = Day.PowerOn
        Dim last As TrackstickLocation = Day.Item(Day.Count - 1)
        Return New Object() {first.DateTime.Date, _
            Format(first.DateTime, first.TimeFormat) & " - " & Format(last.DateTime.AddMinutes(last.Duration), last.TimeFormat), _
            CStr(first.RecordNumber) & " - " & CStr(last.RecordNumber), _
            Day.GetDuration, _
            Day.GetDistance(), _
            Format(first.DateTime, "MM/dd/yyyy"), _
            Day.GetPhotoNames.Count}
    End Function

    Private Sub LoadTracksTables_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles LoadTracksTables.DoWork
        Try
            e.Result = GetTracksDataSet(GetTabLocations(tabTracksLocationsFilter), LoadTracksTables)
        Catch ex As Exception
            e.Result = ex
        End Try
    End Sub

    ''' <summary>
    ''' e.Argument is the stop threshold in minutes.
    ''' </summary>
    Private Sub LoadRoutesTables_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles LoadRoutesTables.DoWork
        Try
            e.Result = GetRoutesDataSet(GetTabLocations(tabRoutesLocationsFilter), CInt(e.Argument), LoadRoutesTables)
        Catch ex As Exception
            e.Result = ex
        End Try
    End Sub

    Private Sub LoadDatesTables_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles LoadDatesTables.DoWork
        Try
            e.Result = GetDatesDataSet(GetTabLocations(tabDatesLocationsFilter), LoadDatesTables)
        Catch ex As Exception
            e.Result = ex
        End Try
    End Sub

    ''' <summary>
    ''' A report with a number of steps (UserState) first raises the bar's maximum to it; a cancelled
    ''' status window closes.
    ''' </summary>
    Private Sub LoadTables_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles LoadTracksTables.ProgressChanged, LoadRoutesTables.ProgressChanged, LoadDatesTables.ProgressChanged, LoadPhotos.ProgressChanged
        If statusForm Is Nothing Then Exit Sub
        If TypeOf e.UserState Is Integer Then statusForm.sprgProgress.Maximum = Math.Max(1, CInt(e.UserState))
        If statusForm.Cancelled Then
            If statusForm.Visible Then statusForm.Close()
        Else
            statusForm.sprgProgress.Value = Math.Min(e.ProgressPercentage, statusForm.sprgProgress.Maximum)
        End If
    End Sub

    Private Sub LoadTracksTables_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles LoadTracksTables.RunWorkerCompleted
        If e.Error Is Nothing AndAlso TypeOf e.Result Is DataSet Then TrackLocationsDataSet = CType(e.Result, DataSet)
        dgvTrackLocationsPrevRowIndex = -1
        ShowTables(e, dgvTracks, dgvTrackSummary, lblTracks, TrackLocationsDataSet, "Tracks")
    End Sub

    Private Sub LoadRoutesTables_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles LoadRoutesTables.RunWorkerCompleted
        If e.Error Is Nothing AndAlso TypeOf e.Result Is DataSet Then RouteLocationsDataSet = CType(e.Result, DataSet)
        dgvRouteLocationsPrevRowIndex = -1
        ShowTables(e, dgvRoutes, dgvRouteSummary, lblRoutes, RouteLocationsDataSet, "Routes")
    End Sub

    Private Sub LoadDatesTables_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles LoadDatesTables.RunWorkerCompleted
        If e.Error Is Nothing AndAlso TypeOf e.Result Is DataSet Then DateLocationsDataSet = CType(e.Result, DataSet)
        dgvDateLocationsPrevRowIndex = -1
        ShowTables(e, dgvDates, dgvDateSummary, lblDates, DateLocationsDataSet, "Dates")
    End Sub

    ''' <summary>
    ''' Shows the made tables in a tab's grid (the list, not one item's locations) and closes the
    ''' status window.
    ''' </summary>
    Private Sub ShowTables(ByVal e As RunWorkerCompletedEventArgs, ByVal dgv As DataGridView, ByVal dgvSummary As DataGridView, ByVal lbl As Label, ByVal ds As DataSet, ByVal DataMember As String)
        CloseStatusForm()
        Me.Cursor = Cursors.Default
        SystemTrayContextMenuEnabled(True)
        If Me.IsDisposed Then Exit Sub
        Try
            If e.Error IsNot Nothing Then Throw e.Error
            If TypeOf e.Result Is Exception Then Throw CType(e.Result, Exception)
            ShowParentRows(dgv, dgvSummary, lbl, ds, DataMember)
        Catch ex As Exception
            SharedMainThreadMessageBox(Me.MdiParent, "Unable to create the " & LCase(DataMember) & ": " & vbCrLf & vbCrLf & ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        UpdateStatus()
    End Sub

    ''' <summary>
    ''' Binds a tab's grid to the list of its data set and hides the summary of one item.
    ''' </summary>
    Private Sub ShowParentRows(ByVal dgv As DataGridView, ByVal dgvSummary As DataGridView, ByVal lbl As Label, ByVal ds As DataSet, ByVal DataMember As String)
        dgv.DataSource = ds
        dgv.DataMember = DataMember
        dgv.Cursor = Cursors.Default
        dgvSummary.DataSource = Nothing
        dgvSummary.Visible = False
        lbl.Text = DataMember
    End Sub

    ''' <summary>
    ''' Back from one track, route or date to the list of its tab.
    ''' </summary>
    Private Sub NavigateToParentRows()
        Select Case tabLocations.SelectedIndex
            Case 1
                dgvTracks.DataSource = Nothing
                SetTracksColumnStyles(dgvTracks)
                ShowParentRows(dgvTracks, dgvTrackSummary, lblTracks, TrackLocationsDataSet, "Tracks")
                dgvTrackLocationsPrevRowIndex = -1
            Case 2
                dgvRoutes.DataSource = Nothing
                SetRoutesColumnStyles(dgvRoutes)
                ShowParentRows(dgvRoutes, dgvRouteSummary, lblRoutes, RouteLocationsDataSet, "Routes")
                dgvRouteLocationsPrevRowIndex = -1
            Case 3
                dgvDates.DataSource = Nothing
                SetDatesColumnStyles(dgvDates)
                ShowParentRows(dgvDates, dgvDateSummary, lblDates, DateLocationsDataSet, "Dates")
                dgvDateLocationsPrevRowIndex = -1
        End Select
        UpdateStatus()
    End Sub

    ''' <summary>
    ''' Shows the locations of one track, route or date (its key: a track or route number, or a
    ''' quoted DateString) with its row of the list as the summary above them.
    ''' </summary>
    Private Sub NavigateToChildRows(ByVal PrimaryKeyID As String)
        Select Case tabLocations.SelectedIndex
            Case 1
                SetTrackSummaryColumnStyles(dgvTrackSummary)
                ShowChildRows(dgvTracks, dgvTrackSummary, lblTracks, TrackLocationsDataSet, "Tracks", "TrackNumber = " & PrimaryKeyID, "Track Locations")
                dgvTrackLocationsPrevRowIndex = -1
            Case 2
                SetRouteSummaryColumnStyles(dgvRouteSummary)
                ShowChildRows(dgvRoutes, dgvRouteSummary, lblRoutes, RouteLocationsDataSet, "Routes", "RouteNumber = " & PrimaryKeyID, "Route Locations")
                dgvRouteLocationsPrevRowIndex = -1
            Case 3
                SetDateSummaryColumnStyles(dgvDateSummary)
                ShowChildRows(dgvDates, dgvDateSummary, lblDates, DateLocationsDataSet, "Dates", "DateString = " & PrimaryKeyID, "Date Locations")
                dgvDateLocationsPrevRowIndex = -1
        End Select
        UpdateStatus()
    End Sub

    Private Sub ShowChildRows(ByVal dgv As DataGridView, ByVal dgvSummary As DataGridView, ByVal lbl As Label, ByVal ds As DataSet, ByVal ParentTable As String, ByVal RowFilter As String, ByVal Title As String)
        dgv.DataSource = Nothing
        SetLocationsColumnStyles(dgv)
        dgv.DataMember = ""
        dgv.DataSource = New DataView(ds.Tables("Locations"), RowFilter, TrackstickLocationsFilter.LOCATIONS_SORT, DataViewRowState.CurrentRows)
        dgv.Cursor = Cursors.Default

        dgvSummary.DataSource = New DataView(ds.Tables(ParentTable), RowFilter, "", DataViewRowState.CurrentRows)
        dgvSummary.Cursor = Cursors.Default
        dgvSummary.Visible = True
        lbl.Text = Title
        AdjustDataGridViewSummary(dgvSummary)
    End Sub

    ''' <summary>
    ''' A visible horizontal scroll bar would cover the text of the summary's one full-height row;
    ''' the row is padded by its height (FormPhotoProperties does the same for its summary).
    ''' </summary>
    Private Sub AdjustDataGridViewSummary(ByVal dgvSummary As DataGridView)
        For Each ctl As Control In dgvSummary.Controls
            If TypeOf ctl Is HScrollBar Then
                dgvSummary.RowsDefaultCellStyle.Padding = New Padding(5, 0, 0, IIf(ctl.Visible, SystemInformation.HorizontalScrollBarHeight, 0))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the tracks grid: the track number as a link to the track's locations, its record
    ''' numbers, dates, duration, distance and photos, and the track object in a hidden column.
    ''' </summary>
    Private Sub SetTracksColumnStyles(ByVal dgvDataGridView As DataGridView)
        dgvDataGridView.Columns.Clear()
        AddNumberLinkColumn(dgvDataGridView, "Track #", "TrackNumber")
        AddTextColumn(dgvDataGridView, "Record #'s", "RecordNumbers", 100)
        AddTextColumn(dgvDataGridView, "Dates", "Dates", FormPreferences.GetDateWidth() * 2 + 20)
        AddTextColumn(dgvDataGridView, "Total Duration", "TotalDuration", 0)
        AddTextColumn(dgvDataGridView, "Distance", "Distance", 90)
        AddObjectColumns(dgvDataGridView, "TrackstickTrack")
    End Sub

    ''' <summary>
    ''' Rebuilds the routes grid as the tracks grid, with the travel dates and duration.
    ''' </summary>
    Private Sub SetRoutesColumnStyles(ByVal dgvDataGridView As DataGridView)
        dgvDataGridView.Columns.Clear()
        AddNumberLinkColumn(dgvDataGridView, "Route #", "RouteNumber")
        AddTextColumn(dgvDataGridView, "Record #'s", "RecordNumbers", 100)
        AddTextColumn(dgvDataGridView, "Dates", "Dates", FormPreferences.GetDateWidth() * 2 + 20)
        AddTextColumn(dgvDataGridView, "Total Duration", "TotalDuration", 0)
        AddTextColumn(dgvDataGridView, "Travel Dates", "TravelDates", FormPreferences.GetDateWidth() * 2 + 20)
        AddTextColumn(dgvDataGridView, "Travel Duration", "TravelDuration", 0)
        AddTextColumn(dgvDataGridView, "Distance", "Distance", 90)
        AddObjectColumns(dgvDataGridView, "TrackstickRoute")
    End Sub

    ''' <summary>
    ''' The number of a track or route as a link; clicking it shows its locations.
    ''' </summary>
    Private Shared Sub AddNumberLinkColumn(ByVal dgvDataGridView As DataGridView, ByVal HeaderText As String, ByVal DataPropertyName As String)
        Dim dgvlcNumber As New DataGridViewLinkColumn
        With dgvlcNumber
            .HeaderText = HeaderText
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .DataPropertyName = DataPropertyName
            .SortMode = DataGridViewColumnSortMode.NotSortable
            ' DataGridView_CellContentClick finds the link by this name.
            .Name = DataPropertyName
        End With
        dgvDataGridView.Columns.Add(dgvlcNumber)
    End Sub

    ''' <summary>
    ''' A text column of a fixed width, or sized to its header with width 0; dates are centered.
    ''' </summary>
    Private Shared Sub AddTextColumn(ByVal dgvDataGridView As DataGridView, ByVal HeaderText As String, ByVal DataPropertyName As String, ByVal Width As Integer)
        Dim dgvtbcColumn As New DataGridViewTextBoxColumn
        With dgvtbcColumn
            .HeaderText = HeaderText
            .DataPropertyName = DataPropertyName
            .SortMode = DataGridViewColumnSortMode.NotSortable
            If Width = 0 Then
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            Else
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Width = Width
            End If
            If DataPropertyName.EndsWith("Dates") Then .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        dgvDataGridView.Columns.Add(dgvtbcColumn)
    End Sub

    ''' <summary>
    ''' The photo count (shown while photos are matched), the hidden track or route object, and the
    ''' bold header style.
    ''' </summary>
    Private Sub AddObjectColumns(ByVal dgvDataGridView As DataGridView, ByVal ObjectColumn As String)
        Dim dgvtbcPhotos As New DataGridViewTextBoxColumn
        With dgvtbcPhotos
            .HeaderText = "Photos"
            .Name = "Photos"
            .DataPropertyName = "PhotoCount"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .Visible = chkPhotosOnly.Visible
            .DefaultCellStyle.NullValue = ""
            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        dgvDataGridView.Columns.Add(dgvtbcPhotos)

        Dim dgvtbcObject As New DataGridViewTextBoxColumn
        With dgvtbcObject
            .HeaderText = ObjectColumn
            .DataPropertyName = ObjectColumn
            .Name = ObjectColumn
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(dgvtbcObject)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        Dim dgvcsColumnHeaderStyle As New DataGridViewCellStyle()
        dgvcsColumnHeaderStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        dgvcsColumnHeaderStyle.Font = New Font(dgvDataGridView.Font, FontStyle.Bold)
        dgvDataGridView.ColumnHeadersDefaultCellStyle = dgvcsColumnHeaderStyle
    End Sub

    Private Sub btnReloadRoutes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReloadRoutes.Click
        If LocationsView IsNot Nothing AndAlso Not LoadLocationsTable.IsBusy AndAlso Not LoadRoutesTables.IsBusy Then InitializeRoutesTab()
    End Sub

    Private Sub trbarRouteThreshold_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trbarRouteThreshold.ValueChanged
        lblRouteThreshold.Text = CStr(trbarRouteThreshold.Value)
    End Sub

    Private Sub lblMinSensitivity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMinSensitivity.Click
        trbarRouteThreshold.Value = trbarRouteThreshold.Minimum
    End Sub

    Private Sub lblMaxRouteThreshold_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMaxRouteThreshold.Click
        trbarRouteThreshold.Value = trbarRouteThreshold.Maximum
    End Sub

#End Region

#Region "Exports and status"

    ''' <summary>
    ''' What the window shows, for exports, with the preferences applied: the filtered locations of
    ''' the All (or Properties) tab; the tracks, routes or dates (TrackstickLocations, one per date)
    ''' of their tab, or the one track, route or date whose locations are shown. Nothing while the
    ''' locations load.
    ''' </summary>
    Public Function GetExportDataSource() As Object
        If LocationsView Is Nothing OrElse LoadLocationsTable.IsBusy Then Return Nothing
        Select Case tabLocations.SelectedIndex
            Case 1
                If TrackLocationsDataSet IsNot Nothing Then
                    If TypeOf dgvTracks.DataSource Is DataView Then Return CType(dgvTrackSummary.DataSource, DataView)(0)("TrackstickTrack")
                    Dim tracks As New TrackstickTracks
                    tracks.CopyMetaData(Locations)
                    For Each row As DataRow In TrackLocationsDataSet.Tables("Tracks").Rows
                        tracks.Add(CType(row("TrackstickTrack"), TrackstickTrack))
                    Next
                    Return tracks
                End If
            Case 2
                If RouteLocationsDataSet IsNot Nothing Then
                    If TypeOf dgvRoutes.DataSource Is DataView Then Return CType(dgvRouteSummary.DataSource, DataView)(0)("TrackstickRoute")
                    Dim routes As New TrackstickRoutes
                    routes.CopyMetaData(Locations)
                    For Each row As DataRow In RouteLocationsDataSet.Tables("Routes").Rows
                        routes.Add(CType(row("TrackstickRoute"), TrackstickRoute))
                    Next
                    Return routes
                End If
            Case 3
                If DateLocationsDataSet IsNot Nothing Then
                    If TypeOf dgvDates.DataSource Is DataView Then Return GetViewLocations(CType(dgvDates.DataSource, DataView))
                    Dim dates As New List(Of TrackstickLocations)
                    For Each row As DataRow In DateLocationsDataSet.Tables("Dates").Rows
                        dates.Add(GetViewLocations(New DataView(DateLocationsDataSet.Tables("Locations"), "DateString = '" & CStr(row("DateString")) & "'", TrackstickLocationsFilter.LOCATIONS_SORT, DataViewRowState.CurrentRows)))
                    Next
                    Return dates.ToArray
                End If
        End Select
        Return GetViewLocations(LocationsView)
    End Function

    ''' <summary>
    ''' Updates the status line: what the tab shows and the applied filter, then (UpdateStatusWorker)
    ''' the number of photos of it.
    ''' </summary>
    Private Sub UpdateStatus()
        If LocationsView Is Nothing OrElse SourceTSF Is Nothing OrElse LoadLocationsTable.IsBusy Then Exit Sub
        If UpdateStatusWorker.IsBusy Then
            bUpdateStatusPending = True
        Else
            UpdateStatusWorker.RunWorkerAsync(New Object() {GetStatusText(), GetExportDataSource()})
        End If
    End Sub

    Private Function GetStatusText() As String
        Dim sText As String = ""
        Select Case tabLocations.SelectedIndex
            Case 1 : sText = GetGridStatusText(dgvTracks, "track")
            Case 2 : sText = GetGridStatusText(dgvRoutes, "route")
            Case 3 : sText = GetGridStatusText(dgvDates, "date")
            Case Else : sText = CountText(LocationsView.Count, "location") & " of " & LocationsTable.Rows.Count
        End Select
        If CurrLocationsFilter.Text <> "" Then sText &= " (" & CurrLocationsFilter.Text & ")"
        Return sText
    End Function

    Private Function GetGridStatusText(ByVal dgv As DataGridView, ByVal Noun As String) As String
        If TypeOf dgv.DataSource Is DataView Then Return CountText(CType(dgv.DataSource, DataView).Count, "location") & " of one " & Noun
        If dgv.DataSource Is Nothing Then Return ""
        Return CountText(dgv.Rows.Count, Noun)
    End Function

    Private Shared Function CountText(ByVal Count As Integer, ByVal Noun As String) As String
        Return Count & " " & Noun & IIf(Count = 1, "", "s")
    End Function

    ''' <summary>
    ''' e.Argument: the status text and what the tab shows; e.Result: the text with the number of
    ''' its photos that exist.
    ''' </summary>
    Private Sub UpdateStatusWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles UpdateStatusWorker.DoWork
        If Not WaitForStatus(UpdateStatusWorker) Then
            e.Cancel = True
            Exit Sub
        End If
        Dim args() As Object = CType(e.Argument, Object())
        Dim iPhotos As Integer = 0
        If TypeOf args(1) Is TrackstickLocations Then
            iPhotos = CType(args(1), TrackstickLocations).GetPhotoNames.Count
        ElseIf TypeOf args(1) Is TrackstickTracks Then
            iPhotos = CType(args(1), TrackstickTracks).GetPhotoNames.Count
        ElseIf TypeOf args(1) Is TrackstickRoutes Then
            iPhotos = CType(args(1), TrackstickRoutes).GetPhotoNames.Count
        ElseIf TypeOf args(1) Is TrackstickLocations() Then
            iPhotos = TrackstickLocations.GetPhotoNames(CType(args(1), TrackstickLocations())).Count
        End If
        e.Result = CStr(args(0)) & IIf(iPhotos > 0, ", " & CountText(iPhotos, "photo"), "")
    End Sub

    Private Sub UpdateStatusWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles UpdateStatusWorker.RunWorkerCompleted
        If e.Cancelled Then Exit Sub
        UpdateStatusAutoEvent.Set()
        If Me.IsDisposed Then Exit Sub
        If e.Error Is Nothing Then StatusStripSummaryLabel.Text = CStr(e.Result)
        If bUpdateStatusPending Then
            bUpdateStatusPending = False
            UpdateStatus()
        End If
    End Sub

#End Region

#Region "Time zone and window"

    ''' <summary>
    ''' Asks the time zone the locations are shown in (preset from the file), keeps it in the file
    ''' and loads the locations again in it.
    ''' </summary>
    Private Sub btnChangeTimeZone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeTimeZone.Click
        If LoadLocationsTable.IsBusy Or LoadPhotos.IsBusy Or LoadTracksTables.IsBusy Or LoadRoutesTables.IsBusy Or LoadDatesTables.IsBusy Then Exit Sub
        frmTimeZone.lblSaveTimeZone.Visible = False
        frmTimeZone.chkDoNotAskAgain.Visible = False
        frmTimeZone.DeviceProductName = IIf(SourceTSF.ProductName <> "", SourceTSF.ProductName, "GPS device")
        frmTimeZone.SetTimeZone(SourceTSF.TimeZone, SourceTSF.AutoAdjustForDaylightSavings)
        frmTimeZone.ShowDialog(Me)
        If frmTimeZone.Result <> DialogResult.OK Then Exit Sub

        SourceTSF.TimeZone = frmTimeZone.TimeZone
        SourceTSF.AutoAdjustForDaylightSavings = frmTimeZone.chkAutoAdjustDaylightSavings.Checked
        lblTimeZoneValue.Text = SourceTSF.TimeZone
        ReloadLocations()
    End Sub

    ''' <summary>
    ''' Loads the locations again, in the preferences' units and the file's time zone; a window still
    ''' loading is left to finish.
    ''' </summary>
    Friend Sub ReloadLocations()
        If LoadLocationsTable.IsBusy Or LoadPhotos.IsBusy Or LoadTracksTables.IsBusy Or LoadRoutesTables.IsBusy Or LoadDatesTables.IsBusy Then Exit Sub
        dgvLocations.DataSource = Nothing
        ResetTabTables()
        LoadLocations()
    End Sub

    ''' <summary>
    ''' A summary row keeps its text clear of the scroll bar the new width may bring.
    ''' </summary>
    Private Sub FormLocations_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        For Each dgvSummary As DataGridView In New DataGridView() {dgvTrackSummary, dgvRouteSummary, dgvDateSummary}
            If dgvSummary.Visible Then AdjustDataGridViewSummary(dgvSummary)
        Next
    End Sub

    ''' <summary>
    ''' Shown again, the window keeps its status window in front. Closed while maximized (FormClosing
    ''' minimizes it first), it hands the maximized state to the window that comes up next.
    ''' </summary>
    Private Sub FormLocations_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            If statusForm IsNot Nothing AndAlso statusForm.Visible Then statusForm.BringToFront()
        ElseIf WindowStateBeforeClosing = FormWindowState.Maximized AndAlso Me.MdiParent IsNot Nothing Then
            Dim frmNext As Form = Me.MdiParent.ActiveMdiChild
            If frmNext IsNot Nothing AndAlso frmNext IsNot Me Then frmNext.WindowState = FormWindowState.Maximized
        End If
    End Sub

#End Region

#Region "Grids"

    ''' <summary>
    ''' A link column that shows its Text shows it in every row (Mono leaves the link cells of a
    ''' bound grid empty); locations without a position (power changes, unread records) get no map
    ''' link, and rows without photos leave the count blank.
    ''' </summary>
    Private Sub DataGridView_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgvLocations.CellFormatting, dgvTracks.CellFormatting, dgvRoutes.CellFormatting, dgvDates.CellFormatting, dgvTrackSummary.CellFormatting, dgvRouteSummary.CellFormatting, dgvDateSummary.CellFormatting
        If e.RowIndex < 0 Then Exit Sub
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim dgvlcColumn As DataGridViewLinkColumn = TryCast(dgv.Columns(e.ColumnIndex), DataGridViewLinkColumn)
        If dgvlcColumn IsNot Nothing AndAlso dgvlcColumn.UseColumnTextForLinkValue Then e.Value = dgvlcColumn.Text
        Select Case dgv.Columns(e.ColumnIndex).Name
            Case "MapLink"
                ' While the columns are made again, MapLinkURL may not be there yet.
                If Not dgv.Columns.Contains("MapLinkURL") Then Exit Sub
                Dim oURL As Object = dgv("MapLinkURL", e.RowIndex).Value
                If oURL Is Nothing OrElse IsDBNull(oURL) OrElse CStr(oURL) = "----" Then e.Value = ""
            Case "Photos"
                If TypeOf e.Value Is Integer AndAlso CInt(e.Value) = 0 Then e.Value = ""
        End Select
    End Sub

    ''' <summary>
    ''' While photos are matched, entering a row lists the photos of its location, track, route or
    ''' date beside the grid; entering the same row again leaves the list as it is.
    ''' </summary>
    Private Sub DataGridView_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvLocations.RowEnter, dgvTracks.RowEnter, dgvRoutes.RowEnter, dgvDates.RowEnter
        If e.RowIndex < 0 OrElse Not chkPhotosOnly.Visible Then Exit Sub
        Try
            If sender Is dgvLocations Then
                ShowRowPhotos(dgvLocations, e.RowIndex, dgvLocationsPrevRowIndex, lstLocationPhotos, picLocationPhotoPreview)
            ElseIf sender Is dgvTracks Then
                ShowRowPhotos(dgvTracks, e.RowIndex, dgvTrackLocationsPrevRowIndex, lstTrackLocationPhotos, picTrackLocationPhotoPreview)
            ElseIf sender Is dgvRoutes Then
                ShowRowPhotos(dgvRoutes, e.RowIndex, dgvRouteLocationsPrevRowIndex, lstRouteLocationPhotos, picRouteLocationPhotoPreview)
            ElseIf sender Is dgvDates Then
                ShowRowPhotos(dgvDates, e.RowIndex, dgvDateLocationsPrevRowIndex, lstDateLocationPhotos, picDateLocationPhotoPreview)
            End If
        Catch ex As Exception
            SharedMainThreadMessageBox(Me.MdiParent, ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub ShowRowPhotos(ByVal dgv As DataGridView, ByVal RowIndex As Integer, ByRef PrevRowIndex As Integer, ByVal lst As ListBox, ByVal pic As PictureBox)
        If RowIndex = PrevRowIndex Then Exit Sub
        Dim photos As List(Of String) = GetRowPhotoNames(dgv, RowIndex)
        ' A row still being bound holds nothing yet and is entered again once bound.
        If photos Is Nothing Then Exit Sub
        PrevRowIndex = RowIndex

        lst.Items.Clear()
        pic.Image = Nothing
        ToolTip1.SetToolTip(pic, "")
        For Each sPath As String In photos
            lst.Items.Add(New FileInfo(sPath))
        Next
        If lst.Items.Count > 0 Then lst.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The photos of a grid row: of its location, its track or route, or its date; Nothing when the
    ''' row holds none of them.
    ''' </summary>
    Private Function GetRowPhotoNames(ByVal dgv As DataGridView, ByVal RowIndex As Integer) As List(Of String)
        Dim row As DataGridViewRow = dgv.Rows(RowIndex)
        Dim oItem As Object = Nothing
        For Each sColumn As String In New String() {"TrackstickLocation", "TrackstickTrack", "TrackstickRoute"}
            If dgv.Columns.Contains(sColumn) Then oItem = row.Cells(sColumn).Value : Exit For
        Next
        If TypeOf oItem Is TrackstickLocation Then Return New List(Of String)(CType(oItem, TrackstickLocation).PhotoPaths)
        If TypeOf oItem Is TrackstickLocations Then Return CType(oItem, TrackstickLocations).GetPhotoNames
        If dgv.Columns.Contains("DateString") AndAlso DateLocationsDataSet IsNot Nothing AndAlso TypeOf row.Cells("DateString").Value Is String Then
            Return GetViewLocations(New DataView(DateLocationsDataSet.Tables("Locations"), "DateString = '" & CStr(row.Cells("DateString").Value) & "'", "", DataViewRowState.CurrentRows)).GetPhotoNames
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The photo chosen in a list shows in the preview above it, its details as the tooltip.
    ''' </summary>
    Private Sub LocationPhotos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLocationPhotos.SelectedIndexChanged, lstTrackLocationPhotos.SelectedIndexChanged, lstRouteLocationPhotos.SelectedIndexChanged, lstDateLocationPhotos.SelectedIndexChanged
        Dim lst As ListBox = CType(sender, ListBox)
        Dim pic As PictureBox = picLocationPhotoPreview
        If lst Is lstTrackLocationPhotos Then pic = picTrackLocationPhotoPreview
        If lst Is lstRouteLocationPhotos Then pic = picRouteLocationPhotoPreview
        If lst Is lstDateLocationPhotos Then pic = picDateLocationPhotoPreview
        Try
            If TypeOf lst.SelectedItem Is FileInfo Then
                Dim sPath As String = CType(lst.SelectedItem, FileInfo).FullName
                pic.LoadAsync(sPath)
                ToolTip1.SetToolTip(pic, EXIF.GetImageToolTip(sPath, ""))
            Else
                pic.Image = Nothing
            End If
        Catch ex As Exception
            SharedMainThreadMessageBox(Me.MdiParent, ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

#Region "Photo folder"

    ''' <summary>
    ''' Add Photos: matches the photos of a chosen folder to the locations.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If LocationsTable Is Nothing OrElse LoadLocationsTable.IsBusy OrElse LoadPhotos.IsBusy Then Exit Sub
        Using dlgFolder As New FolderBrowserDialog
            dlgFolder.Description = "Select a directory containing photos to match with these locations."
            If CStr(txtPhotoDirectory.Tag) <> "" Then
                dlgFolder.SelectedPath = CStr(txtPhotoDirectory.Tag)
            Else
                dlgFolder.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
            End If
            If dlgFolder.ShowDialog(Me) = DialogResult.OK Then InitializeLoadPhotos(dlgFolder.SelectedPath)
        End Using
    End Sub

    ''' <summary>
    ''' Shows the status window (with Cancel) and matches the folder's photos in the background.
    ''' </summary>
    Private Sub InitializeLoadPhotos(ByVal PhotoDirectory As String)
        statusForm = New FormStatus(Me.MdiParent, "Matching photos...", LoadPhotos)
        statusForm.sprgProgress.Value = 0
        statusForm.sprgProgress.Maximum = 1
        statusForm.BringToFront()
        statusForm.Show()
        statusForm.Activate()
        statusForm.Refresh()
        SystemTrayContextMenuEnabled(False)
        Me.Cursor = Cursors.WaitCursor

        ' The rows change on the worker's thread: the grid lets go of them until the match is done.
        dgvLocations.DataSource = Nothing
        LoadPhotos.RunWorkerAsync(PhotoDirectory)
    End Sub

    ''' <summary>
    ''' Matches the *.jpg photos of the folder in e.Argument to the locations, within the threshold
    ''' of the preferences (-1: the closest). e.Result is {folder, number matched} or the exception.
    ''' </summary>
    Private Sub LoadPhotos_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles LoadPhotos.DoWork
        Try
            Dim diFolder As New DirectoryInfo(CStr(e.Argument))
            Dim photos() As FileInfo = diFolder.GetFiles("*.jpg", SearchOption.TopDirectoryOnly)
            Dim iThreshold As Integer
            If FormPreferences.PhotoMatchClosestDateTime Then
                iThreshold = -1
            Else
                iThreshold = FormPreferences.GetPhotoMatchThreshold
            End If
            LoadPhotos.ReportProgress(0, photos.Length)
            Dim iMatched As Integer = LocationsTable.SetPhotos(photos, iThreshold, AddressOf LoadPhotos.ReportProgress, 0, Nothing, LoadPhotos, Nothing, True)
            e.Result = New Object() {diFolder.FullName, iMatched}
        Catch ex As Exception
            e.Result = ex
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the folder when photos matched and shows them; a cancelled match, or one that matched
    ''' nothing, leaves the locations without photos. The grids then show the photo counts.
    ''' </summary>
    Private Sub LoadPhotos_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles LoadPhotos.RunWorkerCompleted
        Dim bCancelled As Boolean = (statusForm IsNot Nothing AndAlso statusForm.Cancelled)
        CloseStatusForm()
        Me.Cursor = Cursors.Default
        SystemTrayContextMenuEnabled(True)
        If Me.IsDisposed Then Exit Sub

        Try
            If e.Error IsNot Nothing Then Throw e.Error
            If TypeOf e.Result Is Exception Then Throw CType(e.Result, Exception)
            Dim result() As Object = CType(e.Result, Object())
            If bCancelled Then
                ClearPhotos()
            ElseIf CInt(result(1)) = 0 Then
                ClearPhotos()
                SharedMainThreadMessageBox(Me.MdiParent, "No photos matched any of the recorded locations.", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                SetPhotoDirectory(CStr(result(0)))
                btnClear.Enabled = True
                ShowPhotoControls(True)
            End If
        Catch ex As Exception
            ClearPhotos()
            SharedMainThreadMessageBox(Me.MdiParent, "Unable to match photos: " & vbCrLf & vbCrLf & ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        SetColumnStyles()
        dgvLocations.DataSource = LocationsView
        dgvLocationsPrevRowIndex = -1
        ShowTemperature()
        ResetTabTables()
        InitializeCurrentTab()
        UpdateStatus()
    End Sub

    ''' <summary>
    ''' Remove Photos: the locations lose their photos and the window its photo folder.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If LocationsTable Is Nothing OrElse LoadPhotos.IsBusy Then Exit Sub
        ClearPhotos()
        SetColumnStyles()
        ShowTemperature()
        ResetTabTables()
        InitializeCurrentTab()
        ' A filter of photos only no longer holds.
        If Not UpdateStatusAndFilterWorker.IsBusy Then UpdateStatusAndFilterWorker.RunWorkerAsync(tabAllLocationsFilter)
    End Sub

    Private Sub ClearPhotos()
        If LocationsTable IsNot Nothing Then LocationsTable.SetPhotos(New FileInfo() {}, -1, Nothing, 0, Nothing, Nothing, Nothing, True)
        SetPhotoDirectory("")
        btnClear.Enabled = False
        ShowPhotoControls(False)
    End Sub

    ''' <summary>
    ''' Keeps the photo folder in the file and shows it as the link (spaces as underscores, the
    ''' folder itself in Tag and the tooltip).
    ''' </summary>
    Private Sub SetPhotoDirectory(ByVal PhotoDirectory As String)
        SourceTSF.PhotoDirectory = PhotoDirectory
        txtPhotoDirectory.Text = Trim(PhotoDirectory).Replace(" ", "_")
        txtPhotoDirectory.Tag = PhotoDirectory
        ToolTip1.SetToolTip(txtPhotoDirectory, PhotoDirectory)
    End Sub

    ''' <summary>
    ''' The photos-only filter and the photo lists show only while photos are matched; without them
    ''' no filter keeps photos only.
    ''' </summary>
    Private Sub ShowPhotoControls(ByVal Visible As Boolean)
        chkPhotosOnly.Visible = Visible
        For Each tbl As TableLayoutPanel In New TableLayoutPanel() {tblLocationPhotos, tblTrackLocationPhotos, tblRouteLocationPhotos, tblDateLocationPhotos}
            tbl.Visible = Visible
        Next
        If Not Visible Then
            For Each filter As TrackstickLocationsFilter In New TrackstickLocationsFilter() {tabAllLocationsFilter, tabTracksLocationsFilter, tabRoutesLocationsFilter, tabDatesLocationsFilter}
                filter.PhotosOnly = False
            Next
            bLoadingFilter = True
            chkPhotosOnly.Checked = False
            bLoadingFilter = False
        End If
    End Sub

    Private Sub btnClear_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.EnabledChanged
        btnBrowsePhotos.Enabled = btnClear.Enabled
    End Sub

    Private Sub btnBrowsePhotos_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowsePhotos.EnabledChanged
        btnGeotagPhotos.Enabled = btnBrowsePhotos.Enabled
    End Sub

    ''' <summary>
    ''' Opens the photo folder.
    ''' </summary>
    Private Sub txtPhotoDirectory_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles txtPhotoDirectory.LinkClicked
        Dim sFolder As String = CStr(txtPhotoDirectory.Tag)
        If sFolder = "" Then Exit Sub
        Try
            Process.Start(sFolder)
        Catch ex As Exception
            SharedMainThreadMessageBox(Me.MdiParent, ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

End Class
