<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPhotoViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPhotoViewer))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tabImageView = New System.Windows.Forms.TabControl()
        Me.tpgSingleView = New System.Windows.Forms.TabPage()
        Me.tblSingleView = New System.Windows.Forms.TableLayoutPanel()
        Me.picSingleView = New ZalreRia.ZoomPictureBox()
        Me.tpgListView = New System.Windows.Forms.TabPage()
        Me.SplitContainerListView = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.picListView = New ZalreRia.ZoomPictureBox()
        Me.dgvPhotos = New System.Windows.Forms.DataGridView()
        Me.StatusStripListView = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelNumPhotos = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tpgFilmstripView = New System.Windows.Forms.TabPage()
        Me.tblFilmstripView = New System.Windows.Forms.TableLayoutPanel()
        Me.picFilmstripView = New ZalreRia.ZoomPictureBox()
        Me.tpgThumbnailView = New System.Windows.Forms.TabPage()
        Me.ThumbnailPanel1 = New ZalreRia.ThumbnailPanel()
        Me.FilmstripViewLoader = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSingleViewPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnSingleViewNext = New System.Windows.Forms.ToolStripButton()
        Me.lblPhotoName = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripPictureNav = New System.Windows.Forms.ToolStrip()
        Me.ToolStripComboBoxZoom = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButtonZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonActualSize = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonFit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusStripPhotoProperties = New System.Windows.Forms.StatusStrip()
        Me.lblDatePictureTaken = New System.Windows.Forms.ToolStripLabel()
        Me.lblLatitude = New System.Windows.Forms.ToolStripLabel()
        Me.lblLongitude = New System.Windows.Forms.ToolStripLabel()
        Me.lblAltitude = New System.Windows.Forms.ToolStripLabel()
        Me.lblCourse = New System.Windows.Forms.ToolStripLabel()
        Me.lblMapLink = New System.Windows.Forms.ToolStripLabel()
        Me.FlowLayoutPanelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanelViewOptions = New System.Windows.Forms.FlowLayoutPanel()
        Me.optAllPhotos = New System.Windows.Forms.RadioButton()
        Me.optFilteredPhotos = New System.Windows.Forms.RadioButton()
        Me.btnExportToGoogleEarth = New System.Windows.Forms.Button()
        Me.ListViewLoader = New System.ComponentModel.BackgroundWorker()
        Me.InitiliazeSingleViewAll = New System.ComponentModel.BackgroundWorker()
        Me.InitializeFormWorker = New System.ComponentModel.BackgroundWorker()
        Me.InitializeSingleViewFiltered = New System.ComponentModel.BackgroundWorker()
        Me.InitializeSingleView = New System.ComponentModel.BackgroundWorker()
        Me.ThumbnailViewLoader = New System.ComponentModel.BackgroundWorker()
        Me.ExportFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FilmStrip1 = New ZalreRia.PictureFilmstrip()
        Me.LoadAllOtherPictureBoxes = New System.ComponentModel.BackgroundWorker()
        Me.tabImageView.SuspendLayout()
        Me.tpgSingleView.SuspendLayout()
        Me.tblSingleView.SuspendLayout()
        Me.tpgListView.SuspendLayout()
        Me.SplitContainerListView.Panel1.SuspendLayout()
        Me.SplitContainerListView.Panel2.SuspendLayout()
        Me.SplitContainerListView.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgvPhotos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStripListView.SuspendLayout()
        Me.tpgFilmstripView.SuspendLayout()
        Me.tblFilmstripView.SuspendLayout()
        Me.tpgThumbnailView.SuspendLayout()
        Me.ToolStripPictureNav.SuspendLayout()
        Me.StatusStripPhotoProperties.SuspendLayout()
        Me.FlowLayoutPanelHeader.SuspendLayout()
        Me.FlowLayoutPanelViewOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageList1.Images.SetKeyName(0, "view_single.png")
        Me.ImageList1.Images.SetKeyName(1, "view_list.png")
        Me.ImageList1.Images.SetKeyName(2, "view_film.png")
        Me.ImageList1.Images.SetKeyName(3, "view_thumbnail.png")
        '
        'tabImageView
        '
        Me.tabImageView.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tabImageView.Controls.Add(Me.tpgSingleView)
        Me.tabImageView.Controls.Add(Me.tpgListView)
        Me.tabImageView.Controls.Add(Me.tpgFilmstripView)
        Me.tabImageView.Controls.Add(Me.tpgThumbnailView)
        Me.tabImageView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabImageView.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabImageView.ImageList = Me.ImageList1
        Me.tabImageView.Location = New System.Drawing.Point(0, 45)
        Me.tabImageView.Name = "tabImageView"
        Me.tabImageView.SelectedIndex = 0
        Me.tabImageView.Size = New System.Drawing.Size(1012, 393)
        Me.tabImageView.TabIndex = 14
        Me.tabImageView.TabStop = False
        '
        'tpgSingleView
        '
        Me.tpgSingleView.AutoScroll = True
        Me.tpgSingleView.Controls.Add(Me.tblSingleView)
        Me.tpgSingleView.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpgSingleView.ImageIndex = 0
        Me.tpgSingleView.Location = New System.Drawing.Point(4, 26)
        Me.tpgSingleView.Name = "tpgSingleView"
        Me.tpgSingleView.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.tpgSingleView.Size = New System.Drawing.Size(1004, 363)
        Me.tpgSingleView.TabIndex = 0
        Me.tpgSingleView.Text = "Single View"
        Me.tpgSingleView.UseVisualStyleBackColor = True
        '
        'tblSingleView
        '
        Me.tblSingleView.ColumnCount = 1
        Me.tblSingleView.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSingleView.Controls.Add(Me.picSingleView, 0, 0)
        Me.tblSingleView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblSingleView.Location = New System.Drawing.Point(0, 3)
        Me.tblSingleView.Margin = New System.Windows.Forms.Padding(0)
        Me.tblSingleView.Name = "tblSingleView"
        Me.tblSingleView.RowCount = 1
        Me.tblSingleView.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSingleView.Size = New System.Drawing.Size(1004, 357)
        Me.tblSingleView.TabIndex = 0
        '
        'picSingleView
        '
        Me.picSingleView.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picSingleView.AutoScroll = True
        Me.picSingleView.Image = Nothing
        Me.picSingleView.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.picSingleView.Location = New System.Drawing.Point(52, 23)
        Me.picSingleView.Name = "picSingleView"
        Me.picSingleView.Size = New System.Drawing.Size(900, 310)
        Me.picSingleView.TabIndex = 0
        Me.picSingleView.Text = "ZoomPictureBox1"
        Me.picSingleView.Zoom = 1.0!
        '
        'tpgListView
        '
        Me.tpgListView.AutoScroll = True
        Me.tpgListView.Controls.Add(Me.SplitContainerListView)
        Me.tpgListView.Controls.Add(Me.StatusStripListView)
        Me.tpgListView.ImageIndex = 1
        Me.tpgListView.Location = New System.Drawing.Point(4, 26)
        Me.tpgListView.Name = "tpgListView"
        Me.tpgListView.Size = New System.Drawing.Size(1004, 363)
        Me.tpgListView.TabIndex = 2
        Me.tpgListView.Text = "List View"
        Me.tpgListView.UseVisualStyleBackColor = True
        '
        'SplitContainerListView
        '
        Me.SplitContainerListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerListView.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerListView.Name = "SplitContainerListView"
        Me.SplitContainerListView.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerListView.Panel1
        '
        Me.SplitContainerListView.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainerListView.Panel2
        '
        Me.SplitContainerListView.Panel2.Controls.Add(Me.dgvPhotos)
        Me.SplitContainerListView.Size = New System.Drawing.Size(1004, 363)
        Me.SplitContainerListView.SplitterDistance = 205
        Me.SplitContainerListView.SplitterWidth = 8
        Me.SplitContainerListView.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.picListView, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1004, 205)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'picListView
        '
        Me.picListView.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picListView.AutoScroll = True
        Me.picListView.Image = Nothing
        Me.picListView.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.picListView.Location = New System.Drawing.Point(52, 3)
        Me.picListView.Name = "picListView"
        Me.picListView.Size = New System.Drawing.Size(900, 199)
        Me.picListView.TabIndex = 1
        Me.picListView.Text = "ZoomPictureBox1"
        Me.picListView.Zoom = 1.0!
        '
        'dgvPhotos
        '
        Me.dgvPhotos.AllowUserToAddRows = False
        Me.dgvPhotos.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.dgvPhotos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvPhotos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPhotos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.NullValue = "----"
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPhotos.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvPhotos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPhotos.Location = New System.Drawing.Point(0, 0)
        Me.dgvPhotos.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.dgvPhotos.Name = "dgvPhotos"
        Me.dgvPhotos.ReadOnly = True
        Me.dgvPhotos.RowHeadersWidth = 30
        Me.dgvPhotos.Size = New System.Drawing.Size(1004, 150)
        Me.dgvPhotos.TabIndex = 13
        '
        'StatusStripListView
        '
        Me.StatusStripListView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelNumPhotos})
        Me.StatusStripListView.Location = New System.Drawing.Point(0, 410)
        Me.StatusStripListView.Name = "StatusStripListView"
        Me.StatusStripListView.Size = New System.Drawing.Size(1004, 22)
        Me.StatusStripListView.SizingGrip = False
        Me.StatusStripListView.TabIndex = 1
        Me.StatusStripListView.Text = "StatusStrip1"
        Me.StatusStripListView.Visible = False
        '
        'ToolStripStatusLabelNumPhotos
        '
        Me.ToolStripStatusLabelNumPhotos.Name = "ToolStripStatusLabelNumPhotos"
        Me.ToolStripStatusLabelNumPhotos.Size = New System.Drawing.Size(27, 17)
        Me.ToolStripStatusLabelNumPhotos.Text = "     "
        '
        'tpgFilmstripView
        '
        Me.tpgFilmstripView.AutoScroll = True
        Me.tpgFilmstripView.Controls.Add(Me.tblFilmstripView)
        Me.tpgFilmstripView.ImageIndex = 2
        Me.tpgFilmstripView.Location = New System.Drawing.Point(4, 26)
        Me.tpgFilmstripView.Name = "tpgFilmstripView"
        Me.tpgFilmstripView.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgFilmstripView.Size = New System.Drawing.Size(1004, 363)
        Me.tpgFilmstripView.TabIndex = 1
        Me.tpgFilmstripView.Text = "Filmstrip View"
        Me.tpgFilmstripView.UseVisualStyleBackColor = True
        '
        'tblFilmstripView
        '
        Me.tblFilmstripView.ColumnCount = 1
        Me.tblFilmstripView.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblFilmstripView.Controls.Add(Me.picFilmstripView, 0, 0)
        Me.tblFilmstripView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblFilmstripView.Location = New System.Drawing.Point(3, 3)
        Me.tblFilmstripView.Name = "tblFilmstripView"
        Me.tblFilmstripView.RowCount = 1
        Me.tblFilmstripView.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblFilmstripView.Size = New System.Drawing.Size(998, 357)
        Me.tblFilmstripView.TabIndex = 0
        '
        'picFilmstripView
        '
        Me.picFilmstripView.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picFilmstripView.AutoScroll = True
        Me.picFilmstripView.Image = Nothing
        Me.picFilmstripView.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.picFilmstripView.Location = New System.Drawing.Point(49, 23)
        Me.picFilmstripView.Name = "picFilmstripView"
        Me.picFilmstripView.Size = New System.Drawing.Size(900, 310)
        Me.picFilmstripView.TabIndex = 1
        Me.picFilmstripView.Text = "ZoomPictureBox1"
        Me.picFilmstripView.Zoom = 1.0!
        '
        'tpgThumbnailView
        '
        Me.tpgThumbnailView.AutoScroll = True
        Me.tpgThumbnailView.Controls.Add(Me.ThumbnailPanel1)
        Me.tpgThumbnailView.ImageIndex = 3
        Me.tpgThumbnailView.Location = New System.Drawing.Point(4, 26)
        Me.tpgThumbnailView.Name = "tpgThumbnailView"
        Me.tpgThumbnailView.Size = New System.Drawing.Size(1004, 363)
        Me.tpgThumbnailView.TabIndex = 3
        Me.tpgThumbnailView.Text = "Thumbnail View"
        Me.tpgThumbnailView.UseVisualStyleBackColor = True
        '
        'ThumbnailPanel1
        '
        Me.ThumbnailPanel1.AutoScroll = True
        Me.ThumbnailPanel1.DateTimeFormat = ""
        Me.ThumbnailPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThumbnailPanel1.Location = New System.Drawing.Point(0, 0)
        Me.ThumbnailPanel1.Name = "ThumbnailPanel1"
        Me.ThumbnailPanel1.SelectedIndex = -1
        Me.ThumbnailPanel1.Size = New System.Drawing.Size(1004, 363)
        Me.ThumbnailPanel1.TabIndex = 0
        '
        'FilmstripViewLoader
        '
        Me.FilmstripViewLoader.WorkerReportsProgress = True
        Me.FilmstripViewLoader.WorkerSupportsCancellation = True
        '
        'btnSingleViewPrev
        '
        Me.btnSingleViewPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSingleViewPrev.Enabled = False
        Me.btnSingleViewPrev.Image = CType(resources.GetObject("btnSingleViewPrev.Image"), System.Drawing.Image)
        Me.btnSingleViewPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSingleViewPrev.Name = "btnSingleViewPrev"
        Me.btnSingleViewPrev.Size = New System.Drawing.Size(23, 22)
        Me.btnSingleViewPrev.ToolTipText = "Previous"
        '
        'btnSingleViewNext
        '
        Me.btnSingleViewNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSingleViewNext.Enabled = False
        Me.btnSingleViewNext.Image = CType(resources.GetObject("btnSingleViewNext.Image"), System.Drawing.Image)
        Me.btnSingleViewNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSingleViewNext.Name = "btnSingleViewNext"
        Me.btnSingleViewNext.Size = New System.Drawing.Size(23, 22)
        Me.btnSingleViewNext.Text = "ToolStripButton2"
        Me.btnSingleViewNext.ToolTipText = "Next"
        '
        'lblPhotoName
        '
        Me.lblPhotoName.AutoSize = False
        Me.lblPhotoName.Name = "lblPhotoName"
        Me.lblPhotoName.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.lblPhotoName.Size = New System.Drawing.Size(175, 22)
        Me.lblPhotoName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripPictureNav
        '
        Me.ToolStripPictureNav.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStripPictureNav.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripPictureNav.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSingleViewPrev, Me.btnSingleViewNext, Me.lblPhotoName, Me.ToolStripComboBoxZoom, Me.ToolStripButtonZoomOut, Me.ToolStripButtonZoomIn, Me.ToolStripButtonActualSize, Me.ToolStripButtonFit, Me.ToolStripSeparator1})
        Me.ToolStripPictureNav.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStripPictureNav.Location = New System.Drawing.Point(0, 460)
        Me.ToolStripPictureNav.Name = "ToolStripPictureNav"
        Me.ToolStripPictureNav.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripPictureNav.Size = New System.Drawing.Size(1012, 25)
        Me.ToolStripPictureNav.Stretch = True
        Me.ToolStripPictureNav.TabIndex = 7
        Me.ToolStripPictureNav.Text = "ToolStrip1"
        '
        'ToolStripComboBoxZoom
        '
        Me.ToolStripComboBoxZoom.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripComboBoxZoom.AutoSize = False
        Me.ToolStripComboBoxZoom.DropDownHeight = 200
        Me.ToolStripComboBoxZoom.IntegralHeight = False
        Me.ToolStripComboBoxZoom.Items.AddRange(New Object() {"800%", "400%", "200%", "150%", "100%", "50%", "25%", "12%", "Best Fit"})
        Me.ToolStripComboBoxZoom.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripComboBoxZoom.Name = "ToolStripComboBoxZoom"
        Me.ToolStripComboBoxZoom.Size = New System.Drawing.Size(58, 22)
        Me.ToolStripComboBoxZoom.Text = "800%"
        Me.ToolStripComboBoxZoom.ToolTipText = "Zoom Percentage"
        '
        'ToolStripButtonZoomOut
        '
        Me.ToolStripButtonZoomOut.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonZoomOut.Image = CType(resources.GetObject("ToolStripButtonZoomOut.Image"), System.Drawing.Image)
        Me.ToolStripButtonZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonZoomOut.Name = "ToolStripButtonZoomOut"
        Me.ToolStripButtonZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonZoomOut.Text = "ToolStripButton1"
        Me.ToolStripButtonZoomOut.ToolTipText = "Zoom Out (-)"
        '
        'ToolStripButtonZoomIn
        '
        Me.ToolStripButtonZoomIn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonZoomIn.Image = CType(resources.GetObject("ToolStripButtonZoomIn.Image"), System.Drawing.Image)
        Me.ToolStripButtonZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonZoomIn.Name = "ToolStripButtonZoomIn"
        Me.ToolStripButtonZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonZoomIn.Text = "ToolStripButton1"
        Me.ToolStripButtonZoomIn.ToolTipText = "Zoom In (+)"
        '
        'ToolStripButtonActualSize
        '
        Me.ToolStripButtonActualSize.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonActualSize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonActualSize.Name = "ToolStripButtonActualSize"
        Me.ToolStripButtonActualSize.Size = New System.Drawing.Size(70, 22)
        Me.ToolStripButtonActualSize.Text = "Actual Size"
        Me.ToolStripButtonActualSize.ToolTipText = "Actual Size (Ctrl+A)"
        '
        'ToolStripButtonFit
        '
        Me.ToolStripButtonFit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonFit.Checked = True
        Me.ToolStripButtonFit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButtonFit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonFit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFit.Name = "ToolStripButtonFit"
        Me.ToolStripButtonFit.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripButtonFit.Text = " Best Fit "
        Me.ToolStripButtonFit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButtonFit.ToolTipText = "Best Fit (Ctrl+B)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'StatusStripPhotoProperties
        '
        Me.StatusStripPhotoProperties.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblDatePictureTaken, Me.lblLatitude, Me.lblLongitude, Me.lblAltitude, Me.lblCourse, Me.lblMapLink})
        Me.StatusStripPhotoProperties.Location = New System.Drawing.Point(0, 438)
        Me.StatusStripPhotoProperties.Name = "StatusStripPhotoProperties"
        Me.StatusStripPhotoProperties.Size = New System.Drawing.Size(1012, 22)
        Me.StatusStripPhotoProperties.SizingGrip = False
        Me.StatusStripPhotoProperties.TabIndex = 17
        Me.StatusStripPhotoProperties.Text = "StatusStrip1"
        '
        'lblDatePictureTaken
        '
        Me.lblDatePictureTaken.AutoSize = False
        Me.lblDatePictureTaken.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblDatePictureTaken.Margin = New System.Windows.Forms.Padding(0, 1, 20, 2)
        Me.lblDatePictureTaken.Name = "lblDatePictureTaken"
        Me.lblDatePictureTaken.Size = New System.Drawing.Size(75, 19)
        Me.lblDatePictureTaken.Text = "Date Taken:"
        Me.lblDatePictureTaken.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLatitude
        '
        Me.lblLatitude.AutoSize = False
        Me.lblLatitude.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblLatitude.Margin = New System.Windows.Forms.Padding(0, 1, 20, 2)
        Me.lblLatitude.Name = "lblLatitude"
        Me.lblLatitude.Size = New System.Drawing.Size(103, 19)
        Me.lblLatitude.Text = "Lat: "
        Me.lblLatitude.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLongitude
        '
        Me.lblLongitude.AutoSize = False
        Me.lblLongitude.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblLongitude.Margin = New System.Windows.Forms.Padding(0, 1, 20, 2)
        Me.lblLongitude.Name = "lblLongitude"
        Me.lblLongitude.Size = New System.Drawing.Size(103, 19)
        Me.lblLongitude.Text = "Lon:"
        Me.lblLongitude.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAltitude
        '
        Me.lblAltitude.AutoSize = False
        Me.lblAltitude.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblAltitude.Margin = New System.Windows.Forms.Padding(0, 1, 20, 2)
        Me.lblAltitude.Name = "lblAltitude"
        Me.lblAltitude.Size = New System.Drawing.Size(96, 19)
        Me.lblAltitude.Text = "Alt: "
        Me.lblAltitude.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCourse
        '
        Me.lblCourse.AutoSize = False
        Me.lblCourse.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblCourse.Margin = New System.Windows.Forms.Padding(0, 1, 20, 2)
        Me.lblCourse.Name = "lblCourse"
        Me.lblCourse.Size = New System.Drawing.Size(96, 19)
        Me.lblCourse.Text = "Course: "
        Me.lblCourse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMapLink
        '
        Me.lblMapLink.IsLink = True
        Me.lblMapLink.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMapLink.Name = "lblMapLink"
        Me.lblMapLink.Size = New System.Drawing.Size(46, 22)
        Me.lblMapLink.Text = "Maplink"
        Me.lblMapLink.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FlowLayoutPanelHeader
        '
        Me.FlowLayoutPanelHeader.AutoSize = True
        Me.FlowLayoutPanelHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelHeader.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FlowLayoutPanelHeader.Controls.Add(Me.FlowLayoutPanelViewOptions)
        Me.FlowLayoutPanelHeader.Controls.Add(Me.btnExportToGoogleEarth)
        Me.FlowLayoutPanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanelHeader.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FlowLayoutPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanelHeader.Name = "FlowLayoutPanelHeader"
        Me.FlowLayoutPanelHeader.Padding = New System.Windows.Forms.Padding(3, 6, 0, 6)
        Me.FlowLayoutPanelHeader.Size = New System.Drawing.Size(1012, 45)
        Me.FlowLayoutPanelHeader.TabIndex = 18
        '
        'FlowLayoutPanelViewOptions
        '
        Me.FlowLayoutPanelViewOptions.AutoSize = True
        Me.FlowLayoutPanelViewOptions.Controls.Add(Me.optAllPhotos)
        Me.FlowLayoutPanelViewOptions.Controls.Add(Me.optFilteredPhotos)
        Me.FlowLayoutPanelViewOptions.Location = New System.Drawing.Point(6, 9)
        Me.FlowLayoutPanelViewOptions.Name = "FlowLayoutPanelViewOptions"
        Me.FlowLayoutPanelViewOptions.Size = New System.Drawing.Size(404, 23)
        Me.FlowLayoutPanelViewOptions.TabIndex = 19
        '
        'optAllPhotos
        '
        Me.optAllPhotos.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optAllPhotos.AutoSize = True
        Me.optAllPhotos.Checked = True
        Me.optAllPhotos.Location = New System.Drawing.Point(3, 3)
        Me.optAllPhotos.Name = "optAllPhotos"
        Me.optAllPhotos.Size = New System.Drawing.Size(116, 17)
        Me.optAllPhotos.TabIndex = 0
        Me.optAllPhotos.TabStop = True
        Me.optAllPhotos.Text = "&All matched photos"
        Me.optAllPhotos.UseVisualStyleBackColor = True
        '
        'optFilteredPhotos
        '
        Me.optFilteredPhotos.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optFilteredPhotos.AutoSize = True
        Me.optFilteredPhotos.Location = New System.Drawing.Point(125, 3)
        Me.optFilteredPhotos.Name = "optFilteredPhotos"
        Me.optFilteredPhotos.Size = New System.Drawing.Size(276, 17)
        Me.optFilteredPhotos.TabIndex = 1
        Me.optFilteredPhotos.Text = "&Only photos matching the currently filtered locations"
        Me.optFilteredPhotos.UseVisualStyleBackColor = True
        '
        'btnExportToGoogleEarth
        '
        Me.btnExportToGoogleEarth.AutoSize = True
        Me.btnExportToGoogleEarth.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExportToGoogleEarth.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExportToGoogleEarth.Location = New System.Drawing.Point(416, 9)
        Me.btnExportToGoogleEarth.Name = "btnExportToGoogleEarth"
        Me.btnExportToGoogleEarth.Size = New System.Drawing.Size(127, 23)
        Me.btnExportToGoogleEarth.TabIndex = 0
        Me.btnExportToGoogleEarth.Text = "&Export to Google Earth"
        Me.btnExportToGoogleEarth.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExportToGoogleEarth.UseVisualStyleBackColor = True
        '
        'ListViewLoader
        '
        Me.ListViewLoader.WorkerReportsProgress = True
        Me.ListViewLoader.WorkerSupportsCancellation = True
        '
        'InitiliazeSingleViewAll
        '
        Me.InitiliazeSingleViewAll.WorkerReportsProgress = True
        Me.InitiliazeSingleViewAll.WorkerSupportsCancellation = True
        '
        'InitializeFormWorker
        '
        Me.InitializeFormWorker.WorkerReportsProgress = True
        Me.InitializeFormWorker.WorkerSupportsCancellation = True
        '
        'InitializeSingleViewFiltered
        '
        Me.InitializeSingleViewFiltered.WorkerReportsProgress = True
        Me.InitializeSingleViewFiltered.WorkerSupportsCancellation = True
        '
        'InitializeSingleView
        '
        Me.InitializeSingleView.WorkerReportsProgress = True
        Me.InitializeSingleView.WorkerSupportsCancellation = True
        '
        'ThumbnailViewLoader
        '
        Me.ThumbnailViewLoader.WorkerReportsProgress = True
        Me.ThumbnailViewLoader.WorkerSupportsCancellation = True
        '
        'ExportFileDialog1
        '
        Me.ExportFileDialog1.OverwritePrompt = False
        Me.ExportFileDialog1.SupportMultiDottedExtensions = True
        '
        'FilmStrip1
        '
        Me.FilmStrip1.DateTimeFormat = ""
        Me.FilmStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FilmStrip1.Location = New System.Drawing.Point(0, 485)
        Me.FilmStrip1.Margin = New System.Windows.Forms.Padding(0)
        Me.FilmStrip1.Name = "FilmStrip1"
        Me.FilmStrip1.SelectedIndex = -1
        Me.FilmStrip1.Size = New System.Drawing.Size(1012, 238)
        Me.FilmStrip1.TabIndex = 6
        Me.FilmStrip1.Visible = False
        '
        'LoadAllOtherPictureBoxes
        '
        Me.LoadAllOtherPictureBoxes.WorkerReportsProgress = True
        Me.LoadAllOtherPictureBoxes.WorkerSupportsCancellation = True
        '
        'FormPhotoViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1012, 723)
        Me.Controls.Add(Me.tabImageView)
        Me.Controls.Add(Me.StatusStripPhotoProperties)
        Me.Controls.Add(Me.ToolStripPictureNav)
        Me.Controls.Add(Me.FilmStrip1)
        Me.Controls.Add(Me.FlowLayoutPanelHeader)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormPhotoViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trackstick Photo Viewer"
        Me.tabImageView.ResumeLayout(False)
        Me.tpgSingleView.ResumeLayout(False)
        Me.tblSingleView.ResumeLayout(False)
        Me.tpgListView.ResumeLayout(False)
        Me.tpgListView.PerformLayout()
        Me.SplitContainerListView.Panel1.ResumeLayout(False)
        Me.SplitContainerListView.Panel2.ResumeLayout(False)
        Me.SplitContainerListView.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.dgvPhotos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStripListView.ResumeLayout(False)
        Me.StatusStripListView.PerformLayout()
        Me.tpgFilmstripView.ResumeLayout(False)
        Me.tblFilmstripView.ResumeLayout(False)
        Me.tpgThumbnailView.ResumeLayout(False)
        Me.ToolStripPictureNav.ResumeLayout(False)
        Me.ToolStripPictureNav.PerformLayout()
        Me.StatusStripPhotoProperties.ResumeLayout(False)
        Me.StatusStripPhotoProperties.PerformLayout()
        Me.FlowLayoutPanelHeader.ResumeLayout(False)
        Me.FlowLayoutPanelHeader.PerformLayout()
        Me.FlowLayoutPanelViewOptions.ResumeLayout(False)
        Me.FlowLayoutPanelViewOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents FilmStrip1 As ZalreRia.PictureFilmstrip
    Friend WithEvents tabImageView As System.Windows.Forms.TabControl
    Friend WithEvents tpgSingleView As System.Windows.Forms.TabPage
    Friend WithEvents tpgFilmstripView As System.Windows.Forms.TabPage
    Friend WithEvents FilmstripViewLoader As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tblSingleView As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblFilmstripView As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSingleViewPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSingleViewNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblPhotoName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripPictureNav As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStripPhotoProperties As System.Windows.Forms.StatusStrip
    Friend WithEvents lblDatePictureTaken As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblLatitude As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblLongitude As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblAltitude As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblMapLink As System.Windows.Forms.ToolStripLabel
    Friend WithEvents FlowLayoutPanelHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents optAllPhotos As System.Windows.Forms.RadioButton
    Friend WithEvents optFilteredPhotos As System.Windows.Forms.RadioButton
    Friend WithEvents tpgListView As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainerListView As System.Windows.Forms.SplitContainer
    Friend WithEvents dgvPhotos As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ListViewLoader As System.ComponentModel.BackgroundWorker
    Friend WithEvents InitiliazeSingleViewAll As System.ComponentModel.BackgroundWorker
    Friend WithEvents InitializeFormWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents StatusStripListView As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelNumPhotos As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents InitializeSingleViewFiltered As System.ComponentModel.BackgroundWorker
    Friend WithEvents InitializeSingleView As System.ComponentModel.BackgroundWorker
    Friend WithEvents tpgThumbnailView As System.Windows.Forms.TabPage
    Friend WithEvents ThumbnailViewLoader As System.ComponentModel.BackgroundWorker
    Friend WithEvents ThumbnailPanel1 As ZalreRia.ThumbnailPanel
    Friend WithEvents FlowLayoutPanelViewOptions As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnExportToGoogleEarth As System.Windows.Forms.Button
    Friend WithEvents ExportFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonFit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonActualSize As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripComboBoxZoom As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents picSingleView As ZalreRia.ZoomPictureBox
    Friend WithEvents picListView As ZalreRia.ZoomPictureBox
    Friend WithEvents picFilmstripView As ZalreRia.ZoomPictureBox
    Friend WithEvents lblCourse As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LoadAllOtherPictureBoxes As System.ComponentModel.BackgroundWorker
End Class
