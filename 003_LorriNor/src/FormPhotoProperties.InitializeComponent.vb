Partial Class FormPhotoProperties
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPhotoProperties))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblLocationPhotoPreview = New System.Windows.Forms.Label
        Me.picPhotoPreview = New System.Windows.Forms.PictureBox
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.ToolStripBtnOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnAddImage = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnRemoveAllImages = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnRemoveImage = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnBrowsePhotos = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnAdjustDates = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripBtnImportGPSLogFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnRemoveGPSLogFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnMatchPhotosWithLogFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripBtnExportGoogleEarth = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnGeotag = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnRemoveGeotags = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelPhotos = New System.Windows.Forms.ToolStripStatusLabel
        Me.tabPhotoProperties = New System.Windows.Forms.TabControl
        Me.tpgPhotos = New System.Windows.Forms.TabPage
        Me.dgvPhotos = New System.Windows.Forms.DataGridView
        Me.tpgTracks = New System.Windows.Forms.TabPage
        Me.tblTracks = New System.Windows.Forms.TableLayoutPanel
        Me.dgvTrackSummary = New System.Windows.Forms.DataGridView
        Me.dgvTracks = New System.Windows.Forms.DataGridView
        Me.lblLocations = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LoadPhotos = New System.ComponentModel.BackgroundWorker
        Me.AdustPhotoDates = New System.ComponentModel.BackgroundWorker
        Me.RemoveGeotags = New System.ComponentModel.BackgroundWorker
        Me.LoadLocationsTable = New System.ComponentModel.BackgroundWorker
        Me.MatchPhotos = New System.ComponentModel.BackgroundWorker
        Me.GeotagPhotos = New System.ComponentModel.BackgroundWorker
        Me.ExportFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.picPhotoPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.tabPhotoProperties.SuspendLayout()
        Me.tpgPhotos.SuspendLayout()
        CType(Me.dgvPhotos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgTracks.SuspendLayout()
        Me.tblTracks.SuspendLayout()
        CType(Me.dgvTrackSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTracks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblLocationPhotoPreview, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.picPhotoPreview, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.StatusStrip1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.tabPhotoProperties, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1016, 731)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblLocationPhotoPreview
        '
        Me.lblLocationPhotoPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLocationPhotoPreview.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblLocationPhotoPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLocationPhotoPreview.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationPhotoPreview.Location = New System.Drawing.Point(3, 0)
        Me.lblLocationPhotoPreview.Margin = New System.Windows.Forms.Padding(3, 0, 1, 1)
        Me.lblLocationPhotoPreview.Name = "lblLocationPhotoPreview"
        Me.lblLocationPhotoPreview.Size = New System.Drawing.Size(180, 21)
        Me.lblLocationPhotoPreview.TabIndex = 11
        Me.lblLocationPhotoPreview.Text = "Photo Preview"
        Me.lblLocationPhotoPreview.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picPhotoPreview
        '
        Me.picPhotoPreview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.picPhotoPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPhotoPreview.Location = New System.Drawing.Point(3, 22)
        Me.picPhotoPreview.Margin = New System.Windows.Forms.Padding(3, 0, 1, 0)
        Me.picPhotoPreview.Name = "picPhotoPreview"
        Me.picPhotoPreview.Size = New System.Drawing.Size(180, 175)
        Me.picPhotoPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPhotoPreview.TabIndex = 10
        Me.picPhotoPreview.TabStop = False
        '
        'ToolStrip
        '
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(33, 33)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripBtnOpen, Me.ToolStripBtnAddImage, Me.ToolStripBtnRemoveAllImages, Me.ToolStripBtnRemoveImage, Me.ToolStripBtnBrowsePhotos, Me.ToolStripBtnAdjustDates, Me.ToolStripSeparator2, Me.ToolStripBtnImportGPSLogFile, Me.ToolStripBtnRemoveGPSLogFile, Me.ToolStripBtnMatchPhotosWithLogFile, Me.ToolStripSeparator3, Me.ToolStripBtnExportGoogleEarth, Me.ToolStripBtnGeotag, Me.ToolStripBtnRemoveGeotags})
        Me.ToolStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip.Location = New System.Drawing.Point(0, 197)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip.Size = New System.Drawing.Size(184, 512)
        Me.ToolStrip.Stretch = True
        Me.ToolStrip.TabIndex = 9
        Me.ToolStrip.Text = "ToolStrip"
        '
        'ToolStripBtnOpen
        '
        Me.ToolStripBtnOpen.AutoSize = False
        Me.ToolStripBtnOpen.Image = CType(resources.GetObject("ToolStripBtnOpen.Image"), System.Drawing.Image)
        Me.ToolStripBtnOpen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnOpen.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnOpen.Name = "ToolStripBtnOpen"
        Me.ToolStripBtnOpen.Size = New System.Drawing.Size(183, 37)
        Me.ToolStripBtnOpen.Text = "&Add all photos from a folder"
        Me.ToolStripBtnOpen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripBtnAddImage
        '
        Me.ToolStripBtnAddImage.Image = CType(resources.GetObject("ToolStripBtnAddImage.Image"), System.Drawing.Image)
        Me.ToolStripBtnAddImage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnAddImage.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnAddImage.Name = "ToolStripBtnAddImage"
        Me.ToolStripBtnAddImage.Size = New System.Drawing.Size(183, 37)
        Me.ToolStripBtnAddImage.Text = "Add &photo"
        '
        'ToolStripBtnRemoveAllImages
        '
        Me.ToolStripBtnRemoveAllImages.Enabled = False
        Me.ToolStripBtnRemoveAllImages.Image = CType(resources.GetObject("ToolStripBtnRemoveAllImages.Image"), System.Drawing.Image)
        Me.ToolStripBtnRemoveAllImages.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnRemoveAllImages.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnRemoveAllImages.Name = "ToolStripBtnRemoveAllImages"
        Me.ToolStripBtnRemoveAllImages.Size = New System.Drawing.Size(183, 37)
        Me.ToolStripBtnRemoveAllImages.Text = "&Remove all photos"
        '
        'ToolStripBtnRemoveImage
        '
        Me.ToolStripBtnRemoveImage.Enabled = False
        Me.ToolStripBtnRemoveImage.Image = CType(resources.GetObject("ToolStripBtnRemoveImage.Image"), System.Drawing.Image)
        Me.ToolStripBtnRemoveImage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnRemoveImage.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnRemoveImage.Name = "ToolStripBtnRemoveImage"
        Me.ToolStripBtnRemoveImage.Size = New System.Drawing.Size(183, 37)
        Me.ToolStripBtnRemoveImage.Text = "Remove &selected photo"
        '
        'ToolStripBtnBrowsePhotos
        '
        Me.ToolStripBtnBrowsePhotos.Enabled = False
        Me.ToolStripBtnBrowsePhotos.Image = CType(resources.GetObject("ToolStripBtnBrowsePhotos.Image"), System.Drawing.Image)
        Me.ToolStripBtnBrowsePhotos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnBrowsePhotos.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnBrowsePhotos.Name = "ToolStripBtnBrowsePhotos"
        Me.ToolStripBtnBrowsePhotos.Size = New System.Drawing.Size(183, 37)
        Me.ToolStripBtnBrowsePhotos.Text = "&Browse photos"
        '
        'ToolStripBtnAdjustDates
        '
        Me.ToolStripBtnAdjustDates.Enabled = False
        Me.ToolStripBtnAdjustDates.Image = CType(resources.GetObject("ToolStripBtnAdjustDates.Image"), System.Drawing.Image)
        Me.ToolStripBtnAdjustDates.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnAdjustDates.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnAdjustDates.Name = "ToolStripBtnAdjustDates"
        Me.ToolStripBtnAdjustDates.Size = New System.Drawing.Size(183, 37)
        Me.ToolStripBtnAdjustDates.Text = "Adjust all &Date/Times"
        Me.ToolStripBtnAdjustDates.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnAdjustDates.ToolTipText = "Adjust all Dates"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(183, 6)
        '
        'ToolStripBtnImportGPSLogFile
        '
        Me.ToolStripBtnImportGPSLogFile.Image = CType(resources.GetObject("ToolStripBtnImportGPSLogFile.Image"), System.Drawing.Image)
        Me.ToolStripBtnImportGPSLogFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnImportGPSLogFile.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripBtnImportGPSLogFile.Name = "ToolStripBtnImportGPSLogFile"
        Me.ToolStripBtnImportGPSLogFile.Size = New System.Drawing.Size(183, 37)
        Me.ToolStripBtnImportGPSLogFile.Text = "&Open GPS log file"
        Me.ToolStripBtnImportGPSLogFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripBtnRemoveGPSLogFile
        '
        Me.ToolStripBtnRemoveGPSLogFile.Enabled = False
        Me.ToolStripBtnRemoveGPSLogFile.Image = CType(resources.GetObject("ToolStripBtnRemoveGPSLogFile.Image"), System.Drawing.Image)
        Me.ToolStripBtnRemoveGPSLogFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnRemoveGPSLogFile.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripBtnRemoveGPSLogFile.Name = "ToolStripBtnRemoveGPSLogFile"
        Me.ToolStripBtnRemoveGPSLogFile.Size = New System.Drawing.Size(183, 37)
        Me.ToolStripBtnRemoveGPSLogFile.Text = "Remove GPS log &file"
        Me.ToolStripBtnRemoveGPSLogFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripBtnMatchPhotosWithLogFile
        '
        Me.ToolStripBtnMatchPhotosWithLogFile.Enabled = False
        Me.ToolStripBtnMatchPhotosWithLogFile.Image = CType(resources.GetObject("ToolStripBtnMatchPhotosWithLogFile.Image"), System.Drawing.Image)
        Me.ToolStripBtnMatchPhotosWithLogFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnMatchPhotosWithLogFile.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripBtnMatchPhotosWithLogFile.Name = "ToolStripBtnMatchPhotosWithLogFile"
        Me.ToolStripBtnMatchPhotosWithLogFile.Size = New System.Drawing.Size(183, 37)
        Me.ToolStripBtnMatchPhotosWithLogFile.Text = "&Match photos w/ GPS log file"
        Me.ToolStripBtnMatchPhotosWithLogFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(183, 6)
        '
        'ToolStripBtnExportGoogleEarth
        '
        Me.ToolStripBtnExportGoogleEarth.Enabled = False
        Me.ToolStripBtnExportGoogleEarth.Image = CType(resources.GetObject("ToolStripBtnExportGoogleEarth.Image"), System.Drawing.Image)
        Me.ToolStripBtnExportGoogleEarth.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnExportGoogleEarth.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnExportGoogleEarth.Name = "ToolStripBtnExportGoogleEarth"
        Me.ToolStripBtnExportGoogleEarth.Size = New System.Drawing.Size(183, 37)
        Me.ToolStripBtnExportGoogleEarth.Text = "&Export to Google Earth"
        '
        'ToolStripBtnGeotag
        '
        Me.ToolStripBtnGeotag.Enabled = False
        Me.ToolStripBtnGeotag.Image = CType(resources.GetObject("ToolStripBtnGeotag.Image"), System.Drawing.Image)
        Me.ToolStripBtnGeotag.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnGeotag.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnGeotag.Name = "ToolStripBtnGeotag"
        Me.ToolStripBtnGeotag.Size = New System.Drawing.Size(183, 37)
        Me.ToolStripBtnGeotag.Text = "&Geotag Photos"
        Me.ToolStripBtnGeotag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripBtnRemoveGeotags
        '
        Me.ToolStripBtnRemoveGeotags.Enabled = False
        Me.ToolStripBtnRemoveGeotags.Image = CType(resources.GetObject("ToolStripBtnRemoveGeotags.Image"), System.Drawing.Image)
        Me.ToolStripBtnRemoveGeotags.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripBtnRemoveGeotags.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnRemoveGeotags.Name = "ToolStripBtnRemoveGeotags"
        Me.ToolStripBtnRemoveGeotags.Size = New System.Drawing.Size(183, 37)
        Me.ToolStripBtnRemoveGeotags.Text = "Remove all G&eotags"
        Me.ToolStripBtnRemoveGeotags.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusStrip1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.StatusStrip1, 2)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelPhotos})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 709)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusStrip1.Size = New System.Drawing.Size(1016, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 13
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelPhotos
        '
        Me.ToolStripStatusLabelPhotos.Name = "ToolStripStatusLabelPhotos"
        Me.ToolStripStatusLabelPhotos.Size = New System.Drawing.Size(56, 17)
        Me.ToolStripStatusLabelPhotos.Text = "0 photos"
        '
        'tabPhotoProperties
        '
        Me.tabPhotoProperties.Controls.Add(Me.tpgPhotos)
        Me.tabPhotoProperties.Controls.Add(Me.tpgTracks)
        Me.tabPhotoProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPhotoProperties.Location = New System.Drawing.Point(187, 3)
        Me.tabPhotoProperties.Name = "tabPhotoProperties"
        Me.TableLayoutPanel1.SetRowSpan(Me.tabPhotoProperties, 3)
        Me.tabPhotoProperties.SelectedIndex = 0
        Me.tabPhotoProperties.Size = New System.Drawing.Size(826, 703)
        Me.tabPhotoProperties.TabIndex = 14
        '
        'tpgPhotos
        '
        Me.tpgPhotos.Controls.Add(Me.dgvPhotos)
        Me.tpgPhotos.Location = New System.Drawing.Point(4, 22)
        Me.tpgPhotos.Name = "tpgPhotos"
        Me.tpgPhotos.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgPhotos.Size = New System.Drawing.Size(818, 677)
        Me.tpgPhotos.TabIndex = 0
        Me.tpgPhotos.Text = "Photos"
        Me.tpgPhotos.UseVisualStyleBackColor = True
        '
        'dgvPhotos
        '
        Me.dgvPhotos.AllowUserToAddRows = False
        Me.dgvPhotos.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.dgvPhotos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPhotos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPhotos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvPhotos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.NullValue = "----"
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPhotos.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvPhotos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPhotos.Location = New System.Drawing.Point(3, 3)
        Me.dgvPhotos.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.dgvPhotos.Name = "dgvPhotos"
        Me.dgvPhotos.ReadOnly = True
        Me.dgvPhotos.RowHeadersWidth = 30
        Me.dgvPhotos.Size = New System.Drawing.Size(812, 671)
        Me.dgvPhotos.TabIndex = 13
        '
        'tpgTracks
        '
        Me.tpgTracks.Controls.Add(Me.tblTracks)
        Me.tpgTracks.Location = New System.Drawing.Point(4, 22)
        Me.tpgTracks.Name = "tpgTracks"
        Me.tpgTracks.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTracks.Size = New System.Drawing.Size(818, 677)
        Me.tpgTracks.TabIndex = 2
        Me.tpgTracks.Text = "Tracks"
        Me.tpgTracks.UseVisualStyleBackColor = True
        '
        'tblTracks
        '
        Me.tblTracks.ColumnCount = 2
        Me.tblTracks.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblTracks.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblTracks.Controls.Add(Me.dgvTrackSummary, 0, 0)
        Me.tblTracks.Controls.Add(Me.dgvTracks, 0, 2)
        Me.tblTracks.Controls.Add(Me.lblLocations, 0, 1)
        Me.tblTracks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblTracks.Location = New System.Drawing.Point(3, 3)
        Me.tblTracks.Margin = New System.Windows.Forms.Padding(0)
        Me.tblTracks.Name = "tblTracks"
        Me.tblTracks.Padding = New System.Windows.Forms.Padding(3)
        Me.tblTracks.RowCount = 3
        Me.tblTracks.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblTracks.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblTracks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblTracks.Size = New System.Drawing.Size(812, 671)
        Me.tblTracks.TabIndex = 2
        '
        'dgvTrackSummary
        '
        Me.dgvTrackSummary.AllowUserToAddRows = False
        Me.dgvTrackSummary.AllowUserToDeleteRows = False
        Me.dgvTrackSummary.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.dgvTrackSummary.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvTrackSummary.BackgroundColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.dgvTrackSummary.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvTrackSummary.ColumnHeadersHeight = 21
        Me.dgvTrackSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.tblTracks.SetColumnSpan(Me.dgvTrackSummary, 2)
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.NullValue = "----"
        DataGridViewCellStyle6.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTrackSummary.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgvTrackSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgvTrackSummary.Location = New System.Drawing.Point(6, 6)
        Me.dgvTrackSummary.MaximumSize = New System.Drawing.Size(0, 60)
        Me.dgvTrackSummary.MinimumSize = New System.Drawing.Size(0, 60)
        Me.dgvTrackSummary.Name = "dgvTrackSummary"
        Me.dgvTrackSummary.ReadOnly = True
        Me.dgvTrackSummary.RowHeadersVisible = False
        Me.dgvTrackSummary.RowHeadersWidth = 100
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvTrackSummary.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvTrackSummary.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.dgvTrackSummary.Size = New System.Drawing.Size(800, 60)
        Me.dgvTrackSummary.TabIndex = 5
        Me.dgvTrackSummary.Visible = False
        '
        'dgvTracks
        '
        Me.dgvTracks.AllowUserToAddRows = False
        Me.dgvTracks.AllowUserToDeleteRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.dgvTracks.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvTracks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvTracks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTracks.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvTracks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTracks.Location = New System.Drawing.Point(6, 96)
        Me.dgvTracks.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        Me.dgvTracks.Name = "dgvTracks"
        Me.dgvTracks.ReadOnly = True
        Me.dgvTracks.RowHeadersWidth = 30
        Me.dgvTracks.Size = New System.Drawing.Size(800, 566)
        Me.dgvTracks.TabIndex = 3
        '
        'lblLocations
        '
        Me.lblLocations.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblLocations.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLocations.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLocations.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocations.Location = New System.Drawing.Point(6, 75)
        Me.lblLocations.Margin = New System.Windows.Forms.Padding(3, 6, 3, 1)
        Me.lblLocations.Name = "lblLocations"
        Me.lblLocations.Size = New System.Drawing.Size(800, 20)
        Me.lblLocations.TabIndex = 0
        Me.lblLocations.Text = "Locations"
        Me.lblLocations.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLocations.Visible = False
        '
        'LoadPhotos
        '
        Me.LoadPhotos.WorkerReportsProgress = True
        Me.LoadPhotos.WorkerSupportsCancellation = True
        '
        'AdustPhotoDates
        '
        Me.AdustPhotoDates.WorkerReportsProgress = True
        '
        'RemoveGeotags
        '
        Me.RemoveGeotags.WorkerReportsProgress = True
        '
        'LoadLocationsTable
        '
        Me.LoadLocationsTable.WorkerReportsProgress = True
        '
        'MatchPhotos
        '
        Me.MatchPhotos.WorkerReportsProgress = True
        Me.MatchPhotos.WorkerSupportsCancellation = True
        '
        'GeotagPhotos
        '
        Me.GeotagPhotos.WorkerReportsProgress = True
        Me.GeotagPhotos.WorkerSupportsCancellation = True
        '
        'ExportFileDialog1
        '
        Me.ExportFileDialog1.OverwritePrompt = False
        Me.ExportFileDialog1.SupportMultiDottedExtensions = True
        '
        'FormPhotoProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 731)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormPhotoProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Adjust Photo Properties"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.picPhotoPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.tabPhotoProperties.ResumeLayout(False)
        Me.tpgPhotos.ResumeLayout(False)
        CType(Me.dgvPhotos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgTracks.ResumeLayout(False)
        Me.tblTracks.ResumeLayout(False)
        CType(Me.dgvTrackSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTracks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
