Partial Class FormLocations
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLocations))
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.LoadLocationsTable = New System.ComponentModel.BackgroundWorker()
        Me.tblLocations = New System.Windows.Forms.TableLayoutPanel()
        Me.tblPhotos = New System.Windows.Forms.TableLayoutPanel()
        Me.btnGeotagPhotos = New System.Windows.Forms.Button()
        Me.btnBrowsePhotos = New System.Windows.Forms.Button()
        Me.lblPhotos = New System.Windows.Forms.Label()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.tblPhotoDirectory = New System.Windows.Forms.TableLayoutPanel()
        Me.txtPhotoDirectory = New System.Windows.Forms.LinkLabel()
        Me.btnUpdateView = New System.Windows.Forms.Button()
        Me.StatusStripSummary = New System.Windows.Forms.StatusStrip()
        Me.StatusStripSummaryLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStripPowerInterruptedLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tabLocations = New System.Windows.Forms.TabControl()
        Me.tpgAll = New System.Windows.Forms.TabPage()
        Me.tblAllLocations = New System.Windows.Forms.TableLayoutPanel()
        Me.tblLocationPhotos = New System.Windows.Forms.TableLayoutPanel()
        Me.lblLocationPhotos = New System.Windows.Forms.Label()
        Me.lblLocationPhotoPreview = New System.Windows.Forms.Label()
        Me.picLocationPhotoPreview = New System.Windows.Forms.PictureBox()
        Me.lstLocationPhotos = New System.Windows.Forms.ListBox()
        Me.dgvLocations = New System.Windows.Forms.DataGridView()
        Me.lblAll = New System.Windows.Forms.Label()
        Me.tpgTracks = New System.Windows.Forms.TabPage()
        Me.tblTracks = New System.Windows.Forms.TableLayoutPanel()
        Me.tblTrackLocationPhotos = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTrackPhotos = New System.Windows.Forms.Label()
        Me.lblTrackLocationPhotoPreview = New System.Windows.Forms.Label()
        Me.picTrackLocationPhotoPreview = New System.Windows.Forms.PictureBox()
        Me.lstTrackLocationPhotos = New System.Windows.Forms.ListBox()
        Me.dgvTrackSummary = New System.Windows.Forms.DataGridView()
        Me.dgvTracks = New System.Windows.Forms.DataGridView()
        Me.lblTracks = New System.Windows.Forms.Label()
        Me.tpgRoutes = New System.Windows.Forms.TabPage()
        Me.tblRoutes = New System.Windows.Forms.TableLayoutPanel()
        Me.tblRouteLocationPhotos = New System.Windows.Forms.TableLayoutPanel()
        Me.lblRouteLocationPhotos = New System.Windows.Forms.Label()
        Me.lblRouteLocationPhotoPreview = New System.Windows.Forms.Label()
        Me.picRouteLocationPhotoPreview = New System.Windows.Forms.PictureBox()
        Me.lstRouteLocationPhotos = New System.Windows.Forms.ListBox()
        Me.pnlRouteThreshold = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanelDesc = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblRoutesDesc = New System.Windows.Forms.Label()
        Me.lblRouteThreshold = New System.Windows.Forms.Label()
        Me.lblRouteThresholdMin = New System.Windows.Forms.Label()
        Me.btnReloadRoutes = New System.Windows.Forms.Button()
        Me.lblMaxRouteThreshold = New System.Windows.Forms.Label()
        Me.lblMinSensitivity = New System.Windows.Forms.Label()
        Me.trbarRouteThreshold = New System.Windows.Forms.TrackBar()
        Me.dgvRouteSummary = New System.Windows.Forms.DataGridView()
        Me.dgvRoutes = New System.Windows.Forms.DataGridView()
        Me.lblRoutes = New System.Windows.Forms.Label()
        Me.tpgDates = New System.Windows.Forms.TabPage()
        Me.tblDates = New System.Windows.Forms.TableLayoutPanel()
        Me.tblDateLocationPhotos = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDateLocationPhotos = New System.Windows.Forms.Label()
        Me.lblDateLocationPhotoPreview = New System.Windows.Forms.Label()
        Me.picDateLocationPhotoPreview = New System.Windows.Forms.PictureBox()
        Me.lstDateLocationPhotos = New System.Windows.Forms.ListBox()
        Me.dgvDateSummary = New System.Windows.Forms.DataGridView()
        Me.dgvDates = New System.Windows.Forms.DataGridView()
        Me.lblDates = New System.Windows.Forms.Label()
        Me.tpgProperties = New System.Windows.Forms.TabPage()
        Me.pnlProperties = New System.Windows.Forms.Panel()
        Me.tblProperties = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTimeZone = New System.Windows.Forms.Label()
        Me.lblDownloadedValue = New System.Windows.Forms.Label()
        Me.lblCreatedByValue = New System.Windows.Forms.Label()
        Me.lblDeviceTypeValue = New System.Windows.Forms.Label()
        Me.lblDeviceName = New System.Windows.Forms.Label()
        Me.FlowLayoutPanelTimeZone = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblTimeZoneValue = New System.Windows.Forms.Label()
        Me.btnChangeTimeZone = New System.Windows.Forms.Button()
        Me.lblDeviceType = New System.Windows.Forms.Label()
        Me.lblCreatedBy = New System.Windows.Forms.Label()
        Me.lblDownloaded = New System.Windows.Forms.Label()
        Me.lblDeviceNameValue = New System.Windows.Forms.Label()
        Me.grpFilters = New System.Windows.Forms.GroupBox()
        Me.pnlFilters = New System.Windows.Forms.Panel()
        Me.tblFilters = New System.Windows.Forms.TableLayoutPanel()
        Me.tblRecordNumber = New System.Windows.Forms.TableLayoutPanel()
        Me.optRecordNumAll = New System.Windows.Forms.RadioButton()
        Me.lblRecordNumber = New System.Windows.Forms.Label()
        Me.optRecordNumGTorLT = New System.Windows.Forms.RadioButton()
        Me.optRecordNumGTandLT = New System.Windows.Forms.RadioButton()
        Me.cboRecordNumGtorLT = New System.Windows.Forms.ComboBox()
        Me.nudRecordNumGtorLT = New System.Windows.Forms.NumericUpDown()
        Me.cboRecordNumGT = New System.Windows.Forms.ComboBox()
        Me.nudRecordNumGT = New System.Windows.Forms.NumericUpDown()
        Me.cboRecordNumLT = New System.Windows.Forms.ComboBox()
        Me.nudRecordNumLT = New System.Windows.Forms.NumericUpDown()
        Me.tblTemperature = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTemperature = New System.Windows.Forms.Label()
        Me.optTempAll = New System.Windows.Forms.RadioButton()
        Me.cboTempGTorLT = New System.Windows.Forms.ComboBox()
        Me.nudTempGTorLT = New System.Windows.Forms.NumericUpDown()
        Me.lblTempGTorLT = New System.Windows.Forms.Label()
        Me.cboTempGT = New System.Windows.Forms.ComboBox()
        Me.nudTempGT = New System.Windows.Forms.NumericUpDown()
        Me.lblTempGT = New System.Windows.Forms.Label()
        Me.cboTempLT = New System.Windows.Forms.ComboBox()
        Me.nudTempLT = New System.Windows.Forms.NumericUpDown()
        Me.lblTempLT = New System.Windows.Forms.Label()
        Me.optTempGTorLT = New System.Windows.Forms.RadioButton()
        Me.optTempGTandLT = New System.Windows.Forms.RadioButton()
        Me.tblDateRange = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDateRange = New System.Windows.Forms.Label()
        Me.optDateRangeAll = New System.Windows.Forms.RadioButton()
        Me.optDateRange = New System.Windows.Forms.RadioButton()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.DateTimePickerFromDate = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerFromTime = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.DateTimePickerToDate = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerToTime = New System.Windows.Forms.DateTimePicker()
        Me.tblStatus = New System.Windows.Forms.TableLayoutPanel()
        Me.cboMotion = New System.Windows.Forms.ComboBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.optGreaterThanOrLessThan = New System.Windows.Forms.RadioButton()
        Me.cboGreaterThanOrLessThan = New System.Windows.Forms.ComboBox()
        Me.nudGreaterThanOrLessThan = New System.Windows.Forms.NumericUpDown()
        Me.lblGreaterThanOrLessThan = New System.Windows.Forms.Label()
        Me.optGreaterThanAndLessThan = New System.Windows.Forms.RadioButton()
        Me.cboGreaterThan = New System.Windows.Forms.ComboBox()
        Me.nudGreaterThan = New System.Windows.Forms.NumericUpDown()
        Me.lblLessThan = New System.Windows.Forms.Label()
        Me.cboLessThan = New System.Windows.Forms.ComboBox()
        Me.nudLessThan = New System.Windows.Forms.NumericUpDown()
        Me.lblGreaterThan = New System.Windows.Forms.Label()
        Me.chkPhotosOnly = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LoadTracksTables = New System.ComponentModel.BackgroundWorker()
        Me.UpdateStatusAndFilterWorker = New System.ComponentModel.BackgroundWorker()
        Me.UpdateStatusWorker = New System.ComponentModel.BackgroundWorker()
        Me.LoadRoutesTables = New System.ComponentModel.BackgroundWorker()
        Me.LoadDatesTables = New System.ComponentModel.BackgroundWorker()
        Me.LoadPhotos = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GeotagPhotos = New System.ComponentModel.BackgroundWorker()
        Me.tblLocations.SuspendLayout()
        Me.tblPhotos.SuspendLayout()
        Me.tblPhotoDirectory.SuspendLayout()
        Me.StatusStripSummary.SuspendLayout()
        Me.tabLocations.SuspendLayout()
        Me.tpgAll.SuspendLayout()
        Me.tblAllLocations.SuspendLayout()
        Me.tblLocationPhotos.SuspendLayout()
        CType(Me.picLocationPhotoPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLocations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgTracks.SuspendLayout()
        Me.tblTracks.SuspendLayout()
        Me.tblTrackLocationPhotos.SuspendLayout()
        CType(Me.picTrackLocationPhotoPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTrackSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTracks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgRoutes.SuspendLayout()
        Me.tblRoutes.SuspendLayout()
        Me.tblRouteLocationPhotos.SuspendLayout()
        CType(Me.picRouteLocationPhotoPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRouteThreshold.SuspendLayout()
        Me.FlowLayoutPanelDesc.SuspendLayout()
        CType(Me.trbarRouteThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvRouteSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvRoutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgDates.SuspendLayout()
        Me.tblDates.SuspendLayout()
        Me.tblDateLocationPhotos.SuspendLayout()
        CType(Me.picDateLocationPhotoPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDateSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgProperties.SuspendLayout()
        Me.pnlProperties.SuspendLayout()
        Me.tblProperties.SuspendLayout()
        Me.FlowLayoutPanelTimeZone.SuspendLayout()
        Me.grpFilters.SuspendLayout()
        Me.pnlFilters.SuspendLayout()
        Me.tblFilters.SuspendLayout()
        Me.tblRecordNumber.SuspendLayout()
        CType(Me.nudRecordNumGtorLT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRecordNumGT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRecordNumLT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblTemperature.SuspendLayout()
        CType(Me.nudTempGTorLT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTempGT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTempLT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblDateRange.SuspendLayout()
        Me.tblStatus.SuspendLayout()
        CType(Me.nudGreaterThanOrLessThan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGreaterThan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLessThan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LoadLocationsTable
        '
        Me.LoadLocationsTable.WorkerReportsProgress = True
        '
        'tblLocations
        '
        Me.tblLocations.ColumnCount = 1
        Me.tblLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblLocations.Controls.Add(Me.tblPhotos, 0, 2)
        Me.tblLocations.Controls.Add(Me.btnUpdateView, 0, 1)
        Me.tblLocations.Controls.Add(Me.StatusStripSummary, 0, 5)
        Me.tblLocations.Controls.Add(Me.tabLocations, 0, 4)
        Me.tblLocations.Controls.Add(Me.grpFilters, 0, 0)
        Me.tblLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblLocations.Location = New System.Drawing.Point(0, 0)
        Me.tblLocations.Name = "tblLocations"
        Me.tblLocations.RowCount = 6
        Me.tblLocations.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblLocations.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblLocations.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblLocations.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblLocations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblLocations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblLocations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblLocations.Size = New System.Drawing.Size(1177, 730)
        Me.tblLocations.TabIndex = 2
        '
        'tblPhotos
        '
        Me.tblPhotos.AutoSize = True
        Me.tblPhotos.ColumnCount = 6
        Me.tblPhotos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPhotos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPhotos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPhotos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPhotos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPhotos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPhotos.Controls.Add(Me.btnGeotagPhotos, 5, 0)
        Me.tblPhotos.Controls.Add(Me.btnBrowsePhotos, 4, 0)
        Me.tblPhotos.Controls.Add(Me.lblPhotos, 0, 0)
        Me.tblPhotos.Controls.Add(Me.btnBrowse, 2, 0)
        Me.tblPhotos.Controls.Add(Me.btnClear, 3, 0)
        Me.tblPhotos.Controls.Add(Me.tblPhotoDirectory, 1, 0)
        Me.tblPhotos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPhotos.Location = New System.Drawing.Point(3, 200)
        Me.tblPhotos.Name = "tblPhotos"
        Me.tblPhotos.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.tblPhotos.RowCount = 1
        Me.tblPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPhotos.Size = New System.Drawing.Size(1171, 43)
        Me.tblPhotos.TabIndex = 12
        '
        'btnGeotagPhotos
        '
        Me.btnGeotagPhotos.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnGeotagPhotos.AutoSize = True
        Me.btnGeotagPhotos.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnGeotagPhotos.Enabled = False
        Me.btnGeotagPhotos.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGeotagPhotos.Image = CType(resources.GetObject("btnGeotagPhotos.Image"), System.Drawing.Image)
        Me.btnGeotagPhotos.Location = New System.Drawing.Point(1050, 4)
        Me.btnGeotagPhotos.Name = "btnGeotagPhotos"
        Me.btnGeotagPhotos.Size = New System.Drawing.Size(118, 36)
        Me.btnGeotagPhotos.TabIndex = 10
        Me.btnGeotagPhotos.Text = "&Geotag Photos"
        Me.btnGeotagPhotos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnGeotagPhotos, "Geotag matched photos")
        Me.btnGeotagPhotos.UseVisualStyleBackColor = True
        '
        'btnBrowsePhotos
        '
        Me.btnBrowsePhotos.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnBrowsePhotos.AutoSize = True
        Me.btnBrowsePhotos.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnBrowsePhotos.Enabled = False
        Me.btnBrowsePhotos.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowsePhotos.Image = CType(resources.GetObject("btnBrowsePhotos.Image"), System.Drawing.Image)
        Me.btnBrowsePhotos.Location = New System.Drawing.Point(927, 4)
        Me.btnBrowsePhotos.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBrowsePhotos.Name = "btnBrowsePhotos"
        Me.btnBrowsePhotos.Size = New System.Drawing.Size(118, 36)
        Me.btnBrowsePhotos.TabIndex = 9
        Me.btnBrowsePhotos.Text = "&Browse Photos"
        Me.btnBrowsePhotos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnBrowsePhotos, "Browse matched photos")
        Me.btnBrowsePhotos.UseVisualStyleBackColor = True
        '
        'lblPhotos
        '
        Me.lblPhotos.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPhotos.AutoSize = True
        Me.lblPhotos.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhotos.Location = New System.Drawing.Point(3, 15)
        Me.lblPhotos.Name = "lblPhotos"
        Me.lblPhotos.Size = New System.Drawing.Size(46, 13)
        Me.lblPhotos.TabIndex = 1
        Me.lblPhotos.Text = "Photos"
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnBrowse.AutoSize = True
        Me.btnBrowse.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnBrowse.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Image = CType(resources.GetObject("btnBrowse.Image"), System.Drawing.Image)
        Me.btnBrowse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBrowse.Location = New System.Drawing.Point(695, 4)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(102, 36)
        Me.btnBrowse.TabIndex = 6
        Me.btnBrowse.Text = "&Add Photos"
        Me.btnBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnBrowse, "Match photos with current recorded locations")
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClear.AutoSize = True
        Me.btnClear.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClear.Enabled = False
        Me.btnClear.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.Location = New System.Drawing.Point(801, 4)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(122, 36)
        Me.btnClear.TabIndex = 7
        Me.btnClear.Text = "&Remove Photos"
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnClear, "Remove matched photos")
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'tblPhotoDirectory
        '
        Me.tblPhotoDirectory.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPhotoDirectory.AutoSize = True
        Me.tblPhotoDirectory.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblPhotoDirectory.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tblPhotoDirectory.ColumnCount = 1
        Me.tblPhotoDirectory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPhotoDirectory.Controls.Add(Me.txtPhotoDirectory, 0, 0)
        Me.tblPhotoDirectory.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tblPhotoDirectory.Location = New System.Drawing.Point(55, 10)
        Me.tblPhotoDirectory.Name = "tblPhotoDirectory"
        Me.tblPhotoDirectory.RowCount = 1
        Me.tblPhotoDirectory.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPhotoDirectory.Size = New System.Drawing.Size(635, 24)
        Me.tblPhotoDirectory.TabIndex = 11
        '
        'txtPhotoDirectory
        '
        Me.txtPhotoDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhotoDirectory.AutoEllipsis = True
        Me.txtPhotoDirectory.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhotoDirectory.Location = New System.Drawing.Point(1, 1)
        Me.txtPhotoDirectory.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.txtPhotoDirectory.Name = "txtPhotoDirectory"
        Me.txtPhotoDirectory.Padding = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.txtPhotoDirectory.Size = New System.Drawing.Size(633, 19)
        Me.txtPhotoDirectory.TabIndex = 12
        '
        'btnUpdateView
        '
        Me.btnUpdateView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateView.AutoSize = True
        Me.btnUpdateView.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnUpdateView.Enabled = False
        Me.btnUpdateView.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdateView.Location = New System.Drawing.Point(3, 171)
        Me.btnUpdateView.Name = "btnUpdateView"
        Me.btnUpdateView.Size = New System.Drawing.Size(83, 23)
        Me.btnUpdateView.TabIndex = 11
        Me.btnUpdateView.Text = "Update &View  "
        Me.btnUpdateView.UseVisualStyleBackColor = True
        '
        'StatusStripSummary
        '
        Me.StatusStripSummary.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusStripSummaryLabel, Me.StatusStripPowerInterruptedLabel})
        Me.StatusStripSummary.Location = New System.Drawing.Point(0, 710)
        Me.StatusStripSummary.Name = "StatusStripSummary"
        Me.StatusStripSummary.Size = New System.Drawing.Size(1177, 20)
        Me.StatusStripSummary.TabIndex = 7
        Me.StatusStripSummary.Text = "StatusStrip1"
        '
        'StatusStripSummaryLabel
        '
        Me.StatusStripSummaryLabel.Name = "StatusStripSummaryLabel"
        Me.StatusStripSummaryLabel.Size = New System.Drawing.Size(0, 15)
        '
        'StatusStripPowerInterruptedLabel
        '
        Me.StatusStripPowerInterruptedLabel.ForeColor = System.Drawing.Color.Red
        Me.StatusStripPowerInterruptedLabel.Name = "StatusStripPowerInterruptedLabel"
        Me.StatusStripPowerInterruptedLabel.Size = New System.Drawing.Size(0, 15)
        '
        'tabLocations
        '
        Me.tabLocations.Controls.Add(Me.tpgAll)
        Me.tabLocations.Controls.Add(Me.tpgTracks)
        Me.tabLocations.Controls.Add(Me.tpgRoutes)
        Me.tabLocations.Controls.Add(Me.tpgDates)
        Me.tabLocations.Controls.Add(Me.tpgProperties)
        Me.tabLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabLocations.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabLocations.Location = New System.Drawing.Point(3, 249)
        Me.tabLocations.Name = "tabLocations"
        Me.tabLocations.SelectedIndex = 0
        Me.tabLocations.ShowToolTips = True
        Me.tabLocations.Size = New System.Drawing.Size(1171, 458)
        Me.tabLocations.TabIndex = 5
        '
        'tpgAll
        '
        Me.tpgAll.Controls.Add(Me.tblAllLocations)
        Me.tpgAll.Location = New System.Drawing.Point(4, 22)
        Me.tpgAll.Name = "tpgAll"
        Me.tpgAll.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAll.Size = New System.Drawing.Size(1163, 432)
        Me.tpgAll.TabIndex = 0
        Me.tpgAll.Text = "All"
        Me.tpgAll.ToolTipText = "All recorded locations"
        Me.tpgAll.UseVisualStyleBackColor = True
        '
        'tblAllLocations
        '
        Me.tblAllLocations.ColumnCount = 2
        Me.tblAllLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblAllLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAllLocations.Controls.Add(Me.tblLocationPhotos, 1, 0)
        Me.tblAllLocations.Controls.Add(Me.dgvLocations, 0, 1)
        Me.tblAllLocations.Controls.Add(Me.lblAll, 0, 0)
        Me.tblAllLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblAllLocations.Location = New System.Drawing.Point(3, 3)
        Me.tblAllLocations.Margin = New System.Windows.Forms.Padding(0)
        Me.tblAllLocations.Name = "tblAllLocations"
        Me.tblAllLocations.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.tblAllLocations.RowCount = 2
        Me.tblAllLocations.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAllLocations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblAllLocations.Size = New System.Drawing.Size(1157, 426)
        Me.tblAllLocations.TabIndex = 0
        '
        'tblLocationPhotos
        '
        Me.tblLocationPhotos.AutoSize = True
        Me.tblLocationPhotos.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblLocationPhotos.ColumnCount = 1
        Me.tblLocationPhotos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblLocationPhotos.Controls.Add(Me.lblLocationPhotos, 0, 2)
        Me.tblLocationPhotos.Controls.Add(Me.lblLocationPhotoPreview, 0, 0)
        Me.tblLocationPhotos.Controls.Add(Me.picLocationPhotoPreview, 0, 1)
        Me.tblLocationPhotos.Controls.Add(Me.lstLocationPhotos, 0, 3)
        Me.tblLocationPhotos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblLocationPhotos.Location = New System.Drawing.Point(973, 6)
        Me.tblLocationPhotos.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.tblLocationPhotos.Name = "tblLocationPhotos"
        Me.tblLocationPhotos.RowCount = 4
        Me.tblAllLocations.SetRowSpan(Me.tblLocationPhotos, 2)
        Me.tblLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblLocationPhotos.Size = New System.Drawing.Size(181, 417)
        Me.tblLocationPhotos.TabIndex = 12
        Me.tblLocationPhotos.Visible = False
        '
        'lblLocationPhotos
        '
        Me.lblLocationPhotos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLocationPhotos.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblLocationPhotos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLocationPhotos.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationPhotos.Location = New System.Drawing.Point(3, 207)
        Me.lblLocationPhotos.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.lblLocationPhotos.Name = "lblLocationPhotos"
        Me.lblLocationPhotos.Size = New System.Drawing.Size(175, 21)
        Me.lblLocationPhotos.TabIndex = 3
        Me.lblLocationPhotos.Text = "Photos"
        Me.lblLocationPhotos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLocationPhotoPreview
        '
        Me.lblLocationPhotoPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLocationPhotoPreview.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblLocationPhotoPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLocationPhotoPreview.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationPhotoPreview.Location = New System.Drawing.Point(3, 0)
        Me.lblLocationPhotoPreview.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.lblLocationPhotoPreview.Name = "lblLocationPhotoPreview"
        Me.lblLocationPhotoPreview.Size = New System.Drawing.Size(175, 21)
        Me.lblLocationPhotoPreview.TabIndex = 2
        Me.lblLocationPhotoPreview.Text = "Photo Preview"
        Me.lblLocationPhotoPreview.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picLocationPhotoPreview
        '
        Me.picLocationPhotoPreview.BackColor = System.Drawing.Color.Transparent
        Me.picLocationPhotoPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picLocationPhotoPreview.Location = New System.Drawing.Point(3, 22)
        Me.picLocationPhotoPreview.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.picLocationPhotoPreview.Name = "picLocationPhotoPreview"
        Me.picLocationPhotoPreview.Size = New System.Drawing.Size(175, 175)
        Me.picLocationPhotoPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLocationPhotoPreview.TabIndex = 0
        Me.picLocationPhotoPreview.TabStop = False
        '
        'lstLocationPhotos
        '
        Me.lstLocationPhotos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLocationPhotos.FormattingEnabled = True
        Me.lstLocationPhotos.Location = New System.Drawing.Point(3, 230)
        Me.lstLocationPhotos.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.lstLocationPhotos.Name = "lstLocationPhotos"
        Me.lstLocationPhotos.Size = New System.Drawing.Size(175, 186)
        Me.lstLocationPhotos.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lstLocationPhotos, "Double click a photo for a larger view ")
        '
        'dgvLocations
        '
        Me.dgvLocations.AllowUserToAddRows = False
        Me.dgvLocations.AllowUserToDeleteRows = False
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.LightSteelBlue
        Me.dgvLocations.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle24
        Me.dgvLocations.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvLocations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle36.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle36.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle36.NullValue = "----"
        DataGridViewCellStyle36.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle36.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle36.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle36.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLocations.DefaultCellStyle = DataGridViewCellStyle36
        Me.dgvLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLocations.Location = New System.Drawing.Point(3, 27)
        Me.dgvLocations.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.dgvLocations.Name = "dgvLocations"
        Me.dgvLocations.ReadOnly = True
        Me.dgvLocations.RowHeadersWidth = 30
        Me.dgvLocations.Size = New System.Drawing.Size(964, 393)
        Me.dgvLocations.TabIndex = 1
        '
        'lblAll
        '
        Me.lblAll.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAll.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAll.Location = New System.Drawing.Point(3, 6)
        Me.lblAll.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.lblAll.Name = "lblAll"
        Me.lblAll.Size = New System.Drawing.Size(964, 20)
        Me.lblAll.TabIndex = 0
        Me.lblAll.Text = "Locations"
        Me.lblAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpgTracks
        '
        Me.tpgTracks.Controls.Add(Me.tblTracks)
        Me.tpgTracks.Location = New System.Drawing.Point(4, 22)
        Me.tpgTracks.Name = "tpgTracks"
        Me.tpgTracks.Size = New System.Drawing.Size(1163, 424)
        Me.tpgTracks.TabIndex = 1
        Me.tpgTracks.Text = "Tracks"
        Me.tpgTracks.ToolTipText = "A track is a path logged in a continuous recording session (between when the Track" & _
            "stick was turned on and then off)"
        Me.tpgTracks.UseVisualStyleBackColor = True
        '
        'tblTracks
        '
        Me.tblTracks.ColumnCount = 2
        Me.tblTracks.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblTracks.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblTracks.Controls.Add(Me.tblTrackLocationPhotos, 1, 1)
        Me.tblTracks.Controls.Add(Me.dgvTrackSummary, 0, 0)
        Me.tblTracks.Controls.Add(Me.dgvTracks, 0, 2)
        Me.tblTracks.Controls.Add(Me.lblTracks, 0, 1)
        Me.tblTracks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblTracks.Location = New System.Drawing.Point(0, 0)
        Me.tblTracks.Margin = New System.Windows.Forms.Padding(0)
        Me.tblTracks.Name = "tblTracks"
        Me.tblTracks.Padding = New System.Windows.Forms.Padding(3)
        Me.tblTracks.RowCount = 3
        Me.tblTracks.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTracks.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTracks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblTracks.Size = New System.Drawing.Size(1163, 424)
        Me.tblTracks.TabIndex = 1
        '
        'tblTrackLocationPhotos
        '
        Me.tblTrackLocationPhotos.AutoSize = True
        Me.tblTrackLocationPhotos.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblTrackLocationPhotos.ColumnCount = 1
        Me.tblTrackLocationPhotos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblTrackLocationPhotos.Controls.Add(Me.lblTrackPhotos, 0, 2)
        Me.tblTrackLocationPhotos.Controls.Add(Me.lblTrackLocationPhotoPreview, 0, 0)
        Me.tblTrackLocationPhotos.Controls.Add(Me.picTrackLocationPhotoPreview, 0, 1)
        Me.tblTrackLocationPhotos.Controls.Add(Me.lstTrackLocationPhotos, 0, 3)
        Me.tblTrackLocationPhotos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblTrackLocationPhotos.Location = New System.Drawing.Point(976, 75)
        Me.tblTrackLocationPhotos.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.tblTrackLocationPhotos.Name = "tblTrackLocationPhotos"
        Me.tblTrackLocationPhotos.RowCount = 4
        Me.tblTracks.SetRowSpan(Me.tblTrackLocationPhotos, 2)
        Me.tblTrackLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTrackLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTrackLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTrackLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblTrackLocationPhotos.Size = New System.Drawing.Size(181, 346)
        Me.tblTrackLocationPhotos.TabIndex = 13
        Me.tblTrackLocationPhotos.Visible = False
        '
        'lblTrackPhotos
        '
        Me.lblTrackPhotos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTrackPhotos.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblTrackPhotos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTrackPhotos.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackPhotos.Location = New System.Drawing.Point(3, 207)
        Me.lblTrackPhotos.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.lblTrackPhotos.Name = "lblTrackPhotos"
        Me.lblTrackPhotos.Size = New System.Drawing.Size(175, 21)
        Me.lblTrackPhotos.TabIndex = 3
        Me.lblTrackPhotos.Text = "Photos"
        Me.lblTrackPhotos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTrackLocationPhotoPreview
        '
        Me.lblTrackLocationPhotoPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTrackLocationPhotoPreview.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblTrackLocationPhotoPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTrackLocationPhotoPreview.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackLocationPhotoPreview.Location = New System.Drawing.Point(3, 0)
        Me.lblTrackLocationPhotoPreview.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.lblTrackLocationPhotoPreview.Name = "lblTrackLocationPhotoPreview"
        Me.lblTrackLocationPhotoPreview.Size = New System.Drawing.Size(175, 21)
        Me.lblTrackLocationPhotoPreview.TabIndex = 2
        Me.lblTrackLocationPhotoPreview.Text = "Photo Preview"
        Me.lblTrackLocationPhotoPreview.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picTrackLocationPhotoPreview
        '
        Me.picTrackLocationPhotoPreview.BackColor = System.Drawing.Color.Transparent
        Me.picTrackLocationPhotoPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTrackLocationPhotoPreview.Location = New System.Drawing.Point(3, 22)
        Me.picTrackLocationPhotoPreview.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.picTrackLocationPhotoPreview.Name = "picTrackLocationPhotoPreview"
        Me.picTrackLocationPhotoPreview.Size = New System.Drawing.Size(175, 175)
        Me.picTrackLocationPhotoPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picTrackLocationPhotoPreview.TabIndex = 0
        Me.picTrackLocationPhotoPreview.TabStop = False
        '
        'lstTrackLocationPhotos
        '
        Me.lstTrackLocationPhotos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTrackLocationPhotos.FormattingEnabled = True
        Me.lstTrackLocationPhotos.Location = New System.Drawing.Point(3, 230)
        Me.lstTrackLocationPhotos.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.lstTrackLocationPhotos.Name = "lstTrackLocationPhotos"
        Me.lstTrackLocationPhotos.Size = New System.Drawing.Size(175, 108)
        Me.lstTrackLocationPhotos.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lstTrackLocationPhotos, "Double click a photo for a larger view ")
        '
        'dgvTrackSummary
        '
        Me.dgvTrackSummary.AllowUserToAddRows = False
        Me.dgvTrackSummary.AllowUserToDeleteRows = False
        Me.dgvTrackSummary.AllowUserToResizeRows = False
        DataGridViewCellStyle37.BackColor = System.Drawing.Color.LightSteelBlue
        Me.dgvTrackSummary.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle37
        Me.dgvTrackSummary.BackgroundColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.dgvTrackSummary.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvTrackSummary.ColumnHeadersHeight = 21
        Me.dgvTrackSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.tblTracks.SetColumnSpan(Me.dgvTrackSummary, 2)
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle38.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle38.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle38.NullValue = "----"
        DataGridViewCellStyle38.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTrackSummary.DefaultCellStyle = DataGridViewCellStyle38
        Me.dgvTrackSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgvTrackSummary.Location = New System.Drawing.Point(6, 6)
        Me.dgvTrackSummary.MaximumSize = New System.Drawing.Size(0, 60)
        Me.dgvTrackSummary.MinimumSize = New System.Drawing.Size(0, 60)
        Me.dgvTrackSummary.Name = "dgvTrackSummary"
        Me.dgvTrackSummary.ReadOnly = True
        Me.dgvTrackSummary.RowHeadersVisible = False
        Me.dgvTrackSummary.RowHeadersWidth = 100
        DataGridViewCellStyle39.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.dgvTrackSummary.RowsDefaultCellStyle = DataGridViewCellStyle39
        Me.dgvTrackSummary.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.dgvTrackSummary.Size = New System.Drawing.Size(1151, 60)
        Me.dgvTrackSummary.TabIndex = 5
        Me.dgvTrackSummary.Visible = False
        '
        'dgvTracks
        '
        Me.dgvTracks.AllowUserToAddRows = False
        Me.dgvTracks.AllowUserToDeleteRows = False
        DataGridViewCellStyle40.BackColor = System.Drawing.Color.LightSteelBlue
        Me.dgvTracks.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle40
        Me.dgvTracks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvTracks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle41.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle41.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle41.NullValue = "----"
        DataGridViewCellStyle41.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle41.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle41.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle41.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTracks.DefaultCellStyle = DataGridViewCellStyle41
        Me.dgvTracks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTracks.Location = New System.Drawing.Point(6, 96)
        Me.dgvTracks.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        Me.dgvTracks.Name = "dgvTracks"
        Me.dgvTracks.ReadOnly = True
        Me.dgvTracks.RowHeadersWidth = 30
        Me.dgvTracks.Size = New System.Drawing.Size(964, 319)
        Me.dgvTracks.TabIndex = 3
        '
        'lblTracks
        '
        Me.lblTracks.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblTracks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTracks.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTracks.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTracks.Location = New System.Drawing.Point(6, 75)
        Me.lblTracks.Margin = New System.Windows.Forms.Padding(3, 6, 3, 1)
        Me.lblTracks.Name = "lblTracks"
        Me.lblTracks.Size = New System.Drawing.Size(964, 20)
        Me.lblTracks.TabIndex = 0
        Me.lblTracks.Text = "Tracks"
        Me.lblTracks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpgRoutes
        '
        Me.tpgRoutes.Controls.Add(Me.tblRoutes)
        Me.tpgRoutes.Location = New System.Drawing.Point(4, 22)
        Me.tpgRoutes.Name = "tpgRoutes"
        Me.tpgRoutes.Size = New System.Drawing.Size(1163, 424)
        Me.tpgRoutes.TabIndex = 2
        Me.tpgRoutes.Text = "Routes"
        Me.tpgRoutes.ToolTipText = "A route is a path between stops in the same track"
        Me.tpgRoutes.UseVisualStyleBackColor = True
        '
        'tblRoutes
        '
        Me.tblRoutes.ColumnCount = 2
        Me.tblRoutes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblRoutes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblRoutes.Controls.Add(Me.tblRouteLocationPhotos, 1, 2)
        Me.tblRoutes.Controls.Add(Me.pnlRouteThreshold, 0, 0)
        Me.tblRoutes.Controls.Add(Me.dgvRouteSummary, 0, 1)
        Me.tblRoutes.Controls.Add(Me.dgvRoutes, 0, 3)
        Me.tblRoutes.Controls.Add(Me.lblRoutes, 0, 2)
        Me.tblRoutes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblRoutes.Location = New System.Drawing.Point(0, 0)
        Me.tblRoutes.Margin = New System.Windows.Forms.Padding(0)
        Me.tblRoutes.Name = "tblRoutes"
        Me.tblRoutes.Padding = New System.Windows.Forms.Padding(3)
        Me.tblRoutes.RowCount = 4
        Me.tblRoutes.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRoutes.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRoutes.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRoutes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblRoutes.Size = New System.Drawing.Size(1163, 424)
        Me.tblRoutes.TabIndex = 2
        '
        'tblRouteLocationPhotos
        '
        Me.tblRouteLocationPhotos.AutoSize = True
        Me.tblRouteLocationPhotos.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblRouteLocationPhotos.ColumnCount = 1
        Me.tblRouteLocationPhotos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblRouteLocationPhotos.Controls.Add(Me.lblRouteLocationPhotos, 0, 2)
        Me.tblRouteLocationPhotos.Controls.Add(Me.lblRouteLocationPhotoPreview, 0, 0)
        Me.tblRouteLocationPhotos.Controls.Add(Me.picRouteLocationPhotoPreview, 0, 1)
        Me.tblRouteLocationPhotos.Controls.Add(Me.lstRouteLocationPhotos, 0, 3)
        Me.tblRouteLocationPhotos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblRouteLocationPhotos.Location = New System.Drawing.Point(976, 189)
        Me.tblRouteLocationPhotos.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.tblRouteLocationPhotos.Name = "tblRouteLocationPhotos"
        Me.tblRouteLocationPhotos.RowCount = 4
        Me.tblRoutes.SetRowSpan(Me.tblRouteLocationPhotos, 2)
        Me.tblRouteLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRouteLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRouteLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRouteLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblRouteLocationPhotos.Size = New System.Drawing.Size(181, 232)
        Me.tblRouteLocationPhotos.TabIndex = 43
        Me.tblRouteLocationPhotos.Visible = False
        '
        'lblRouteLocationPhotos
        '
        Me.lblRouteLocationPhotos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRouteLocationPhotos.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblRouteLocationPhotos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRouteLocationPhotos.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRouteLocationPhotos.Location = New System.Drawing.Point(3, 207)
        Me.lblRouteLocationPhotos.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.lblRouteLocationPhotos.Name = "lblRouteLocationPhotos"
        Me.lblRouteLocationPhotos.Size = New System.Drawing.Size(175, 21)
        Me.lblRouteLocationPhotos.TabIndex = 3
        Me.lblRouteLocationPhotos.Text = "Photos"
        Me.lblRouteLocationPhotos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRouteLocationPhotoPreview
        '
        Me.lblRouteLocationPhotoPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRouteLocationPhotoPreview.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblRouteLocationPhotoPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRouteLocationPhotoPreview.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRouteLocationPhotoPreview.Location = New System.Drawing.Point(3, 0)
        Me.lblRouteLocationPhotoPreview.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.lblRouteLocationPhotoPreview.Name = "lblRouteLocationPhotoPreview"
        Me.lblRouteLocationPhotoPreview.Size = New System.Drawing.Size(175, 21)
        Me.lblRouteLocationPhotoPreview.TabIndex = 2
        Me.lblRouteLocationPhotoPreview.Text = "Photo Preview"
        Me.lblRouteLocationPhotoPreview.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picRouteLocationPhotoPreview
        '
        Me.picRouteLocationPhotoPreview.BackColor = System.Drawing.Color.Transparent
        Me.picRouteLocationPhotoPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picRouteLocationPhotoPreview.Location = New System.Drawing.Point(3, 22)
        Me.picRouteLocationPhotoPreview.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.picRouteLocationPhotoPreview.Name = "picRouteLocationPhotoPreview"
        Me.picRouteLocationPhotoPreview.Size = New System.Drawing.Size(175, 175)
        Me.picRouteLocationPhotoPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picRouteLocationPhotoPreview.TabIndex = 0
        Me.picRouteLocationPhotoPreview.TabStop = False
        '
        'lstRouteLocationPhotos
        '
        Me.lstRouteLocationPhotos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstRouteLocationPhotos.FormattingEnabled = True
        Me.lstRouteLocationPhotos.Location = New System.Drawing.Point(3, 230)
        Me.lstRouteLocationPhotos.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.lstRouteLocationPhotos.Name = "lstRouteLocationPhotos"
        Me.lstRouteLocationPhotos.Size = New System.Drawing.Size(175, 4)
        Me.lstRouteLocationPhotos.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lstRouteLocationPhotos, "Double click a photo for a larger view ")
        '
        'pnlRouteThreshold
        '
        Me.pnlRouteThreshold.AutoSize = True
        Me.pnlRouteThreshold.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlRouteThreshold.BackColor = System.Drawing.SystemColors.MenuBar
        Me.pnlRouteThreshold.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tblRoutes.SetColumnSpan(Me.pnlRouteThreshold, 2)
        Me.pnlRouteThreshold.Controls.Add(Me.FlowLayoutPanelDesc)
        Me.pnlRouteThreshold.Controls.Add(Me.btnReloadRoutes)
        Me.pnlRouteThreshold.Controls.Add(Me.lblMaxRouteThreshold)
        Me.pnlRouteThreshold.Controls.Add(Me.lblMinSensitivity)
        Me.pnlRouteThreshold.Controls.Add(Me.trbarRouteThreshold)
        Me.pnlRouteThreshold.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRouteThreshold.Location = New System.Drawing.Point(6, 3)
        Me.pnlRouteThreshold.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.pnlRouteThreshold.Name = "pnlRouteThreshold"
        Me.pnlRouteThreshold.Size = New System.Drawing.Size(1151, 111)
        Me.pnlRouteThreshold.TabIndex = 41
        '
        'FlowLayoutPanelDesc
        '
        Me.FlowLayoutPanelDesc.AutoSize = True
        Me.FlowLayoutPanelDesc.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelDesc.Controls.Add(Me.lblRoutesDesc)
        Me.FlowLayoutPanelDesc.Controls.Add(Me.lblRouteThreshold)
        Me.FlowLayoutPanelDesc.Controls.Add(Me.lblRouteThresholdMin)
        Me.FlowLayoutPanelDesc.Location = New System.Drawing.Point(10, 3)
        Me.FlowLayoutPanelDesc.Name = "FlowLayoutPanelDesc"
        Me.FlowLayoutPanelDesc.Size = New System.Drawing.Size(293, 23)
        Me.FlowLayoutPanelDesc.TabIndex = 47
        '
        'lblRoutesDesc
        '
        Me.lblRoutesDesc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRoutesDesc.AutoSize = True
        Me.lblRoutesDesc.Location = New System.Drawing.Point(2, 5)
        Me.lblRoutesDesc.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRoutesDesc.Name = "lblRoutesDesc"
        Me.lblRoutesDesc.Size = New System.Drawing.Size(223, 13)
        Me.lblRoutesDesc.TabIndex = 45
        Me.lblRoutesDesc.Text = "Create routes between stops for longer than"
        '
        'lblRouteThreshold
        '
        Me.lblRouteThreshold.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRouteThreshold.BackColor = System.Drawing.Color.Transparent
        Me.lblRouteThreshold.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRouteThreshold.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRouteThreshold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRouteThreshold.Location = New System.Drawing.Point(230, 0)
        Me.lblRouteThreshold.Name = "lblRouteThreshold"
        Me.lblRouteThreshold.Size = New System.Drawing.Size(33, 23)
        Me.lblRouteThreshold.TabIndex = 42
        Me.lblRouteThreshold.Text = "360"
        Me.lblRouteThreshold.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRouteThresholdMin
        '
        Me.lblRouteThresholdMin.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRouteThresholdMin.AutoSize = True
        Me.lblRouteThresholdMin.Location = New System.Drawing.Point(268, 5)
        Me.lblRouteThresholdMin.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRouteThresholdMin.Name = "lblRouteThresholdMin"
        Me.lblRouteThresholdMin.Size = New System.Drawing.Size(23, 13)
        Me.lblRouteThresholdMin.TabIndex = 44
        Me.lblRouteThresholdMin.Text = "min"
        '
        'btnReloadRoutes
        '
        Me.btnReloadRoutes.AutoSize = True
        Me.btnReloadRoutes.Location = New System.Drawing.Point(3, 81)
        Me.btnReloadRoutes.Name = "btnReloadRoutes"
        Me.btnReloadRoutes.Size = New System.Drawing.Size(118, 25)
        Me.btnReloadRoutes.TabIndex = 46
        Me.btnReloadRoutes.Text = "&Recalulate Routes"
        Me.btnReloadRoutes.UseVisualStyleBackColor = True
        '
        'lblMaxRouteThreshold
        '
        Me.lblMaxRouteThreshold.AutoSize = True
        Me.lblMaxRouteThreshold.BackColor = System.Drawing.Color.Transparent
        Me.lblMaxRouteThreshold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxRouteThreshold.Location = New System.Drawing.Point(378, 62)
        Me.lblMaxRouteThreshold.Name = "lblMaxRouteThreshold"
        Me.lblMaxRouteThreshold.Size = New System.Drawing.Size(25, 13)
        Me.lblMaxRouteThreshold.TabIndex = 41
        Me.lblMaxRouteThreshold.Text = "360"
        Me.lblMaxRouteThreshold.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblMinSensitivity
        '
        Me.lblMinSensitivity.AutoSize = True
        Me.lblMinSensitivity.BackColor = System.Drawing.Color.Transparent
        Me.lblMinSensitivity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinSensitivity.Location = New System.Drawing.Point(12, 62)
        Me.lblMinSensitivity.Name = "lblMinSensitivity"
        Me.lblMinSensitivity.Size = New System.Drawing.Size(13, 13)
        Me.lblMinSensitivity.TabIndex = 40
        Me.lblMinSensitivity.Text = "0"
        Me.lblMinSensitivity.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'trbarRouteThreshold
        '
        Me.trbarRouteThreshold.BackColor = System.Drawing.SystemColors.MenuBar
        Me.trbarRouteThreshold.LargeChange = 15
        Me.trbarRouteThreshold.Location = New System.Drawing.Point(3, 25)
        Me.trbarRouteThreshold.Maximum = 360
        Me.trbarRouteThreshold.Name = "trbarRouteThreshold"
        Me.trbarRouteThreshold.Size = New System.Drawing.Size(400, 50)
        Me.trbarRouteThreshold.TabIndex = 37
        Me.trbarRouteThreshold.TickFrequency = 30
        '
        'dgvRouteSummary
        '
        Me.dgvRouteSummary.AllowUserToAddRows = False
        Me.dgvRouteSummary.AllowUserToDeleteRows = False
        Me.dgvRouteSummary.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.dgvRouteSummary.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvRouteSummary.BackgroundColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.dgvRouteSummary.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvRouteSummary.ColumnHeadersHeight = 21
        Me.dgvRouteSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.tblRoutes.SetColumnSpan(Me.dgvRouteSummary, 2)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.NullValue = "----"
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRouteSummary.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvRouteSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgvRouteSummary.Location = New System.Drawing.Point(6, 120)
        Me.dgvRouteSummary.MaximumSize = New System.Drawing.Size(0, 60)
        Me.dgvRouteSummary.MinimumSize = New System.Drawing.Size(0, 60)
        Me.dgvRouteSummary.Name = "dgvRouteSummary"
        Me.dgvRouteSummary.ReadOnly = True
        Me.dgvRouteSummary.RowHeadersVisible = False
        Me.dgvRouteSummary.RowHeadersWidth = 100
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.dgvRouteSummary.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvRouteSummary.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.dgvRouteSummary.Size = New System.Drawing.Size(1151, 60)
        Me.dgvRouteSummary.TabIndex = 5
        Me.dgvRouteSummary.Visible = False
        '
        'dgvRoutes
        '
        Me.dgvRoutes.AllowUserToAddRows = False
        Me.dgvRoutes.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.dgvRoutes.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvRoutes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvRoutes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.NullValue = "----"
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRoutes.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvRoutes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvRoutes.Location = New System.Drawing.Point(6, 210)
        Me.dgvRoutes.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.dgvRoutes.Name = "dgvRoutes"
        Me.dgvRoutes.ReadOnly = True
        Me.dgvRoutes.RowHeadersWidth = 30
        Me.dgvRoutes.Size = New System.Drawing.Size(964, 208)
        Me.dgvRoutes.TabIndex = 3
        '
        'lblRoutes
        '
        Me.lblRoutes.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblRoutes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRoutes.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRoutes.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoutes.Location = New System.Drawing.Point(6, 189)
        Me.lblRoutes.Margin = New System.Windows.Forms.Padding(3, 6, 3, 1)
        Me.lblRoutes.Name = "lblRoutes"
        Me.lblRoutes.Size = New System.Drawing.Size(964, 20)
        Me.lblRoutes.TabIndex = 0
        Me.lblRoutes.Text = "Routes"
        Me.lblRoutes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpgDates
        '
        Me.tpgDates.Controls.Add(Me.tblDates)
        Me.tpgDates.Location = New System.Drawing.Point(4, 22)
        Me.tpgDates.Name = "tpgDates"
        Me.tpgDates.Size = New System.Drawing.Size(1163, 424)
        Me.tpgDates.TabIndex = 3
        Me.tpgDates.Text = "Dates"
        Me.tpgDates.ToolTipText = "All locations separated by date"
        Me.tpgDates.UseVisualStyleBackColor = True
        '
        'tblDates
        '
        Me.tblDates.ColumnCount = 2
        Me.tblDates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDates.Controls.Add(Me.tblDateLocationPhotos, 1, 1)
        Me.tblDates.Controls.Add(Me.dgvDateSummary, 0, 0)
        Me.tblDates.Controls.Add(Me.dgvDates, 0, 2)
        Me.tblDates.Controls.Add(Me.lblDates, 0, 1)
        Me.tblDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblDates.Location = New System.Drawing.Point(0, 0)
        Me.tblDates.Margin = New System.Windows.Forms.Padding(0)
        Me.tblDates.Name = "tblDates"
        Me.tblDates.Padding = New System.Windows.Forms.Padding(3)
        Me.tblDates.RowCount = 3
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDates.Size = New System.Drawing.Size(1163, 424)
        Me.tblDates.TabIndex = 3
        '
        'tblDateLocationPhotos
        '
        Me.tblDateLocationPhotos.AutoSize = True
        Me.tblDateLocationPhotos.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblDateLocationPhotos.ColumnCount = 1
        Me.tblDateLocationPhotos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDateLocationPhotos.Controls.Add(Me.lblDateLocationPhotos, 0, 2)
        Me.tblDateLocationPhotos.Controls.Add(Me.lblDateLocationPhotoPreview, 0, 0)
        Me.tblDateLocationPhotos.Controls.Add(Me.picDateLocationPhotoPreview, 0, 1)
        Me.tblDateLocationPhotos.Controls.Add(Me.lstDateLocationPhotos, 0, 3)
        Me.tblDateLocationPhotos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblDateLocationPhotos.Location = New System.Drawing.Point(976, 75)
        Me.tblDateLocationPhotos.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.tblDateLocationPhotos.Name = "tblDateLocationPhotos"
        Me.tblDateLocationPhotos.RowCount = 4
        Me.tblDates.SetRowSpan(Me.tblDateLocationPhotos, 2)
        Me.tblDateLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDateLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDateLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDateLocationPhotos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDateLocationPhotos.Size = New System.Drawing.Size(181, 346)
        Me.tblDateLocationPhotos.TabIndex = 43
        Me.tblDateLocationPhotos.Visible = False
        '
        'lblDateLocationPhotos
        '
        Me.lblDateLocationPhotos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDateLocationPhotos.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblDateLocationPhotos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDateLocationPhotos.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateLocationPhotos.Location = New System.Drawing.Point(3, 207)
        Me.lblDateLocationPhotos.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.lblDateLocationPhotos.Name = "lblDateLocationPhotos"
        Me.lblDateLocationPhotos.Size = New System.Drawing.Size(175, 21)
        Me.lblDateLocationPhotos.TabIndex = 3
        Me.lblDateLocationPhotos.Text = "Photos"
        Me.lblDateLocationPhotos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateLocationPhotoPreview
        '
        Me.lblDateLocationPhotoPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDateLocationPhotoPreview.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblDateLocationPhotoPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDateLocationPhotoPreview.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateLocationPhotoPreview.Location = New System.Drawing.Point(3, 0)
        Me.lblDateLocationPhotoPreview.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.lblDateLocationPhotoPreview.Name = "lblDateLocationPhotoPreview"
        Me.lblDateLocationPhotoPreview.Size = New System.Drawing.Size(175, 21)
        Me.lblDateLocationPhotoPreview.TabIndex = 2
        Me.lblDateLocationPhotoPreview.Text = "Photo Preview"
        Me.lblDateLocationPhotoPreview.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picDateLocationPhotoPreview
        '
        Me.picDateLocationPhotoPreview.BackColor = System.Drawing.Color.Transparent
        Me.picDateLocationPhotoPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picDateLocationPhotoPreview.Location = New System.Drawing.Point(3, 22)
        Me.picDateLocationPhotoPreview.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.picDateLocationPhotoPreview.Name = "picDateLocationPhotoPreview"
        Me.picDateLocationPhotoPreview.Size = New System.Drawing.Size(175, 175)
        Me.picDateLocationPhotoPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picDateLocationPhotoPreview.TabIndex = 0
        Me.picDateLocationPhotoPreview.TabStop = False
        '
        'lstDateLocationPhotos
        '
        Me.lstDateLocationPhotos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDateLocationPhotos.FormattingEnabled = True
        Me.lstDateLocationPhotos.Location = New System.Drawing.Point(3, 230)
        Me.lstDateLocationPhotos.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.lstDateLocationPhotos.Name = "lstDateLocationPhotos"
        Me.lstDateLocationPhotos.Size = New System.Drawing.Size(175, 108)
        Me.lstDateLocationPhotos.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lstDateLocationPhotos, "Double click a photo for a larger view ")
        '
        'dgvDateSummary
        '
        Me.dgvDateSummary.AllowUserToAddRows = False
        Me.dgvDateSummary.AllowUserToDeleteRows = False
        Me.dgvDateSummary.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.dgvDateSummary.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvDateSummary.BackgroundColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.dgvDateSummary.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDateSummary.ColumnHeadersHeight = 21
        Me.dgvDateSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.tblDates.SetColumnSpan(Me.dgvDateSummary, 2)
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.NullValue = "----"
        DataGridViewCellStyle7.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDateSummary.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvDateSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgvDateSummary.Location = New System.Drawing.Point(6, 6)
        Me.dgvDateSummary.MaximumSize = New System.Drawing.Size(0, 60)
        Me.dgvDateSummary.MinimumSize = New System.Drawing.Size(0, 60)
        Me.dgvDateSummary.Name = "dgvDateSummary"
        Me.dgvDateSummary.ReadOnly = True
        Me.dgvDateSummary.RowHeadersVisible = False
        Me.dgvDateSummary.RowHeadersWidth = 100
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.dgvDateSummary.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvDateSummary.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.dgvDateSummary.Size = New System.Drawing.Size(1151, 60)
        Me.dgvDateSummary.TabIndex = 5
        Me.dgvDateSummary.Visible = False
        '
        'dgvDates
        '
        Me.dgvDates.AllowUserToAddRows = False
        Me.dgvDates.AllowUserToDeleteRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.dgvDates.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvDates.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDates.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.NullValue = "----"
        DataGridViewCellStyle10.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDates.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDates.Location = New System.Drawing.Point(6, 96)
        Me.dgvDates.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.dgvDates.Name = "dgvDates"
        Me.dgvDates.ReadOnly = True
        Me.dgvDates.RowHeadersWidth = 30
        Me.dgvDates.Size = New System.Drawing.Size(964, 322)
        Me.dgvDates.TabIndex = 3
        '
        'lblDates
        '
        Me.lblDates.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblDates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDates.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDates.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDates.Location = New System.Drawing.Point(6, 75)
        Me.lblDates.Margin = New System.Windows.Forms.Padding(3, 6, 3, 1)
        Me.lblDates.Name = "lblDates"
        Me.lblDates.Size = New System.Drawing.Size(964, 20)
        Me.lblDates.TabIndex = 0
        Me.lblDates.Text = "Dates"
        Me.lblDates.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpgProperties
        '
        Me.tpgProperties.Controls.Add(Me.pnlProperties)
        Me.tpgProperties.Location = New System.Drawing.Point(4, 22)
        Me.tpgProperties.Name = "tpgProperties"
        Me.tpgProperties.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgProperties.Size = New System.Drawing.Size(1163, 424)
        Me.tpgProperties.TabIndex = 4
        Me.tpgProperties.Text = "Properties"
        Me.tpgProperties.ToolTipText = "Properties of the file; time zone can be changed and saved here"
        Me.tpgProperties.UseVisualStyleBackColor = True
        '
        'pnlProperties
        '
        Me.pnlProperties.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProperties.Controls.Add(Me.tblProperties)
        Me.pnlProperties.Location = New System.Drawing.Point(6, 6)
        Me.pnlProperties.Name = "pnlProperties"
        Me.pnlProperties.Size = New System.Drawing.Size(293, 139)
        Me.pnlProperties.TabIndex = 0
        '
        'tblProperties
        '
        Me.tblProperties.ColumnCount = 2
        Me.tblProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblProperties.Controls.Add(Me.lblTimeZone, 0, 4)
        Me.tblProperties.Controls.Add(Me.lblDownloadedValue, 1, 3)
        Me.tblProperties.Controls.Add(Me.lblCreatedByValue, 1, 2)
        Me.tblProperties.Controls.Add(Me.lblDeviceTypeValue, 1, 1)
        Me.tblProperties.Controls.Add(Me.lblDeviceName, 0, 0)
        Me.tblProperties.Controls.Add(Me.FlowLayoutPanelTimeZone, 1, 4)
        Me.tblProperties.Controls.Add(Me.lblDeviceType, 0, 1)
        Me.tblProperties.Controls.Add(Me.lblCreatedBy, 0, 2)
        Me.tblProperties.Controls.Add(Me.lblDownloaded, 0, 3)
        Me.tblProperties.Controls.Add(Me.lblDeviceNameValue, 1, 0)
        Me.tblProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblProperties.Location = New System.Drawing.Point(0, 0)
        Me.tblProperties.Name = "tblProperties"
        Me.tblProperties.Padding = New System.Windows.Forms.Padding(10)
        Me.tblProperties.RowCount = 5
        Me.tblProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblProperties.Size = New System.Drawing.Size(291, 137)
        Me.tblProperties.TabIndex = 2
        '
        'lblTimeZone
        '
        Me.lblTimeZone.AutoSize = True
        Me.lblTimeZone.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeZone.Location = New System.Drawing.Point(13, 102)
        Me.lblTimeZone.Name = "lblTimeZone"
        Me.lblTimeZone.Padding = New System.Windows.Forms.Padding(5)
        Me.lblTimeZone.Size = New System.Drawing.Size(76, 23)
        Me.lblTimeZone.TabIndex = 8
        Me.lblTimeZone.Text = "Time Zone"
        '
        'lblDownloadedValue
        '
        Me.lblDownloadedValue.AutoSize = True
        Me.lblDownloadedValue.Location = New System.Drawing.Point(109, 79)
        Me.lblDownloadedValue.Name = "lblDownloadedValue"
        Me.lblDownloadedValue.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.lblDownloadedValue.Size = New System.Drawing.Size(5, 23)
        Me.lblDownloadedValue.TabIndex = 7
        '
        'lblCreatedByValue
        '
        Me.lblCreatedByValue.AutoSize = True
        Me.lblCreatedByValue.Location = New System.Drawing.Point(109, 56)
        Me.lblCreatedByValue.Name = "lblCreatedByValue"
        Me.lblCreatedByValue.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.lblCreatedByValue.Size = New System.Drawing.Size(5, 23)
        Me.lblCreatedByValue.TabIndex = 6
        '
        'lblDeviceTypeValue
        '
        Me.lblDeviceTypeValue.AutoSize = True
        Me.lblDeviceTypeValue.Location = New System.Drawing.Point(109, 33)
        Me.lblDeviceTypeValue.Name = "lblDeviceTypeValue"
        Me.lblDeviceTypeValue.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.lblDeviceTypeValue.Size = New System.Drawing.Size(5, 23)
        Me.lblDeviceTypeValue.TabIndex = 5
        '
        'lblDeviceName
        '
        Me.lblDeviceName.AutoSize = True
        Me.lblDeviceName.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceName.Location = New System.Drawing.Point(13, 10)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Padding = New System.Windows.Forms.Padding(5)
        Me.lblDeviceName.Size = New System.Drawing.Size(90, 23)
        Me.lblDeviceName.TabIndex = 0
        Me.lblDeviceName.Text = "Device Name"
        '
        'FlowLayoutPanelTimeZone
        '
        Me.FlowLayoutPanelTimeZone.AutoSize = True
        Me.FlowLayoutPanelTimeZone.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelTimeZone.Controls.Add(Me.lblTimeZoneValue)
        Me.FlowLayoutPanelTimeZone.Controls.Add(Me.btnChangeTimeZone)
        Me.FlowLayoutPanelTimeZone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanelTimeZone.Location = New System.Drawing.Point(109, 102)
        Me.FlowLayoutPanelTimeZone.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FlowLayoutPanelTimeZone.Name = "FlowLayoutPanelTimeZone"
        Me.FlowLayoutPanelTimeZone.Size = New System.Drawing.Size(172, 25)
        Me.FlowLayoutPanelTimeZone.TabIndex = 13
        '
        'lblTimeZoneValue
        '
        Me.lblTimeZoneValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTimeZoneValue.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeZoneValue.Location = New System.Drawing.Point(3, 2)
        Me.lblTimeZoneValue.Name = "lblTimeZoneValue"
        Me.lblTimeZoneValue.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.lblTimeZoneValue.Size = New System.Drawing.Size(100, 19)
        Me.lblTimeZoneValue.TabIndex = 2
        '
        'btnChangeTimeZone
        '
        Me.btnChangeTimeZone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangeTimeZone.AutoSize = True
        Me.btnChangeTimeZone.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnChangeTimeZone.Location = New System.Drawing.Point(109, 0)
        Me.btnChangeTimeZone.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnChangeTimeZone.Name = "btnChangeTimeZone"
        Me.btnChangeTimeZone.Size = New System.Drawing.Size(54, 23)
        Me.btnChangeTimeZone.TabIndex = 4
        Me.btnChangeTimeZone.Text = "&Change"
        Me.btnChangeTimeZone.UseVisualStyleBackColor = True
        '
        'lblDeviceType
        '
        Me.lblDeviceType.AutoSize = True
        Me.lblDeviceType.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceType.Location = New System.Drawing.Point(13, 33)
        Me.lblDeviceType.Name = "lblDeviceType"
        Me.lblDeviceType.Padding = New System.Windows.Forms.Padding(5)
        Me.lblDeviceType.Size = New System.Drawing.Size(86, 23)
        Me.lblDeviceType.TabIndex = 1
        Me.lblDeviceType.Text = "Device Type"
        '
        'lblCreatedBy
        '
        Me.lblCreatedBy.AutoSize = True
        Me.lblCreatedBy.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreatedBy.Location = New System.Drawing.Point(13, 56)
        Me.lblCreatedBy.Name = "lblCreatedBy"
        Me.lblCreatedBy.Padding = New System.Windows.Forms.Padding(5)
        Me.lblCreatedBy.Size = New System.Drawing.Size(79, 23)
        Me.lblCreatedBy.TabIndex = 2
        Me.lblCreatedBy.Text = "Created By"
        '
        'lblDownloaded
        '
        Me.lblDownloaded.AutoSize = True
        Me.lblDownloaded.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDownloaded.Location = New System.Drawing.Point(13, 79)
        Me.lblDownloaded.Name = "lblDownloaded"
        Me.lblDownloaded.Padding = New System.Windows.Forms.Padding(5)
        Me.lblDownloaded.Size = New System.Drawing.Size(86, 23)
        Me.lblDownloaded.TabIndex = 3
        Me.lblDownloaded.Text = "Downloaded"
        '
        'lblDeviceNameValue
        '
        Me.lblDeviceNameValue.AutoSize = True
        Me.lblDeviceNameValue.Location = New System.Drawing.Point(109, 10)
        Me.lblDeviceNameValue.Name = "lblDeviceNameValue"
        Me.lblDeviceNameValue.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.lblDeviceNameValue.Size = New System.Drawing.Size(5, 23)
        Me.lblDeviceNameValue.TabIndex = 4
        '
        'grpFilters
        '
        Me.grpFilters.AutoSize = True
        Me.grpFilters.Controls.Add(Me.pnlFilters)
        Me.grpFilters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpFilters.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFilters.Location = New System.Drawing.Point(3, 3)
        Me.grpFilters.Name = "grpFilters"
        Me.grpFilters.Size = New System.Drawing.Size(1171, 162)
        Me.grpFilters.TabIndex = 10
        Me.grpFilters.TabStop = False
        Me.grpFilters.Text = "Filters"
        '
        'pnlFilters
        '
        Me.pnlFilters.AutoScroll = True
        Me.pnlFilters.AutoSize = True
        Me.pnlFilters.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlFilters.Controls.Add(Me.tblFilters)
        Me.pnlFilters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFilters.Location = New System.Drawing.Point(3, 17)
        Me.pnlFilters.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.pnlFilters.Name = "pnlFilters"
        Me.pnlFilters.Size = New System.Drawing.Size(1165, 142)
        Me.pnlFilters.TabIndex = 0
        '
        'tblFilters
        '
        Me.tblFilters.AutoSize = True
        Me.tblFilters.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblFilters.ColumnCount = 4
        Me.tblFilters.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilters.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilters.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilters.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFilters.Controls.Add(Me.tblRecordNumber, 2, 0)
        Me.tblFilters.Controls.Add(Me.tblTemperature, 3, 0)
        Me.tblFilters.Controls.Add(Me.tblDateRange, 0, 0)
        Me.tblFilters.Controls.Add(Me.tblStatus, 1, 0)
        Me.tblFilters.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblFilters.Location = New System.Drawing.Point(0, 0)
        Me.tblFilters.Margin = New System.Windows.Forms.Padding(3, 0, 3, 15)
        Me.tblFilters.Name = "tblFilters"
        Me.tblFilters.RowCount = 1
        Me.tblFilters.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFilters.Size = New System.Drawing.Size(1040, 127)
        Me.tblFilters.TabIndex = 3
        '
        'tblRecordNumber
        '
        Me.tblRecordNumber.AutoSize = True
        Me.tblRecordNumber.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblRecordNumber.ColumnCount = 3
        Me.tblRecordNumber.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblRecordNumber.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblRecordNumber.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblRecordNumber.Controls.Add(Me.optRecordNumAll, 0, 1)
        Me.tblRecordNumber.Controls.Add(Me.lblRecordNumber, 0, 0)
        Me.tblRecordNumber.Controls.Add(Me.optRecordNumGTorLT, 0, 2)
        Me.tblRecordNumber.Controls.Add(Me.optRecordNumGTandLT, 0, 3)
        Me.tblRecordNumber.Controls.Add(Me.cboRecordNumGtorLT, 1, 2)
        Me.tblRecordNumber.Controls.Add(Me.nudRecordNumGtorLT, 2, 2)
        Me.tblRecordNumber.Controls.Add(Me.cboRecordNumGT, 1, 3)
        Me.tblRecordNumber.Controls.Add(Me.nudRecordNumGT, 2, 3)
        Me.tblRecordNumber.Controls.Add(Me.cboRecordNumLT, 1, 4)
        Me.tblRecordNumber.Controls.Add(Me.nudRecordNumLT, 2, 4)
        Me.tblRecordNumber.Location = New System.Drawing.Point(529, 3)
        Me.tblRecordNumber.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.tblRecordNumber.Name = "tblRecordNumber"
        Me.tblRecordNumber.RowCount = 5
        Me.tblRecordNumber.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRecordNumber.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRecordNumber.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRecordNumber.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRecordNumber.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRecordNumber.Size = New System.Drawing.Size(239, 120)
        Me.tblRecordNumber.TabIndex = 2
        '
        'optRecordNumAll
        '
        Me.optRecordNumAll.AutoSize = True
        Me.optRecordNumAll.Checked = True
        Me.tblRecordNumber.SetColumnSpan(Me.optRecordNumAll, 3)
        Me.optRecordNumAll.Location = New System.Drawing.Point(3, 19)
        Me.optRecordNumAll.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.optRecordNumAll.Name = "optRecordNumAll"
        Me.optRecordNumAll.Size = New System.Drawing.Size(78, 17)
        Me.optRecordNumAll.TabIndex = 22
        Me.optRecordNumAll.TabStop = True
        Me.optRecordNumAll.Text = "All Records"
        Me.optRecordNumAll.UseVisualStyleBackColor = True
        '
        'lblRecordNumber
        '
        Me.lblRecordNumber.AutoSize = True
        Me.tblRecordNumber.SetColumnSpan(Me.lblRecordNumber, 3)
        Me.lblRecordNumber.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordNumber.Location = New System.Drawing.Point(3, 0)
        Me.lblRecordNumber.Name = "lblRecordNumber"
        Me.lblRecordNumber.Size = New System.Drawing.Size(94, 13)
        Me.lblRecordNumber.TabIndex = 0
        Me.lblRecordNumber.Text = "Record Number"
        '
        'optRecordNumGTorLT
        '
        Me.optRecordNumGTorLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optRecordNumGTorLT.AutoSize = True
        Me.optRecordNumGTorLT.Location = New System.Drawing.Point(3, 46)
        Me.optRecordNumGTorLT.Name = "optRecordNumGTorLT"
        Me.optRecordNumGTorLT.Size = New System.Drawing.Size(14, 13)
        Me.optRecordNumGTorLT.TabIndex = 23
        Me.optRecordNumGTorLT.TabStop = True
        Me.optRecordNumGTorLT.UseVisualStyleBackColor = True
        '
        'optRecordNumGTandLT
        '
        Me.optRecordNumGTandLT.AutoSize = True
        Me.optRecordNumGTandLT.Location = New System.Drawing.Point(3, 73)
        Me.optRecordNumGTandLT.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.optRecordNumGTandLT.Name = "optRecordNumGTandLT"
        Me.optRecordNumGTandLT.Size = New System.Drawing.Size(14, 13)
        Me.optRecordNumGTandLT.TabIndex = 26
        Me.optRecordNumGTandLT.TabStop = True
        Me.optRecordNumGTandLT.UseVisualStyleBackColor = True
        '
        'cboRecordNumGtorLT
        '
        Me.cboRecordNumGtorLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboRecordNumGtorLT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecordNumGtorLT.FormattingEnabled = True
        Me.cboRecordNumGtorLT.Items.AddRange(New Object() {"Greater than", "Greater than or equal to", "Less than", "Less than or equal to"})
        Me.cboRecordNumGtorLT.Location = New System.Drawing.Point(23, 42)
        Me.cboRecordNumGtorLT.Name = "cboRecordNumGtorLT"
        Me.cboRecordNumGtorLT.Size = New System.Drawing.Size(150, 21)
        Me.cboRecordNumGtorLT.TabIndex = 24
        '
        'nudRecordNumGtorLT
        '
        Me.nudRecordNumGtorLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudRecordNumGtorLT.Location = New System.Drawing.Point(179, 42)
        Me.nudRecordNumGtorLT.Maximum = New Decimal(New Integer() {16000, 0, 0, 0})
        Me.nudRecordNumGtorLT.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRecordNumGtorLT.Name = "nudRecordNumGtorLT"
        Me.nudRecordNumGtorLT.Size = New System.Drawing.Size(57, 21)
        Me.nudRecordNumGtorLT.TabIndex = 25
        Me.nudRecordNumGtorLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRecordNumGtorLT.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cboRecordNumGT
        '
        Me.cboRecordNumGT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboRecordNumGT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecordNumGT.FormattingEnabled = True
        Me.cboRecordNumGT.Items.AddRange(New Object() {"Greater than", "Greater than or equal to"})
        Me.cboRecordNumGT.Location = New System.Drawing.Point(23, 69)
        Me.cboRecordNumGT.Name = "cboRecordNumGT"
        Me.cboRecordNumGT.Size = New System.Drawing.Size(150, 21)
        Me.cboRecordNumGT.TabIndex = 11
        '
        'nudRecordNumGT
        '
        Me.nudRecordNumGT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudRecordNumGT.Location = New System.Drawing.Point(179, 69)
        Me.nudRecordNumGT.Maximum = New Decimal(New Integer() {16000, 0, 0, 0})
        Me.nudRecordNumGT.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRecordNumGT.Name = "nudRecordNumGT"
        Me.nudRecordNumGT.Size = New System.Drawing.Size(57, 21)
        Me.nudRecordNumGT.TabIndex = 27
        Me.nudRecordNumGT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRecordNumGT.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cboRecordNumLT
        '
        Me.cboRecordNumLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboRecordNumLT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecordNumLT.FormattingEnabled = True
        Me.cboRecordNumLT.Items.AddRange(New Object() {"Less than", "Less than or equal to"})
        Me.cboRecordNumLT.Location = New System.Drawing.Point(23, 96)
        Me.cboRecordNumLT.Name = "cboRecordNumLT"
        Me.cboRecordNumLT.Size = New System.Drawing.Size(150, 21)
        Me.cboRecordNumLT.TabIndex = 28
        '
        'nudRecordNumLT
        '
        Me.nudRecordNumLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudRecordNumLT.Location = New System.Drawing.Point(179, 96)
        Me.nudRecordNumLT.Maximum = New Decimal(New Integer() {16000, 0, 0, 0})
        Me.nudRecordNumLT.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRecordNumLT.Name = "nudRecordNumLT"
        Me.nudRecordNumLT.Size = New System.Drawing.Size(57, 21)
        Me.nudRecordNumLT.TabIndex = 29
        Me.nudRecordNumLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRecordNumLT.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'tblTemperature
        '
        Me.tblTemperature.AutoSize = True
        Me.tblTemperature.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblTemperature.ColumnCount = 4
        Me.tblTemperature.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblTemperature.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblTemperature.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblTemperature.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblTemperature.Controls.Add(Me.lblTemperature, 0, 0)
        Me.tblTemperature.Controls.Add(Me.optTempAll, 0, 1)
        Me.tblTemperature.Controls.Add(Me.cboTempGTorLT, 1, 2)
        Me.tblTemperature.Controls.Add(Me.nudTempGTorLT, 2, 2)
        Me.tblTemperature.Controls.Add(Me.lblTempGTorLT, 3, 2)
        Me.tblTemperature.Controls.Add(Me.cboTempGT, 1, 3)
        Me.tblTemperature.Controls.Add(Me.nudTempGT, 2, 3)
        Me.tblTemperature.Controls.Add(Me.lblTempGT, 3, 3)
        Me.tblTemperature.Controls.Add(Me.cboTempLT, 1, 4)
        Me.tblTemperature.Controls.Add(Me.nudTempLT, 2, 4)
        Me.tblTemperature.Controls.Add(Me.lblTempLT, 3, 4)
        Me.tblTemperature.Controls.Add(Me.optTempGTorLT, 0, 2)
        Me.tblTemperature.Controls.Add(Me.optTempGTandLT, 0, 3)
        Me.tblTemperature.Location = New System.Drawing.Point(781, 3)
        Me.tblTemperature.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.tblTemperature.Name = "tblTemperature"
        Me.tblTemperature.RowCount = 5
        Me.tblTemperature.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTemperature.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTemperature.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTemperature.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTemperature.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTemperature.Size = New System.Drawing.Size(256, 120)
        Me.tblTemperature.TabIndex = 3
        Me.tblTemperature.Visible = False
        '
        'lblTemperature
        '
        Me.lblTemperature.AutoSize = True
        Me.tblTemperature.SetColumnSpan(Me.lblTemperature, 4)
        Me.lblTemperature.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTemperature.Location = New System.Drawing.Point(3, 0)
        Me.lblTemperature.Name = "lblTemperature"
        Me.lblTemperature.Size = New System.Drawing.Size(82, 13)
        Me.lblTemperature.TabIndex = 0
        Me.lblTemperature.Text = "Temperature"
        '
        'optTempAll
        '
        Me.optTempAll.AutoSize = True
        Me.optTempAll.Checked = True
        Me.tblTemperature.SetColumnSpan(Me.optTempAll, 4)
        Me.optTempAll.Location = New System.Drawing.Point(3, 19)
        Me.optTempAll.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.optTempAll.Name = "optTempAll"
        Me.optTempAll.Size = New System.Drawing.Size(106, 17)
        Me.optTempAll.TabIndex = 7
        Me.optTempAll.TabStop = True
        Me.optTempAll.Text = "All Temperatures"
        Me.optTempAll.UseVisualStyleBackColor = True
        '
        'cboTempGTorLT
        '
        Me.cboTempGTorLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboTempGTorLT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTempGTorLT.FormattingEnabled = True
        Me.cboTempGTorLT.Items.AddRange(New Object() {"Greater than", "Greater than or equal to", "Less than", "Less than or equal to"})
        Me.cboTempGTorLT.Location = New System.Drawing.Point(23, 42)
        Me.cboTempGTorLT.Name = "cboTempGTorLT"
        Me.cboTempGTorLT.Size = New System.Drawing.Size(150, 21)
        Me.cboTempGTorLT.TabIndex = 10
        '
        'nudTempGTorLT
        '
        Me.nudTempGTorLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudTempGTorLT.Location = New System.Drawing.Point(179, 42)
        Me.nudTempGTorLT.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTempGTorLT.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.nudTempGTorLT.Name = "nudTempGTorLT"
        Me.nudTempGTorLT.Size = New System.Drawing.Size(55, 21)
        Me.nudTempGTorLT.TabIndex = 11
        Me.nudTempGTorLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTempGTorLT
        '
        Me.lblTempGTorLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTempGTorLT.AutoSize = True
        Me.lblTempGTorLT.Location = New System.Drawing.Point(240, 46)
        Me.lblTempGTorLT.Name = "lblTempGTorLT"
        Me.lblTempGTorLT.Size = New System.Drawing.Size(13, 13)
        Me.lblTempGTorLT.TabIndex = 12
        Me.lblTempGTorLT.Text = "F"
        Me.lblTempGTorLT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTempGT
        '
        Me.cboTempGT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboTempGT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTempGT.FormattingEnabled = True
        Me.cboTempGT.Items.AddRange(New Object() {"Greater than", "Greater than or equal to"})
        Me.cboTempGT.Location = New System.Drawing.Point(23, 69)
        Me.cboTempGT.Name = "cboTempGT"
        Me.cboTempGT.Size = New System.Drawing.Size(150, 21)
        Me.cboTempGT.TabIndex = 14
        '
        'nudTempGT
        '
        Me.nudTempGT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudTempGT.Location = New System.Drawing.Point(179, 69)
        Me.nudTempGT.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTempGT.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.nudTempGT.Name = "nudTempGT"
        Me.nudTempGT.Size = New System.Drawing.Size(55, 21)
        Me.nudTempGT.TabIndex = 15
        Me.nudTempGT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTempGT
        '
        Me.lblTempGT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTempGT.AutoSize = True
        Me.lblTempGT.Location = New System.Drawing.Point(240, 73)
        Me.lblTempGT.Name = "lblTempGT"
        Me.lblTempGT.Size = New System.Drawing.Size(13, 13)
        Me.lblTempGT.TabIndex = 16
        Me.lblTempGT.Text = "F"
        Me.lblTempGT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTempLT
        '
        Me.cboTempLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboTempLT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTempLT.FormattingEnabled = True
        Me.cboTempLT.Items.AddRange(New Object() {"Less than", "Less than or equal to"})
        Me.cboTempLT.Location = New System.Drawing.Point(23, 96)
        Me.cboTempLT.Name = "cboTempLT"
        Me.cboTempLT.Size = New System.Drawing.Size(150, 21)
        Me.cboTempLT.TabIndex = 17
        '
        'nudTempLT
        '
        Me.nudTempLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudTempLT.Location = New System.Drawing.Point(179, 96)
        Me.nudTempLT.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTempLT.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.nudTempLT.Name = "nudTempLT"
        Me.nudTempLT.Size = New System.Drawing.Size(55, 21)
        Me.nudTempLT.TabIndex = 18
        Me.nudTempLT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTempLT
        '
        Me.lblTempLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTempLT.AutoSize = True
        Me.lblTempLT.Location = New System.Drawing.Point(240, 100)
        Me.lblTempLT.Name = "lblTempLT"
        Me.lblTempLT.Size = New System.Drawing.Size(13, 13)
        Me.lblTempLT.TabIndex = 19
        Me.lblTempLT.Text = "F"
        Me.lblTempLT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optTempGTorLT
        '
        Me.optTempGTorLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optTempGTorLT.AutoSize = True
        Me.optTempGTorLT.Location = New System.Drawing.Point(3, 46)
        Me.optTempGTorLT.Name = "optTempGTorLT"
        Me.optTempGTorLT.Size = New System.Drawing.Size(14, 13)
        Me.optTempGTorLT.TabIndex = 13
        Me.optTempGTorLT.TabStop = True
        Me.optTempGTorLT.UseVisualStyleBackColor = True
        '
        'optTempGTandLT
        '
        Me.optTempGTandLT.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optTempGTandLT.AutoSize = True
        Me.optTempGTandLT.Location = New System.Drawing.Point(3, 73)
        Me.optTempGTandLT.Name = "optTempGTandLT"
        Me.optTempGTandLT.Size = New System.Drawing.Size(14, 13)
        Me.optTempGTandLT.TabIndex = 9
        Me.optTempGTandLT.TabStop = True
        Me.optTempGTandLT.UseVisualStyleBackColor = True
        '
        'tblDateRange
        '
        Me.tblDateRange.AutoSize = True
        Me.tblDateRange.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblDateRange.ColumnCount = 4
        Me.tblDateRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDateRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDateRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDateRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDateRange.Controls.Add(Me.lblDateRange, 0, 0)
        Me.tblDateRange.Controls.Add(Me.optDateRangeAll, 0, 1)
        Me.tblDateRange.Controls.Add(Me.optDateRange, 0, 2)
        Me.tblDateRange.Controls.Add(Me.lblFrom, 1, 2)
        Me.tblDateRange.Controls.Add(Me.DateTimePickerFromDate, 2, 2)
        Me.tblDateRange.Controls.Add(Me.DateTimePickerFromTime, 3, 2)
        Me.tblDateRange.Controls.Add(Me.lblTo, 1, 3)
        Me.tblDateRange.Controls.Add(Me.DateTimePickerToDate, 2, 3)
        Me.tblDateRange.Controls.Add(Me.DateTimePickerToTime, 3, 3)
        Me.tblDateRange.Location = New System.Drawing.Point(3, 3)
        Me.tblDateRange.Name = "tblDateRange"
        Me.tblDateRange.RowCount = 4
        Me.tblDateRange.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDateRange.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDateRange.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDateRange.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDateRange.Size = New System.Drawing.Size(237, 93)
        Me.tblDateRange.TabIndex = 0
        '
        'lblDateRange
        '
        Me.lblDateRange.AutoSize = True
        Me.tblDateRange.SetColumnSpan(Me.lblDateRange, 4)
        Me.lblDateRange.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateRange.Location = New System.Drawing.Point(3, 0)
        Me.lblDateRange.Name = "lblDateRange"
        Me.lblDateRange.Size = New System.Drawing.Size(73, 13)
        Me.lblDateRange.TabIndex = 0
        Me.lblDateRange.Text = "Date Range"
        '
        'optDateRangeAll
        '
        Me.optDateRangeAll.AutoSize = True
        Me.optDateRangeAll.Checked = True
        Me.tblDateRange.SetColumnSpan(Me.optDateRangeAll, 4)
        Me.optDateRangeAll.Location = New System.Drawing.Point(3, 19)
        Me.optDateRangeAll.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.optDateRangeAll.Name = "optDateRangeAll"
        Me.optDateRangeAll.Size = New System.Drawing.Size(67, 17)
        Me.optDateRangeAll.TabIndex = 2
        Me.optDateRangeAll.TabStop = True
        Me.optDateRangeAll.Text = "All Dates"
        Me.optDateRangeAll.UseVisualStyleBackColor = True
        '
        'optDateRange
        '
        Me.optDateRange.AutoSize = True
        Me.optDateRange.Location = New System.Drawing.Point(3, 48)
        Me.optDateRange.Margin = New System.Windows.Forms.Padding(3, 9, 3, 3)
        Me.optDateRange.Name = "optDateRange"
        Me.optDateRange.Size = New System.Drawing.Size(14, 13)
        Me.optDateRange.TabIndex = 3
        Me.optDateRange.TabStop = True
        Me.optDateRange.UseVisualStyleBackColor = True
        '
        'lblFrom
        '
        Me.lblFrom.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(23, 46)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(31, 13)
        Me.lblFrom.TabIndex = 4
        Me.lblFrom.Text = "From"
        Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateTimePickerFromDate
        '
        Me.DateTimePickerFromDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DateTimePickerFromDate.CustomFormat = "MM/dd/yyyy"
        Me.DateTimePickerFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerFromDate.Location = New System.Drawing.Point(60, 42)
        Me.DateTimePickerFromDate.Name = "DateTimePickerFromDate"
        Me.DateTimePickerFromDate.Size = New System.Drawing.Size(90, 21)
        Me.DateTimePickerFromDate.TabIndex = 5
        '
        'DateTimePickerFromTime
        '
        Me.DateTimePickerFromTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DateTimePickerFromTime.CustomFormat = "hh:mm tt"
        Me.DateTimePickerFromTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerFromTime.Location = New System.Drawing.Point(156, 42)
        Me.DateTimePickerFromTime.Name = "DateTimePickerFromTime"
        Me.DateTimePickerFromTime.ShowUpDown = True
        Me.DateTimePickerFromTime.Size = New System.Drawing.Size(78, 21)
        Me.DateTimePickerFromTime.TabIndex = 6
        '
        'lblTo
        '
        Me.lblTo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(35, 73)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(19, 13)
        Me.lblTo.TabIndex = 7
        Me.lblTo.Text = "To"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateTimePickerToDate
        '
        Me.DateTimePickerToDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DateTimePickerToDate.CustomFormat = "MM/dd/yyyy"
        Me.DateTimePickerToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerToDate.Location = New System.Drawing.Point(60, 69)
        Me.DateTimePickerToDate.Name = "DateTimePickerToDate"
        Me.DateTimePickerToDate.Size = New System.Drawing.Size(90, 21)
        Me.DateTimePickerToDate.TabIndex = 8
        '
        'DateTimePickerToTime
        '
        Me.DateTimePickerToTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DateTimePickerToTime.CustomFormat = "hh:mm tt"
        Me.DateTimePickerToTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerToTime.Location = New System.Drawing.Point(156, 69)
        Me.DateTimePickerToTime.Name = "DateTimePickerToTime"
        Me.DateTimePickerToTime.ShowUpDown = True
        Me.DateTimePickerToTime.Size = New System.Drawing.Size(78, 21)
        Me.DateTimePickerToTime.TabIndex = 9
        '
        'tblStatus
        '
        Me.tblStatus.AutoSize = True
        Me.tblStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblStatus.ColumnCount = 5
        Me.tblStatus.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblStatus.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblStatus.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblStatus.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblStatus.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblStatus.Controls.Add(Me.cboMotion, 0, 1)
        Me.tblStatus.Controls.Add(Me.lblStatus, 0, 0)
        Me.tblStatus.Controls.Add(Me.optGreaterThanOrLessThan, 0, 2)
        Me.tblStatus.Controls.Add(Me.cboGreaterThanOrLessThan, 1, 2)
        Me.tblStatus.Controls.Add(Me.nudGreaterThanOrLessThan, 3, 2)
        Me.tblStatus.Controls.Add(Me.lblGreaterThanOrLessThan, 4, 2)
        Me.tblStatus.Controls.Add(Me.optGreaterThanAndLessThan, 0, 3)
        Me.tblStatus.Controls.Add(Me.cboGreaterThan, 1, 3)
        Me.tblStatus.Controls.Add(Me.nudGreaterThan, 3, 3)
        Me.tblStatus.Controls.Add(Me.lblLessThan, 4, 3)
        Me.tblStatus.Controls.Add(Me.cboLessThan, 1, 4)
        Me.tblStatus.Controls.Add(Me.nudLessThan, 3, 4)
        Me.tblStatus.Controls.Add(Me.lblGreaterThan, 4, 4)
        Me.tblStatus.Controls.Add(Me.chkPhotosOnly, 2, 1)
        Me.tblStatus.Location = New System.Drawing.Point(253, 3)
        Me.tblStatus.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.tblStatus.Name = "tblStatus"
        Me.tblStatus.RowCount = 5
        Me.tblStatus.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblStatus.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblStatus.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblStatus.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblStatus.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblStatus.Size = New System.Drawing.Size(263, 121)
        Me.tblStatus.TabIndex = 1
        '
        'cboMotion
        '
        Me.cboMotion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblStatus.SetColumnSpan(Me.cboMotion, 2)
        Me.cboMotion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMotion.FormattingEnabled = True
        Me.cboMotion.Items.AddRange(New Object() {"All", "Moving", "Stopped"})
        Me.cboMotion.Location = New System.Drawing.Point(3, 16)
        Me.cboMotion.Name = "cboMotion"
        Me.cboMotion.Size = New System.Drawing.Size(109, 21)
        Me.cboMotion.TabIndex = 10
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.tblStatus.SetColumnSpan(Me.lblStatus, 4)
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(3, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(44, 13)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "Status"
        '
        'optGreaterThanOrLessThan
        '
        Me.optGreaterThanOrLessThan.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optGreaterThanOrLessThan.AutoSize = True
        Me.optGreaterThanOrLessThan.Location = New System.Drawing.Point(3, 47)
        Me.optGreaterThanOrLessThan.Name = "optGreaterThanOrLessThan"
        Me.optGreaterThanOrLessThan.Size = New System.Drawing.Size(14, 13)
        Me.optGreaterThanOrLessThan.TabIndex = 11
        Me.optGreaterThanOrLessThan.TabStop = True
        Me.optGreaterThanOrLessThan.UseVisualStyleBackColor = True
        '
        'cboGreaterThanOrLessThan
        '
        Me.cboGreaterThanOrLessThan.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tblStatus.SetColumnSpan(Me.cboGreaterThanOrLessThan, 2)
        Me.cboGreaterThanOrLessThan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGreaterThanOrLessThan.FormattingEnabled = True
        Me.cboGreaterThanOrLessThan.ItemHeight = 13
        Me.cboGreaterThanOrLessThan.Items.AddRange(New Object() {"Greater than", "Greater than or equal to", "Less than", "Less than or equal to"})
        Me.cboGreaterThanOrLessThan.Location = New System.Drawing.Point(23, 43)
        Me.cboGreaterThanOrLessThan.Name = "cboGreaterThanOrLessThan"
        Me.cboGreaterThanOrLessThan.Size = New System.Drawing.Size(150, 21)
        Me.cboGreaterThanOrLessThan.TabIndex = 6
        '
        'nudGreaterThanOrLessThan
        '
        Me.nudGreaterThanOrLessThan.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudGreaterThanOrLessThan.Location = New System.Drawing.Point(179, 43)
        Me.nudGreaterThanOrLessThan.Maximum = New Decimal(New Integer() {52560000, 0, 0, 0})
        Me.nudGreaterThanOrLessThan.Name = "nudGreaterThanOrLessThan"
        Me.nudGreaterThanOrLessThan.Size = New System.Drawing.Size(46, 21)
        Me.nudGreaterThanOrLessThan.TabIndex = 13
        Me.nudGreaterThanOrLessThan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudGreaterThanOrLessThan.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblGreaterThanOrLessThan
        '
        Me.lblGreaterThanOrLessThan.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblGreaterThanOrLessThan.Location = New System.Drawing.Point(231, 47)
        Me.lblGreaterThanOrLessThan.Name = "lblGreaterThanOrLessThan"
        Me.lblGreaterThanOrLessThan.Size = New System.Drawing.Size(29, 13)
        Me.lblGreaterThanOrLessThan.TabIndex = 14
        Me.lblGreaterThanOrLessThan.Text = "min"
        Me.lblGreaterThanOrLessThan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optGreaterThanAndLessThan
        '
        Me.optGreaterThanAndLessThan.AutoSize = True
        Me.optGreaterThanAndLessThan.Location = New System.Drawing.Point(3, 74)
        Me.optGreaterThanAndLessThan.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.optGreaterThanAndLessThan.Name = "optGreaterThanAndLessThan"
        Me.optGreaterThanAndLessThan.Size = New System.Drawing.Size(14, 13)
        Me.optGreaterThanAndLessThan.TabIndex = 15
        Me.optGreaterThanAndLessThan.TabStop = True
        Me.optGreaterThanAndLessThan.UseVisualStyleBackColor = True
        '
        'cboGreaterThan
        '
        Me.cboGreaterThan.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tblStatus.SetColumnSpan(Me.cboGreaterThan, 2)
        Me.cboGreaterThan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGreaterThan.FormattingEnabled = True
        Me.cboGreaterThan.Items.AddRange(New Object() {"Greater than", "Greater than or equal to"})
        Me.cboGreaterThan.Location = New System.Drawing.Point(23, 70)
        Me.cboGreaterThan.Name = "cboGreaterThan"
        Me.cboGreaterThan.Size = New System.Drawing.Size(150, 21)
        Me.cboGreaterThan.TabIndex = 16
        '
        'nudGreaterThan
        '
        Me.nudGreaterThan.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudGreaterThan.Location = New System.Drawing.Point(179, 70)
        Me.nudGreaterThan.Maximum = New Decimal(New Integer() {52560000, 0, 0, 0})
        Me.nudGreaterThan.Name = "nudGreaterThan"
        Me.nudGreaterThan.Size = New System.Drawing.Size(46, 21)
        Me.nudGreaterThan.TabIndex = 17
        Me.nudGreaterThan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudGreaterThan.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblLessThan
        '
        Me.lblLessThan.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLessThan.Location = New System.Drawing.Point(231, 74)
        Me.lblLessThan.Name = "lblLessThan"
        Me.lblLessThan.Size = New System.Drawing.Size(29, 13)
        Me.lblLessThan.TabIndex = 18
        Me.lblLessThan.Text = "min"
        Me.lblLessThan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboLessThan
        '
        Me.cboLessThan.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tblStatus.SetColumnSpan(Me.cboLessThan, 2)
        Me.cboLessThan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLessThan.FormattingEnabled = True
        Me.cboLessThan.Items.AddRange(New Object() {"Less than", "Less than or equal to"})
        Me.cboLessThan.Location = New System.Drawing.Point(23, 97)
        Me.cboLessThan.Name = "cboLessThan"
        Me.cboLessThan.Size = New System.Drawing.Size(150, 21)
        Me.cboLessThan.TabIndex = 19
        '
        'nudLessThan
        '
        Me.nudLessThan.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudLessThan.Location = New System.Drawing.Point(179, 97)
        Me.nudLessThan.Maximum = New Decimal(New Integer() {52560000, 0, 0, 0})
        Me.nudLessThan.Name = "nudLessThan"
        Me.nudLessThan.Size = New System.Drawing.Size(46, 21)
        Me.nudLessThan.TabIndex = 20
        Me.nudLessThan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLessThan.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblGreaterThan
        '
        Me.lblGreaterThan.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblGreaterThan.Location = New System.Drawing.Point(231, 101)
        Me.lblGreaterThan.Name = "lblGreaterThan"
        Me.lblGreaterThan.Size = New System.Drawing.Size(29, 13)
        Me.lblGreaterThan.TabIndex = 21
        Me.lblGreaterThan.Text = "min"
        Me.lblGreaterThan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPhotosOnly
        '
        Me.chkPhotosOnly.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPhotosOnly.AutoSize = True
        Me.tblStatus.SetColumnSpan(Me.chkPhotosOnly, 2)
        Me.chkPhotosOnly.Location = New System.Drawing.Point(118, 18)
        Me.chkPhotosOnly.Name = "chkPhotosOnly"
        Me.chkPhotosOnly.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.chkPhotosOnly.Size = New System.Drawing.Size(107, 17)
        Me.chkPhotosOnly.TabIndex = 22
        Me.chkPhotosOnly.Text = "with photos only"
        Me.chkPhotosOnly.UseVisualStyleBackColor = True
        Me.chkPhotosOnly.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.LightSteelBlue
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.NullValue = "----"
        DataGridViewCellStyle13.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 20)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridView1.RowHeadersWidth = 30
        Me.DataGridView1.Size = New System.Drawing.Size(194, 77)
        Me.DataGridView1.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1073, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Locations"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridView2, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.LightSteelBlue
        Me.DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.NullValue = "----"
        DataGridViewCellStyle17.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(3, 20)
        Me.DataGridView2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.DataGridView2.Name = "DataGridView2"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridView2.RowHeadersWidth = 30
        Me.DataGridView2.Size = New System.Drawing.Size(194, 77)
        Me.DataGridView2.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1079, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Locations"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LoadTracksTables
        '
        Me.LoadTracksTables.WorkerReportsProgress = True
        '
        'UpdateStatusAndFilterWorker
        '
        Me.UpdateStatusAndFilterWorker.WorkerSupportsCancellation = True
        '
        'UpdateStatusWorker
        '
        Me.UpdateStatusWorker.WorkerSupportsCancellation = True
        '
        'LoadRoutesTables
        '
        Me.LoadRoutesTables.WorkerReportsProgress = True
        '
        'LoadDatesTables
        '
        Me.LoadDatesTables.WorkerReportsProgress = True
        '
        'LoadPhotos
        '
        Me.LoadPhotos.WorkerReportsProgress = True
        Me.LoadPhotos.WorkerSupportsCancellation = True
        '
        'GeotagPhotos
        '
        Me.GeotagPhotos.WorkerReportsProgress = True
        Me.GeotagPhotos.WorkerSupportsCancellation = True
        '
        'FormLocations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1177, 730)
        Me.Controls.Add(Me.tblLocations)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormLocations"
        Me.Text = "FormLocations"
        Me.tblLocations.ResumeLayout(False)
        Me.tblLocations.PerformLayout()
        Me.tblPhotos.ResumeLayout(False)
        Me.tblPhotos.PerformLayout()
        Me.tblPhotoDirectory.ResumeLayout(False)
        Me.StatusStripSummary.ResumeLayout(False)
        Me.StatusStripSummary.PerformLayout()
        Me.tabLocations.ResumeLayout(False)
        Me.tpgAll.ResumeLayout(False)
        Me.tblAllLocations.ResumeLayout(False)
        Me.tblAllLocations.PerformLayout()
        Me.tblLocationPhotos.ResumeLayout(False)
        CType(Me.picLocationPhotoPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLocations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgTracks.ResumeLayout(False)
        Me.tblTracks.ResumeLayout(False)
        Me.tblTracks.PerformLayout()
        Me.tblTrackLocationPhotos.ResumeLayout(False)
        CType(Me.picTrackLocationPhotoPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTrackSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTracks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgRoutes.ResumeLayout(False)
        Me.tblRoutes.ResumeLayout(False)
        Me.tblRoutes.PerformLayout()
        Me.tblRouteLocationPhotos.ResumeLayout(False)
        CType(Me.picRouteLocationPhotoPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRouteThreshold.ResumeLayout(False)
        Me.pnlRouteThreshold.PerformLayout()
        Me.FlowLayoutPanelDesc.ResumeLayout(False)
        Me.FlowLayoutPanelDesc.PerformLayout()
        CType(Me.trbarRouteThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvRouteSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvRoutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgDates.ResumeLayout(False)
        Me.tblDates.ResumeLayout(False)
        Me.tblDates.PerformLayout()
        Me.tblDateLocationPhotos.ResumeLayout(False)
        CType(Me.picDateLocationPhotoPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDateSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgProperties.ResumeLayout(False)
        Me.pnlProperties.ResumeLayout(False)
        Me.tblProperties.ResumeLayout(False)
        Me.tblProperties.PerformLayout()
        Me.FlowLayoutPanelTimeZone.ResumeLayout(False)
        Me.FlowLayoutPanelTimeZone.PerformLayout()
        Me.grpFilters.ResumeLayout(False)
        Me.grpFilters.PerformLayout()
        Me.pnlFilters.ResumeLayout(False)
        Me.pnlFilters.PerformLayout()
        Me.tblFilters.ResumeLayout(False)
        Me.tblFilters.PerformLayout()
        Me.tblRecordNumber.ResumeLayout(False)
        Me.tblRecordNumber.PerformLayout()
        CType(Me.nudRecordNumGtorLT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRecordNumGT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRecordNumLT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblTemperature.ResumeLayout(False)
        Me.tblTemperature.PerformLayout()
        CType(Me.nudTempGTorLT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTempGT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTempLT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblDateRange.ResumeLayout(False)
        Me.tblDateRange.PerformLayout()
        Me.tblStatus.ResumeLayout(False)
        Me.tblStatus.PerformLayout()
        CType(Me.nudGreaterThanOrLessThan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGreaterThan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLessThan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
