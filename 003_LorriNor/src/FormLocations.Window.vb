' Shows the contents of one loaded track file in a window. The constructor copies the file's
' metadata into header labels and the photo-directory box, and Load hands the rest of the setup to
' FormLoad. SetLocationsColumnStyles rebuilds the locations grid's columns in a fixed display
' order, with visibility taken from preference settings. While the window is open, a progress
' handler drives the shared status window during table loading, and one click handler serves all
' seven grids, either opening a row's map URL or moving between parent and child rows. Closing
' first cancels both background workers, then FormClosed disposes the grids and data containers
' and drops the references to the source file and locations.
Imports ElbeVex

Partial Public Class FormLocations
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Created in the signaled state, so the first wait on it returns at once and the event then
  ''' resets itself for the next waiter.
  ''' </summary>
  Private UpdateStatusAutoEvent As New System.Threading.AutoResetEvent(True)
  ''' <summary>
  ''' Starts at -1, outside the valid tab range 0..TabCount-1, so it marks that no tab index has
  ''' been stored yet.
  ''' </summary>
  Private iCurrTabLocationsIndex As Integer = -1

  ''' <summary>
  ''' TSF must not be Nothing, because every later step reads its properties through SourceTSF.
  ''' fSourceTSF is assigned before any of those reads, since the property only returns that field.
  ''' </summary>
  Public Sub New(ByVal TSF As FileFormatTSF)
    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Load main screen (Locations) 
    fSourceTSF = TSF
    ' An empty file name gives the title "Untitled" instead of a blank caption.
    If Me.SourceTSF.FileName <> "" Then
      Me.Text = Me.SourceTSF.FileName
    Else
      Me.Text = "Untitled"
    End If

    ' Device details are filled in only when the file carries a device name. Otherwise the labels
    ' keep their designer text and the last tab page is not made visible here.
    If Me.SourceTSF.DeviceName <> "" Then
      Me.tabLocations.TabPages(Me.tabLocations.TabCount - 1).Visible = True
      Me.lblDeviceNameValue.Text = Me.SourceTSF.DeviceName
      Me.lblDeviceTypeValue.Text = Me.SourceTSF.ProductName & " (v " & Me.SourceTSF.FirmwareVersion & ")"
      ' The version is joined as Major.Minor.Revision and the Build part is skipped. For example,
      ' a version with Major 2, Minor 1, Build 0 and Revision 5 produces "name 2.1.5".
      Me.lblCreatedByValue.Text = _
        Me.SourceTSF.SoftwareName & " " & _
        Me.SourceTSF.SoftwareVersion.Major & "." & _
        Me.SourceTSF.SoftwareVersion.Minor & "." & _
        Me.SourceTSF.SoftwareVersion.Revision
      ' The stored date is converted to local time and then formatted with "G", which is the
      ' culture's short date followed by its long time.
      Me.lblDownloadedValue.Text = Format(Me.SourceTSF.DownloadDate.ToLocalTime, "G")
    End If
    ' An empty time zone string is shown as "Unspecified". IIf evaluates both branches, which is
    ' harmless here because both are plain values.
    Me.lblTimeZoneValue.Text = IIf(Me.SourceTSF.TimeZone = "", "Unspecified", Me.SourceTSF.TimeZone)

    ' Trim makes a whitespace-only directory count as empty. Spaces are replaced with underscores
    ' only in the displayed text, so "My Photos" shows as "My_Photos".
    If Not Trim(Me.SourceTSF.PhotoDirectory) = "" Then
      Me.txtPhotoDirectory.Text = Me.SourceTSF.PhotoDirectory.Replace(" ", "_")
    Else
      Me.txtPhotoDirectory.Text = ""
    End If
    ' The Tag keeps the unaltered path, and the tooltip shows it, so the real directory can still
    ' be seen next to the underscored text.
    Me.txtPhotoDirectory.Tag = Me.SourceTSF.PhotoDirectory
    ToolTip1.SetToolTip(Me.txtPhotoDirectory, Me.txtPhotoDirectory.Tag)
    ' This test does not trim, so a whitespace-only directory still enables Clear even though the
    ' text box is left empty.
    If Not Me.SourceTSF.PhotoDirectory = "" Then Me.btnClear.Enabled = True
  End Sub

  ''' <summary>
  ''' Returns the backing field set by the constructor. FormClosed sets that field to Nothing, so
  ''' reading the property after close yields Nothing.
  ''' </summary>
  Public ReadOnly Property SourceTSF() As FileFormatTSF
    Get
      SourceTSF = fSourceTSF
    End Get
  End Property

  ''' <summary>
  ''' Whenever this window is activated while the status window is showing, the status window is
  ''' raised and activated again so progress stays in front. This form is refreshed whenever a
  ''' status form exists, whether or not it is visible.
  ''' </summary>
  Private Sub FormLocations_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    If Me.statusForm IsNot Nothing Then
      If Me.statusForm.Visible = True Then
        Me.statusForm.BringToFront()
        Me.statusForm.Refresh()
        Me.statusForm.Activate()
      End If
      Me.Refresh()
    End If
  End Sub

  ''' <summary>
  ''' Each grid has its own Cursor, so the form's cursor, such as a wait cursor, is copied to all
  ''' seven grids so it also shows while the pointer is over them.
  ''' </summary>
  Private Sub FormLocations_CursorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CursorChanged
    Me.dgvLocations.Cursor = Me.Cursor
    Me.dgvTrackSummary.Cursor = Me.Cursor
    Me.dgvTracks.Cursor = Me.Cursor
    Me.dgvRouteSummary.Cursor = Me.Cursor
    Me.dgvRoutes.Cursor = Me.Cursor
    Me.dgvDateSummary.Cursor = Me.Cursor
    Me.dgvDates.Cursor = Me.Cursor
  End Sub

  ''' <summary>
  ''' The grids are disposed unconditionally. The tables, view and data sets are checked for Nothing
  ''' first because they may never have been built if loading did not get that far.
  ''' </summary>
  Private Sub FormLocations_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    Me.dgvLocations.Dispose()
    Me.dgvTracks.Dispose()
    Me.dgvRoutes.Dispose()
    Me.dgvDates.Dispose()
    Me.dgvTrackSummary.Dispose()
    Me.dgvRouteSummary.Dispose()
    Me.dgvDateSummary.Dispose()

    If Me.LocationsTable IsNot Nothing Then Me.LocationsTable.Dispose()
    If Me.LocationsView IsNot Nothing Then Me.LocationsView.Dispose()
    If Me.TrackLocationsDataSet IsNot Nothing Then Me.TrackLocationsDataSet.Dispose()
    If Me.RouteLocationsDataSet IsNot Nothing Then Me.RouteLocationsDataSet.Dispose()
    If Me.DateLocationsDataSet IsNot Nothing Then Me.DateLocationsDataSet.Dispose()
    ' Clearing these references releases the file and location data even if something still holds
    ' a reference to this form object.
    Me.fSourceTSF = Nothing
    Me.Locations = Nothing
  End Sub

  ''' <summary>
  ''' CancelAsync only sets a cancellation request that a running worker has to check for itself. It
  ''' throws unless the worker supports cancellation, which is why each call is guarded by IsBusy.
  ''' </summary>
  Private Sub FormLocations_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    If Me.UpdateStatusWorker.IsBusy Then Me.UpdateStatusWorker.CancelAsync()
    If Me.UpdateStatusAndFilterWorker.IsBusy Then Me.UpdateStatusAndFilterWorker.CancelAsync()
    ' The state is recorded before it is changed, so a maximized window is remembered as maximized
    ' even though it is minimized while closing.
    Me.WindowStateBeforeClosing = Me.WindowState
    If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Minimized
  End Sub

  ''' <summary>
  ''' All load-time setup is delegated to FormLoad.
  ''' </summary>
  Private Sub FormLocations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.FormLoad()
  End Sub

  ''' <summary>
  ''' Applies the column layout to dgvLocations only; none of the other grids are touched by this
  ''' entry point.
  ''' </summary>
  Public Sub SetColumnStyles()
    Me.SetLocationsColumnStyles(Me.dgvLocations)
  End Sub

  ''' <summary>
  ''' Clears the grid and adds 24 columns in a fixed order. DataPropertyName binds each column to a
  ''' data-source column, while Name is what code lookups use. Only Latitude, Longitude,
  ''' Temperature, MapLink, MapLinkURL, DateString, TrackstickLocation and Photos receive a Name
  ''' here, so only those can be found by name.
  ''' </summary>
  Private Sub SetLocationsColumnStyles(ByVal dgvDataGridView As DataGridView)
    Dim RecordNumber As DataGridViewTextBoxColumn
    Dim Latitude As DataGridViewTextBoxColumn
    Dim Longitude As DataGridViewTextBoxColumn
    Dim Altitude As DataGridViewTextBoxColumn
    Dim Temperature As DataGridViewTextBoxColumn
    Dim Status As DataGridViewTextBoxColumn
    Dim Speed As DataGridViewTextBoxColumn
    Dim Course As DataGridViewTextBoxColumn
    Dim Duration As DataGridViewTextBoxColumn
    Dim SignalStatus As DataGridViewTextBoxColumn
    Dim GPSFix As DataGridViewTextBoxColumn
    Dim InMotion As DataGridViewTextBoxColumn
    Dim MapLink As DataGridViewLinkColumn
    Dim MapLinkURL As DataGridViewTextBoxColumn
    Dim RouteNumber As DataGridViewTextBoxColumn
    Dim TrackNumber As DataGridViewTextBoxColumn
    Dim DateString As DataGridViewTextBoxColumn
    Dim TrackstickLocation As DataGridViewTextBoxColumn
    Dim PowerStatus As DataGridViewTextBoxColumn
    Dim Date_ As DataGridViewTextBoxColumn
    Dim EndDate As DataGridViewTextBoxColumn
    Dim Photos As DataGridViewTextBoxColumn
    Dim EndDateEstimate As DataGridViewTextBoxColumn
    Dim DateEstimate As DataGridViewTextBoxColumn

    ' Clear existing columns
    dgvDataGridView.Columns.Clear()

    ' RecordNumber
    RecordNumber = New DataGridViewTextBoxColumn
    With RecordNumber
      .HeaderText = "Rec #"
      .DataPropertyName = "RecordNumber"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
      .SortMode = DataGridViewColumnSortMode.NotSortable
    End With
    dgvDataGridView.Columns.Add(RecordNumber)
    ' A newly added column is the last one in the collection, so giving it DisplayIndex Count-1
    ' keeps the display order equal to the order of addition. For example, the third column added
    ' gets DisplayIndex 2.
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' Date_, ShortDate
    Date_ = New DataGridViewTextBoxColumn
    With Date_
      .HeaderText = "Date"
      .DataPropertyName = "Date"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
      ' The date column has a fixed width from preferences instead of auto-sizing.
      .Width = FormPreferences.GetDateWidth
      .SortMode = DataGridViewColumnSortMode.NotSortable
    End With
    With Date_.DefaultCellStyle
      .Alignment = DataGridViewContentAlignment.MiddleLeft
      .NullValue = "----"
      ' The cell format joins the preferred date and time patterns with a space, and DBNull cells
      ' show "----".
      .Format = FormPreferences.DateFormat & " " & FormPreferences.TimeFormat
    End With
    dgvDataGridView.Columns.Add(Date_)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' Latitude
    Latitude = New DataGridViewTextBoxColumn
    With Latitude
      .HeaderText = "Latitude"
      .DataPropertyName = "Latitude"
      .Name = "Latitude"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
      .Width = 78
      .SortMode = DataGridViewColumnSortMode.NotSortable
      ' The visibility preference only hides the column; it stays bound to its data either way.
      .Visible = FormPreferences.LatLongVisible
    End With
    dgvDataGridView.Columns.Add(Latitude)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' Longitude
    Longitude = New DataGridViewTextBoxColumn
    With Longitude
      .HeaderText = "Longitude"
      .DataPropertyName = "Longitude"
      .Name = "Longitude"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
      .Width = 78
      .SortMode = DataGridViewColumnSortMode.NotSortable
      .Visible = FormPreferences.LatLongVisible
    End With
    dgvDataGridView.Columns.Add(Longitude)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' Altitude
    Altitude = New DataGridViewTextBoxColumn
    With Altitude
      .HeaderText = "Altitude"
      .DataPropertyName = "Altitude"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
      .SortMode = DataGridViewColumnSortMode.NotSortable
      .Visible = FormPreferences.AltitudeVisible
    End With
    dgvDataGridView.Columns.Add(Altitude)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' Temperature
    Temperature = New DataGridViewTextBoxColumn
    With Temperature
      .HeaderText = "Temp"
      ' Bound to the data column "Temp" but named "Temperature", and it is always hidden when
      ' created.
      .DataPropertyName = "Temp"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
      .Width = 57
      .SortMode = DataGridViewColumnSortMode.NotSortable
      .Visible = False
      .Name = "Temperature"
    End With
    dgvDataGridView.Columns.Add(Temperature)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' status
    Status = New DataGridViewTextBoxColumn
    With Status
      .HeaderText = "Status"
      .DataPropertyName = "Status"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
      .Width = 135
      .SortMode = DataGridViewColumnSortMode.NotSortable
    End With
    dgvDataGridView.Columns.Add(Status)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' speed
    Speed = New DataGridViewTextBoxColumn
    With Speed
      .HeaderText = "Speed"
      .DataPropertyName = "Speed"
      .Visible = False
    End With
    dgvDataGridView.Columns.Add(Speed)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' Course
    Course = New DataGridViewTextBoxColumn
    With Course
      .HeaderText = "Course"
      .DataPropertyName = "Course"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
      ' A fresh cell style is assigned here, and the alignment and null text are then set on that
      ' new style below.
      .DefaultCellStyle = New DataGridViewCellStyle()
      .SortMode = DataGridViewColumnSortMode.NotSortable
      .Visible = FormPreferences.CourseVisible
    End With
    With Course.DefaultCellStyle
      .Alignment = DataGridViewContentAlignment.MiddleCenter
      .NullValue = "----"
    End With
    dgvDataGridView.Columns.Add(Course)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' Duration
    Duration = New DataGridViewTextBoxColumn
    With Duration
      .HeaderText = "Duration"
      .DataPropertyName = "Duration"
      .Visible = False
    End With
    dgvDataGridView.Columns.Add(Duration)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' GPSFix
    GPSFix = New DataGridViewTextBoxColumn
    With GPSFix
      .HeaderText = "GPS Fix"
      .DataPropertyName = "GPSFix"
      .CellTemplate = New DataGridViewTextBoxCell()
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
      .DefaultCellStyle = New DataGridViewCellStyle()
      .SortMode = DataGridViewColumnSortMode.NotSortable
      .Visible = FormPreferences.GPSFixVisible
    End With
    With GPSFix.DefaultCellStyle
      .Alignment = DataGridViewContentAlignment.MiddleCenter
      .NullValue = "----"
    End With
    dgvDataGridView.Columns.Add(GPSFix)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' SignalStatus
    SignalStatus = New DataGridViewTextBoxColumn
    With SignalStatus
      .HeaderText = "Signal"
      .DataPropertyName = "Signal"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
      .DefaultCellStyle = New DataGridViewCellStyle()
      .SortMode = DataGridViewColumnSortMode.NotSortable
      .Visible = FormPreferences.SignalVisible
    End With
    With SignalStatus.DefaultCellStyle
      .Alignment = DataGridViewContentAlignment.MiddleCenter
      .NullValue = "----"
    End With
    dgvDataGridView.Columns.Add(SignalStatus)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' InMotion
    InMotion = New DataGridViewTextBoxColumn
    With InMotion
      .HeaderText = "In Motion"
      .DataPropertyName = "InMotion"
      .Visible = False
    End With
    dgvDataGridView.Columns.Add(InMotion)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' MapLink
    MapLink = New DataGridViewLinkColumn
    ' Every cell in this link column shows the same label. The URL it opens is read from the
    ' hidden MapLinkURL column of the same row when the link is clicked.
    With MapLink
      .HeaderText = "Map Link"
      .DataPropertyName = "MapLink"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
      .DefaultCellStyle = New DataGridViewCellStyle()
      .SortMode = DataGridViewColumnSortMode.NotSortable
      .Name = "MapLink"
    End With
    With MapLink.DefaultCellStyle
      .Alignment = DataGridViewContentAlignment.MiddleCenter
      .NullValue = "----"
    End With
    dgvDataGridView.Columns.Add(MapLink)
    ' Set once the column is in the grid: Mono's setters walk the grid's rows.
    MapLink.UseColumnTextForLinkValue = True
    ' With UseColumnTextForLinkValue set, each cell displays this preference label instead of its
    ' bound MapLink value.
    MapLink.Text = FormPreferences.GetMapLinkLabel()
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' MapLinkURL
    MapLinkURL = New DataGridViewTextBoxColumn
    ' Hidden, and named so that the click handler can read the row's target URL through
    ' Cells("MapLinkURL").
    With MapLinkURL
      .HeaderText = "MapLinkURL"
      .DataPropertyName = "MapLinkURL"
      .Visible = False
      .Name = "MapLinkURL"
    End With
    dgvDataGridView.Columns.Add(MapLinkURL)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' RouteNumber
    RouteNumber = New DataGridViewTextBoxColumn
    With RouteNumber
      .HeaderText = "Route #"
      .DataPropertyName = "RouteNumber"
      .Visible = False
    End With
    dgvDataGridView.Columns.Add(RouteNumber)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' TrackNumber
    TrackNumber = New DataGridViewTextBoxColumn
    With TrackNumber
      .HeaderText = "Track #"
      .DataPropertyName = "TrackNumber"
      .Visible = False
    End With
    dgvDataGridView.Columns.Add(TrackNumber)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' DateString
    DateString = New DataGridViewTextBoxColumn
    ' Hidden, and named so that date navigation can read this value; the click handler wraps it in
    ' single quotes before passing it on.
    With DateString
      .HeaderText = "DateString"
      .DataPropertyName = "DateString"
      .Visible = False
      .Name = "DateString"
    End With
    dgvDataGridView.Columns.Add(DateString)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' TrackstickLocation
    TrackstickLocation = New DataGridViewTextBoxColumn
    With TrackstickLocation
      .HeaderText = "TrackstickLocation"
      .DataPropertyName = "TrackstickLocation"
      .Name = "TrackstickLocation"
      .Visible = False
    End With
    dgvDataGridView.Columns.Add(TrackstickLocation)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' PowerStatus
    PowerStatus = New DataGridViewTextBoxColumn
    With PowerStatus
      .HeaderText = "PowerStatus"
      .DataPropertyName = "PowerStatus"
      .Visible = False
    End With
    dgvDataGridView.Columns.Add(PowerStatus)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' EndDate, ShortDate
    EndDate = New DataGridViewTextBoxColumn
    With EndDate
      .HeaderText = "EndDate"
      .DataPropertyName = "EndDate"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
      .SortMode = DataGridViewColumnSortMode.NotSortable
      .Visible = False
    End With
    dgvDataGridView.Columns.Add(EndDate)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' PhotoCount
    Photos = New DataGridViewTextBoxColumn
    With Photos
      .HeaderText = "Photos"
      .Name = "Photos"
      .DataPropertyName = "PhotoCount"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
      ' The photo count column is visible only when the photos-only checkbox is visible. Rows
      ' without a count show an empty cell.
      .Visible = Me.chkPhotosOnly.Visible
      .DefaultCellStyle.NullValue = ""
      .SortMode = DataGridViewColumnSortMode.NotSortable
    End With
    dgvDataGridView.Columns.Add(Photos)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' DateTimeEstimate, ShortDateTimeEstimate
    DateEstimate = New DataGridViewTextBoxColumn
    With DateEstimate
      .HeaderText = "DateTimeEstimate"
      .DataPropertyName = "DateTimeEstimate"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
      .Width = FormPreferences.GetDateWidth
      .Visible = False
      .SortMode = DataGridViewColumnSortMode.NotSortable
    End With
    With DateEstimate.DefaultCellStyle
      .Alignment = DataGridViewContentAlignment.MiddleLeft
      .NullValue = "----"
      ' This column ignores the time preference and uses a fixed 12-hour pattern, so 14:05:09
      ' appears as "02:05:09 PM".
      .Format = FormPreferences.DateFormat & " hh:mm:ss tt"
    End With
    dgvDataGridView.Columns.Add(DateEstimate)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' EndDateTimeEstimate, ShortEndDateTimeEstimate
    EndDateEstimate = New DataGridViewTextBoxColumn
    With EndDateEstimate
      .HeaderText = "EndDateTimeEstimate"
      .DataPropertyName = "EndDateTimeEstimate"
      .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
      .SortMode = DataGridViewColumnSortMode.NotSortable
      .Visible = False
    End With
    dgvDataGridView.Columns.Add(EndDateEstimate)
    dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

    ' Bold header labels
    Dim HeaderStyle As System.Windows.Forms.DataGridViewCellStyle
    ' The header style is replaced as a whole: bold text based on the grid's own font, aligned
    ' bottom-center.
    HeaderStyle = New System.Windows.Forms.DataGridViewCellStyle
    HeaderStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomCenter
    HeaderStyle.Font = New System.Drawing.Font( _
      dgvDataGridView.Font, _
      System.Drawing.FontStyle.Bold)
    dgvDataGridView.ColumnHeadersDefaultCellStyle = HeaderStyle

  End Sub

  ''' <summary>
  ''' A report of 0 marks the start of location loading, so the status text and fonts are reset only
  ''' then. statusForm must already exist. Each report then sets the progress bar, which throws if
  ''' the percentage falls outside the bar's range.
  ''' </summary>
  Private Sub LoadLocationsTable_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles LoadLocationsTable.ProgressChanged
    If e.ProgressPercentage = 0 Then
      Me.statusForm.sprgProgress.Value = 0
      Me.statusForm.lblDescription.Text = "    Loading locations..."
      Me.statusForm.lblDescription.Font = New System.Drawing.Font(Me.statusForm.lblDescription.Font, Drawing.FontStyle.Regular)
      Me.statusForm.lblDescription2.Font = New System.Drawing.Font(Me.statusForm.lblDescription2.Font, Drawing.FontStyle.Bold)
      Me.statusForm.lblDescription2.Text = "> Applying settings..."
    End If
    Me.statusForm.sprgProgress.Value = e.ProgressPercentage
  End Sub

  ''' <summary>
  ''' One handler serves all seven grids. It acts only on link columns and ignores the header row
  ''' (RowIndex -1). A DataView source means a flat list, where a link opens a map; a DataSet source
  ''' means a summary grid, where a link moves to child rows.
  ''' </summary>
  Private Sub DataGridView_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLocations.CellContentClick, dgvTracks.CellContentClick, dgvTrackSummary.CellContentClick, dgvRouteSummary.CellContentClick, dgvRoutes.CellContentClick, dgvDateSummary.CellContentClick, dgvDates.CellContentClick
    Try
      If TypeOf sender Is DataGridView Then
        Dim dgvDataGridView As DataGridView = CType(sender, DataGridView)
        If TypeOf dgvDataGridView.Columns(e.ColumnIndex) Is DataGridViewLinkColumn Then
          If Not e.RowIndex = -1 Then
            If TypeOf dgvDataGridView.DataSource Is DataView Then
              ' A link that shows "Back" returns to the parent rows instead of opening a map.
              Select Case dgvDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue
                Case "Back"
                  Me.NavigateToParentRows()
                Case Else
                  ' MultiSelect is turned off while the map link is launched and turned back on
                  ' afterwards, and then the clicked row is selected.
                  dgvDataGridView.MultiSelect = False
                  Select Case dgvDataGridView.Columns(e.ColumnIndex).Name
                    Case "MapLink"
                      Dim MapLinkURL As String = dgvDataGridView.Rows(e.RowIndex).Cells("MapLinkURL").Value
                      Try
                        ' The quoted URL is handed to the shell to open with its default handler.
                        ' If that throws, it is retried as an argument to iexplore.exe, and an
                        ' error from the retry reaches the outer Catch.
                        System.Diagnostics.Process.Start("""" & MapLinkURL & """")
                      Catch ex As Exception
                        System.Diagnostics.Process.Start("iexplore.exe", """" & MapLinkURL & """")
                      End Try
                  End Select
                  dgvDataGridView.MultiSelect = True
                  dgvDataGridView.Rows(e.RowIndex).Selected = True
              End Select
            ElseIf TypeOf dgvDataGridView.DataSource Is DataSet Then
              Select Case dgvDataGridView.Columns(e.ColumnIndex).Name
                Case "TrackNumber"
                  ' The clicked cell's value is passed on unchanged as the key for the child rows.
                  Me.NavigateToChildRows(dgvDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                Case "RouteNumber"
                  Me.NavigateToChildRows(dgvDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                Case "Date"
                  ' The hidden DateString value is passed wrapped in single quotes, so it arrives
                  ' as a quoted string literal, while track and route numbers are passed as raw
                  ' values.
                  Me.NavigateToChildRows("'" & dgvDataGridView.Rows(e.RowIndex).Cells("DateString").Value & "'")
              End Select
            End If
          End If
        End If
      End If
    Catch ex As Exception
      ' Any error is shown in a message box over the MDI parent, titled with the product name, and
      ' is not rethrown, so a failed click leaves the window usable.
      SharedMainThreadMessageBox(Me.MdiParent, ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Try
  End Sub

End Class
