Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Component Designer generated code"
    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileDownload = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileExportGoogleEarth = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeviceStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsTrackstickSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AdjustPhotoPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SynchronizeCameraTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowsMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.NewWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpTrackstickUserGuide = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuContactTrackstickSupport = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.ToolStripBtnDownload = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripBtnExport = New System.Windows.Forms.ToolStripButton
        Me.ToolStripCboExportFileType = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripBtnTrackstickSettings = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnOptions = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBtnHelp = New System.Windows.Forms.ToolStripButton
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnRecord = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.lnkMapLink = New System.Windows.Forms.LinkLabel
        Me.tblDeviceInfoPanel = New System.Windows.Forms.TableLayoutPanel
        Me.tblRecord = New System.Windows.Forms.TableLayoutPanel
        Me.tblDeviceName = New System.Windows.Forms.TableLayoutPanel
        Me.lblDeviceNameValue = New System.Windows.Forms.Label
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.tblMemory = New System.Windows.Forms.TableLayoutPanel
        Me.lblMemory = New System.Windows.Forms.Label
        Me.sprgMemory = New SmoothProgressBar.SmoothProgressBar
        Me.lblMemoryDesc = New System.Windows.Forms.Label
        Me.tblBattery = New System.Windows.Forms.TableLayoutPanel
        Me.lblBattery = New System.Windows.Forms.Label
        Me.sprgBattery = New SmoothProgressBar.SmoothProgressBar
        Me.CheckForDevice = New System.ComponentModel.BackgroundWorker
        Me.TSMNotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.NotificationMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuContextTrackstickSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuContextDownload = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuContextClearMemory = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuContextOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuContextOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuContextQuit = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrDeviceCheck = New System.Windows.Forms.Timer(Me.components)
        Me.LoadSettings = New System.ComponentModel.BackgroundWorker
        Me.tmrCheckForUpdates = New System.Windows.Forms.Timer(Me.components)
        Me.CheckForUpdates = New System.ComponentModel.BackgroundWorker
        Me.DownloadRawTrackstickData = New System.ComponentModel.BackgroundWorker
        Me.ExportFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.tmrDeviceRecord = New System.Windows.Forms.Timer(Me.components)
        Me.RecordCurrentLocation = New System.ComponentModel.BackgroundWorker
        Me.SaveRecordFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SyncCameraTime = New System.ComponentModel.BackgroundWorker
        Me.DownloadFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.DownloadExporter = New System.ComponentModel.BackgroundWorker
        Me.EraseTrackstickMemory = New System.ComponentModel.BackgroundWorker
        Me.LoadAISEXIF = New System.ComponentModel.BackgroundWorker
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.tblDeviceInfoPanel.SuspendLayout()
        Me.tblRecord.SuspendLayout()
        Me.tblDeviceName.SuspendLayout()
        Me.tblMemory.SuspendLayout()
        Me.tblBattery.SuspendLayout()
        Me.NotificationMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ViewMenu, Me.ToolsMenu, Me.WindowsMenu, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.WindowsMenu
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1038, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileDownload, Me.mnuFileOpen, Me.ToolStripSeparator3, Me.mnuFileSave, Me.ToolStripSeparator4, Me.mnuFileExport, Me.mnuFileExportGoogleEarth, Me.ToolStripSeparator5, Me.mnuFileExit})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(36, 20)
        Me.FileMenu.Text = "&File"
        '
        'mnuFileDownload
        '
        Me.mnuFileDownload.Enabled = False
        Me.mnuFileDownload.Image = CType(resources.GetObject("mnuFileDownload.Image"), System.Drawing.Image)
        Me.mnuFileDownload.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuFileDownload.Name = "mnuFileDownload"
        Me.mnuFileDownload.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuFileDownload.Size = New System.Drawing.Size(267, 22)
        Me.mnuFileDownload.Text = "&Download Trackstick data"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = CType(resources.GetObject("mnuFileOpen.Image"), System.Drawing.Image)
        Me.mnuFileOpen.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(267, 22)
        Me.mnuFileOpen.Text = "&Open"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(264, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Enabled = False
        Me.mnuFileSave.Image = CType(resources.GetObject("mnuFileSave.Image"), System.Drawing.Image)
        Me.mnuFileSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(267, 22)
        Me.mnuFileSave.Text = "&Save"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(264, 6)
        '
        'mnuFileExport
        '
        Me.mnuFileExport.Enabled = False
        Me.mnuFileExport.Image = CType(resources.GetObject("mnuFileExport.Image"), System.Drawing.Image)
        Me.mnuFileExport.Name = "mnuFileExport"
        Me.mnuFileExport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuFileExport.Size = New System.Drawing.Size(267, 22)
        Me.mnuFileExport.Text = "&Export"
        '
        'mnuFileExportGoogleEarth
        '
        Me.mnuFileExportGoogleEarth.Image = CType(resources.GetObject("mnuFileExportGoogleEarth.Image"), System.Drawing.Image)
        Me.mnuFileExportGoogleEarth.Name = "mnuFileExportGoogleEarth"
        Me.mnuFileExportGoogleEarth.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuFileExportGoogleEarth.Size = New System.Drawing.Size(267, 22)
        Me.mnuFileExportGoogleEarth.Text = "Export to &Google Earth"
        Me.mnuFileExportGoogleEarth.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(264, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(267, 22)
        Me.mnuFileExit.Text = "E&xit"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.DeviceStatusToolStripMenuItem})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(46, 20)
        Me.ViewMenu.Text = "&View"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.ToolBarToolStripMenuItem.Text = "&Toolbar"
        '
        'DeviceStatusToolStripMenuItem
        '
        Me.DeviceStatusToolStripMenuItem.Checked = True
        Me.DeviceStatusToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DeviceStatusToolStripMenuItem.Name = "DeviceStatusToolStripMenuItem"
        Me.DeviceStatusToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.DeviceStatusToolStripMenuItem.Text = "&Device Status"
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsTrackstickSettings, Me.ToolStripSeparator1, Me.AdjustPhotoPropertiesToolStripMenuItem, Me.SynchronizeCameraTimeToolStripMenuItem, Me.ToolStripSeparator10, Me.mnuToolsOptions})
        Me.ToolsMenu.Name = "ToolsMenu"
        Me.ToolsMenu.Size = New System.Drawing.Size(48, 20)
        Me.ToolsMenu.Text = "&Tools"
        '
        'mnuToolsTrackstickSettings
        '
        Me.mnuToolsTrackstickSettings.Enabled = False
        Me.mnuToolsTrackstickSettings.Image = CType(resources.GetObject("mnuToolsTrackstickSettings.Image"), System.Drawing.Image)
        Me.mnuToolsTrackstickSettings.Name = "mnuToolsTrackstickSettings"
        Me.mnuToolsTrackstickSettings.Size = New System.Drawing.Size(227, 22)
        Me.mnuToolsTrackstickSettings.Text = "&Trackstick Settings"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(224, 6)
        '
        'AdjustPhotoPropertiesToolStripMenuItem
        '
        Me.AdjustPhotoPropertiesToolStripMenuItem.Image = CType(resources.GetObject("AdjustPhotoPropertiesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AdjustPhotoPropertiesToolStripMenuItem.Name = "AdjustPhotoPropertiesToolStripMenuItem"
        Me.AdjustPhotoPropertiesToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.AdjustPhotoPropertiesToolStripMenuItem.Text = "&Adjust Photo Properties"
        '
        'SynchronizeCameraTimeToolStripMenuItem
        '
        Me.SynchronizeCameraTimeToolStripMenuItem.Image = CType(resources.GetObject("SynchronizeCameraTimeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SynchronizeCameraTimeToolStripMenuItem.Name = "SynchronizeCameraTimeToolStripMenuItem"
        Me.SynchronizeCameraTimeToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.SynchronizeCameraTimeToolStripMenuItem.Text = "&Synchronize Camera Clock"
        Me.SynchronizeCameraTimeToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(224, 6)
        '
        'mnuToolsOptions
        '
        Me.mnuToolsOptions.Image = CType(resources.GetObject("mnuToolsOptions.Image"), System.Drawing.Image)
        Me.mnuToolsOptions.Name = "mnuToolsOptions"
        Me.mnuToolsOptions.Size = New System.Drawing.Size(227, 22)
        Me.mnuToolsOptions.Text = "&Options"
        '
        'WindowsMenu
        '
        Me.WindowsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewWindowToolStripMenuItem, Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.CloseAllToolStripMenuItem})
        Me.WindowsMenu.Name = "WindowsMenu"
        Me.WindowsMenu.Size = New System.Drawing.Size(69, 20)
        Me.WindowsMenu.Text = "&Windows"
        '
        'NewWindowToolStripMenuItem
        '
        Me.NewWindowToolStripMenuItem.Name = "NewWindowToolStripMenuItem"
        Me.NewWindowToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.NewWindowToolStripMenuItem.Text = "&New Window"
        Me.NewWindowToolStripMenuItem.Visible = False
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.CascadeToolStripMenuItem.Text = "&Cascade"
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        Me.TileVerticalToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.TileVerticalToolStripMenuItem.Text = "Tile &Vertical"
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        Me.TileHorizontalToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.TileHorizontalToolStripMenuItem.Text = "Tile &Horizontal"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.CloseAllToolStripMenuItem.Text = "C&lose All"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpTrackstickUserGuide, Me.mnuContactTrackstickSupport, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(43, 20)
        Me.HelpMenu.Text = "&Help"
        '
        'mnuHelpTrackstickUserGuide
        '
        Me.mnuHelpTrackstickUserGuide.Image = CType(resources.GetObject("mnuHelpTrackstickUserGuide.Image"), System.Drawing.Image)
        Me.mnuHelpTrackstickUserGuide.Name = "mnuHelpTrackstickUserGuide"
        Me.mnuHelpTrackstickUserGuide.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuHelpTrackstickUserGuide.Size = New System.Drawing.Size(249, 22)
        Me.mnuHelpTrackstickUserGuide.Text = "&Trackstick User Guide"
        '
        'mnuContactTrackstickSupport
        '
        Me.mnuContactTrackstickSupport.Name = "mnuContactTrackstickSupport"
        Me.mnuContactTrackstickSupport.Size = New System.Drawing.Size(249, 22)
        Me.mnuContactTrackstickSupport.Text = "&Contact Trackstick Support"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(246, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = CType(resources.GetObject("AboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.AboutToolStripMenuItem.Text = "&About ..."
        '
        'ToolStrip
        '
        Me.ToolStrip.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(36, 36)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripBtnDownload, Me.ToolStripBtnOpen, Me.ToolStripBtnSave, Me.ToolStripSeparator2, Me.ToolStripBtnExport, Me.ToolStripCboExportFileType, Me.ToolStripSeparator9, Me.ToolStripBtnTrackstickSettings, Me.ToolStripBtnOptions, Me.ToolStripBtnHelp})
        Me.ToolStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1038, 43)
        Me.ToolStrip.Stretch = True
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'ToolStripBtnDownload
        '
        Me.ToolStripBtnDownload.Enabled = False
        Me.ToolStripBtnDownload.Image = CType(resources.GetObject("ToolStripBtnDownload.Image"), System.Drawing.Image)
        Me.ToolStripBtnDownload.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripBtnDownload.Name = "ToolStripBtnDownload"
        Me.ToolStripBtnDownload.Size = New System.Drawing.Size(101, 40)
        Me.ToolStripBtnDownload.Text = "Download"
        Me.ToolStripBtnDownload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripBtnDownload.ToolTipText = "Download Trackstick data"
        '
        'ToolStripBtnOpen
        '
        Me.ToolStripBtnOpen.Image = CType(resources.GetObject("ToolStripBtnOpen.Image"), System.Drawing.Image)
        Me.ToolStripBtnOpen.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnOpen.Name = "ToolStripBtnOpen"
        Me.ToolStripBtnOpen.Size = New System.Drawing.Size(77, 40)
        Me.ToolStripBtnOpen.Text = "Open"
        '
        'ToolStripBtnSave
        '
        Me.ToolStripBtnSave.Enabled = False
        Me.ToolStripBtnSave.Image = CType(resources.GetObject("ToolStripBtnSave.Image"), System.Drawing.Image)
        Me.ToolStripBtnSave.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnSave.Name = "ToolStripBtnSave"
        Me.ToolStripBtnSave.Size = New System.Drawing.Size(73, 40)
        Me.ToolStripBtnSave.Text = "Save"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 43)
        '
        'ToolStripBtnExport
        '
        Me.ToolStripBtnExport.Enabled = False
        Me.ToolStripBtnExport.Image = CType(resources.GetObject("ToolStripBtnExport.Image"), System.Drawing.Image)
        Me.ToolStripBtnExport.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnExport.Name = "ToolStripBtnExport"
        Me.ToolStripBtnExport.Size = New System.Drawing.Size(83, 40)
        Me.ToolStripBtnExport.Text = "Export"
        Me.ToolStripBtnExport.ToolTipText = "Export"
        '
        'ToolStripCboExportFileType
        '
        Me.ToolStripCboExportFileType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ToolStripCboExportFileType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ToolStripCboExportFileType.AutoSize = False
        Me.ToolStripCboExportFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripCboExportFileType.Enabled = False
        Me.ToolStripCboExportFileType.Items.AddRange(New Object() {"Google Earth fly-through (*.kmz)", "Google Earth timeline (*.kmz)", "Google Earth pushpins (*.kmz)", "Web Page (*.html)", "Rich Text Format (*.rtf)", "Comma Separated Value (*.csv)", "GPS Exchange Format (*.gpx)"})
        Me.ToolStripCboExportFileType.Name = "ToolStripCboExportFileType"
        Me.ToolStripCboExportFileType.Size = New System.Drawing.Size(210, 22)
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 43)
        '
        'ToolStripBtnTrackstickSettings
        '
        Me.ToolStripBtnTrackstickSettings.Enabled = False
        Me.ToolStripBtnTrackstickSettings.Image = CType(resources.GetObject("ToolStripBtnTrackstickSettings.Image"), System.Drawing.Image)
        Me.ToolStripBtnTrackstickSettings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripBtnTrackstickSettings.Name = "ToolStripBtnTrackstickSettings"
        Me.ToolStripBtnTrackstickSettings.Size = New System.Drawing.Size(92, 40)
        Me.ToolStripBtnTrackstickSettings.Text = "Settings"
        Me.ToolStripBtnTrackstickSettings.ToolTipText = "Trackstick Settings"
        '
        'ToolStripBtnOptions
        '
        Me.ToolStripBtnOptions.Image = CType(resources.GetObject("ToolStripBtnOptions.Image"), System.Drawing.Image)
        Me.ToolStripBtnOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripBtnOptions.Name = "ToolStripBtnOptions"
        Me.ToolStripBtnOptions.Size = New System.Drawing.Size(89, 40)
        Me.ToolStripBtnOptions.Text = "Options"
        Me.ToolStripBtnOptions.ToolTipText = "LorriNor Options"
        '
        'ToolStripBtnHelp
        '
        Me.ToolStripBtnHelp.Image = CType(resources.GetObject("ToolStripBtnHelp.Image"), System.Drawing.Image)
        Me.ToolStripBtnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripBtnHelp.Name = "ToolStripBtnHelp"
        Me.ToolStripBtnHelp.Size = New System.Drawing.Size(71, 40)
        Me.ToolStripBtnHelp.Text = "Help"
        Me.ToolStripBtnHelp.ToolTipText = "View Trackstick User Guide"
        '
        'btnRecord
        '
        Me.btnRecord.AutoSize = True
        Me.btnRecord.Image = CType(resources.GetObject("btnRecord.Image"), System.Drawing.Image)
        Me.btnRecord.Location = New System.Drawing.Point(3, 3)
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(67, 24)
        Me.btnRecord.TabIndex = 0
        Me.btnRecord.Text = "Record"
        Me.btnRecord.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnRecord, "Start real-time recording")
        Me.btnRecord.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.AutoSize = True
        Me.btnStop.Enabled = False
        Me.btnStop.Image = CType(resources.GetObject("btnStop.Image"), System.Drawing.Image)
        Me.btnStop.Location = New System.Drawing.Point(76, 3)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(55, 24)
        Me.btnStop.TabIndex = 1
        Me.btnStop.Text = "Stop"
        Me.btnStop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnStop, "Stop real-time recording")
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'lnkMapLink
        '
        Me.lnkMapLink.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkMapLink.AutoSize = True
        Me.lnkMapLink.Location = New System.Drawing.Point(137, 8)
        Me.lnkMapLink.Name = "lnkMapLink"
        Me.lnkMapLink.Size = New System.Drawing.Size(56, 13)
        Me.lnkMapLink.TabIndex = 2
        Me.lnkMapLink.TabStop = True
        Me.lnkMapLink.Text = "LinkLabel1"
        Me.ToolTip.SetToolTip(Me.lnkMapLink, "Show current location")
        '
        'tblDeviceInfoPanel
        '
        Me.tblDeviceInfoPanel.AutoSize = True
        Me.tblDeviceInfoPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblDeviceInfoPanel.BackColor = System.Drawing.SystemColors.Control
        Me.tblDeviceInfoPanel.ColumnCount = 4
        Me.tblDeviceInfoPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblDeviceInfoPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblDeviceInfoPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblDeviceInfoPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 462.0!))
        Me.tblDeviceInfoPanel.Controls.Add(Me.tblRecord, 3, 0)
        Me.tblDeviceInfoPanel.Controls.Add(Me.tblDeviceName, 0, 0)
        Me.tblDeviceInfoPanel.Controls.Add(Me.tblMemory, 1, 0)
        Me.tblDeviceInfoPanel.Controls.Add(Me.tblBattery, 2, 0)
        Me.tblDeviceInfoPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblDeviceInfoPanel.Location = New System.Drawing.Point(0, 67)
        Me.tblDeviceInfoPanel.Name = "tblDeviceInfoPanel"
        Me.tblDeviceInfoPanel.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.tblDeviceInfoPanel.RowCount = 1
        Me.tblDeviceInfoPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDeviceInfoPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblDeviceInfoPanel.Size = New System.Drawing.Size(1038, 36)
        Me.tblDeviceInfoPanel.TabIndex = 9
        '
        'tblRecord
        '
        Me.tblRecord.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.tblRecord.AutoSize = True
        Me.tblRecord.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblRecord.ColumnCount = 4
        Me.tblRecord.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblRecord.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblRecord.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblRecord.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblRecord.Controls.Add(Me.btnRecord, 0, 0)
        Me.tblRecord.Controls.Add(Me.lnkMapLink, 2, 0)
        Me.tblRecord.Controls.Add(Me.btnStop, 1, 0)
        Me.tblRecord.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblRecord.Location = New System.Drawing.Point(842, 3)
        Me.tblRecord.Margin = New System.Windows.Forms.Padding(0)
        Me.tblRecord.Name = "tblRecord"
        Me.tblRecord.RowCount = 1
        Me.tblRecord.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblRecord.Size = New System.Drawing.Size(196, 30)
        Me.tblRecord.TabIndex = 11
        Me.tblRecord.Visible = False
        '
        'tblDeviceName
        '
        Me.tblDeviceName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tblDeviceName.AutoSize = True
        Me.tblDeviceName.ColumnCount = 2
        Me.tblDeviceName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblDeviceName.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblDeviceName.Controls.Add(Me.lblDeviceNameValue, 0, 0)
        Me.tblDeviceName.Controls.Add(Me.lblDeviceName, 0, 0)
        Me.tblDeviceName.Location = New System.Drawing.Point(3, 8)
        Me.tblDeviceName.Name = "tblDeviceName"
        Me.tblDeviceName.RowCount = 1
        Me.tblDeviceName.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblDeviceName.Size = New System.Drawing.Size(233, 19)
        Me.tblDeviceName.TabIndex = 11
        '
        'lblDeviceNameValue
        '
        Me.lblDeviceNameValue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDeviceNameValue.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceNameValue.Location = New System.Drawing.Point(92, 0)
        Me.lblDeviceNameValue.Name = "lblDeviceNameValue"
        Me.lblDeviceNameValue.Size = New System.Drawing.Size(138, 19)
        Me.lblDeviceNameValue.TabIndex = 2
        Me.lblDeviceNameValue.Text = "No device connected"
        Me.lblDeviceNameValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeviceName
        '
        Me.lblDeviceName.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDeviceName.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceName.Location = New System.Drawing.Point(3, 0)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(83, 19)
        Me.lblDeviceName.TabIndex = 1
        Me.lblDeviceName.Text = "Device Name"
        Me.lblDeviceName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tblMemory
        '
        Me.tblMemory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tblMemory.AutoSize = True
        Me.tblMemory.ColumnCount = 3
        Me.tblMemory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblMemory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblMemory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblMemory.Controls.Add(Me.lblMemory, 0, 0)
        Me.tblMemory.Controls.Add(Me.sprgMemory, 1, 0)
        Me.tblMemory.Controls.Add(Me.lblMemoryDesc, 2, 0)
        Me.tblMemory.Location = New System.Drawing.Point(242, 8)
        Me.tblMemory.Name = "tblMemory"
        Me.tblMemory.RowCount = 1
        Me.tblMemory.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblMemory.Size = New System.Drawing.Size(189, 19)
        Me.tblMemory.TabIndex = 16
        Me.tblMemory.Visible = False
        '
        'lblMemory
        '
        Me.lblMemory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMemory.AutoSize = True
        Me.lblMemory.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMemory.Location = New System.Drawing.Point(3, 0)
        Me.lblMemory.Name = "lblMemory"
        Me.lblMemory.Size = New System.Drawing.Size(54, 19)
        Me.lblMemory.TabIndex = 2
        Me.lblMemory.Text = "Memory"
        Me.lblMemory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sprgMemory
        '
        Me.sprgMemory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.sprgMemory.Location = New System.Drawing.Point(63, 3)
        Me.sprgMemory.Maximum = 100
        Me.sprgMemory.Minimum = 0
        Me.sprgMemory.Name = "sprgMemory"
        Me.sprgMemory.ProgressBarColor = System.Drawing.Color.Blue
        Me.sprgMemory.Size = New System.Drawing.Size(60, 13)
        Me.sprgMemory.TabIndex = 3
        Me.sprgMemory.Value = 75
        '
        'lblMemoryDesc
        '
        Me.lblMemoryDesc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMemoryDesc.AutoSize = True
        Me.lblMemoryDesc.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMemoryDesc.Location = New System.Drawing.Point(129, 0)
        Me.lblMemoryDesc.Name = "lblMemoryDesc"
        Me.lblMemoryDesc.Size = New System.Drawing.Size(57, 19)
        Me.lblMemoryDesc.TabIndex = 4
        Me.lblMemoryDesc.Text = "75.0% full"
        Me.lblMemoryDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tblBattery
        '
        Me.tblBattery.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tblBattery.AutoSize = True
        Me.tblBattery.ColumnCount = 2
        Me.tblBattery.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblBattery.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblBattery.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblBattery.Controls.Add(Me.lblBattery, 0, 0)
        Me.tblBattery.Controls.Add(Me.sprgBattery, 1, 0)
        Me.tblBattery.Location = New System.Drawing.Point(437, 8)
        Me.tblBattery.Name = "tblBattery"
        Me.tblBattery.RowCount = 1
        Me.tblBattery.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblBattery.Size = New System.Drawing.Size(136, 19)
        Me.tblBattery.TabIndex = 21
        Me.tblBattery.Visible = False
        '
        'lblBattery
        '
        Me.lblBattery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBattery.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBattery.Location = New System.Drawing.Point(3, 0)
        Me.lblBattery.Name = "lblBattery"
        Me.lblBattery.Size = New System.Drawing.Size(64, 19)
        Me.lblBattery.TabIndex = 2
        Me.lblBattery.Text = "Battery"
        Me.lblBattery.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sprgBattery
        '
        Me.sprgBattery.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.sprgBattery.Location = New System.Drawing.Point(73, 3)
        Me.sprgBattery.Maximum = 9
        Me.sprgBattery.Minimum = 0
        Me.sprgBattery.Name = "sprgBattery"
        Me.sprgBattery.ProgressBarColor = System.Drawing.Color.Green
        Me.sprgBattery.Size = New System.Drawing.Size(60, 13)
        Me.sprgBattery.TabIndex = 3
        Me.sprgBattery.Value = 9
        '
        'CheckForDevice
        '
        Me.CheckForDevice.WorkerReportsProgress = True
        '
        'TSMNotifyIcon
        '
        Me.TSMNotifyIcon.ContextMenuStrip = Me.NotificationMenuStrip
        Me.TSMNotifyIcon.Icon = CType(resources.GetObject("TSMNotifyIcon.Icon"), System.Drawing.Icon)
        Me.TSMNotifyIcon.Text = "LorriNor"
        Me.TSMNotifyIcon.Visible = True
        '
        'NotificationMenuStrip
        '
        Me.NotificationMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContextTrackstickSettings, Me.mnuContextDownload, Me.mnuContextClearMemory, Me.ToolStripSeparator6, Me.mnuContextOptions, Me.mnuContextOpen, Me.ToolStripSeparator7, Me.mnuContextQuit})
        Me.NotificationMenuStrip.Name = "NotificationMenuStrip"
        Me.NotificationMenuStrip.Size = New System.Drawing.Size(225, 148)
        '
        'mnuContextTrackstickSettings
        '
        Me.mnuContextTrackstickSettings.Enabled = False
        Me.mnuContextTrackstickSettings.Image = CType(resources.GetObject("mnuContextTrackstickSettings.Image"), System.Drawing.Image)
        Me.mnuContextTrackstickSettings.Name = "mnuContextTrackstickSettings"
        Me.mnuContextTrackstickSettings.Size = New System.Drawing.Size(224, 22)
        Me.mnuContextTrackstickSettings.Text = "&Trackstick Settings"
        '
        'mnuContextDownload
        '
        Me.mnuContextDownload.Enabled = False
        Me.mnuContextDownload.Image = CType(resources.GetObject("mnuContextDownload.Image"), System.Drawing.Image)
        Me.mnuContextDownload.Name = "mnuContextDownload"
        Me.mnuContextDownload.Size = New System.Drawing.Size(224, 22)
        Me.mnuContextDownload.Text = "&Download"
        '
        'mnuContextClearMemory
        '
        Me.mnuContextClearMemory.Enabled = False
        Me.mnuContextClearMemory.Name = "mnuContextClearMemory"
        Me.mnuContextClearMemory.Size = New System.Drawing.Size(224, 22)
        Me.mnuContextClearMemory.Text = "&Clear Trackstick memory"
        Me.mnuContextClearMemory.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(221, 6)
        '
        'mnuContextOptions
        '
        Me.mnuContextOptions.Image = CType(resources.GetObject("mnuContextOptions.Image"), System.Drawing.Image)
        Me.mnuContextOptions.Name = "mnuContextOptions"
        Me.mnuContextOptions.Size = New System.Drawing.Size(224, 22)
        Me.mnuContextOptions.Text = "&Options"
        '
        'mnuContextOpen
        '
        Me.mnuContextOpen.Image = CType(resources.GetObject("mnuContextOpen.Image"), System.Drawing.Image)
        Me.mnuContextOpen.Name = "mnuContextOpen"
        Me.mnuContextOpen.Size = New System.Drawing.Size(224, 22)
        Me.mnuContextOpen.Text = "Open LorriNor"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(221, 6)
        '
        'mnuContextQuit
        '
        Me.mnuContextQuit.Name = "mnuContextQuit"
        Me.mnuContextQuit.Size = New System.Drawing.Size(224, 22)
        Me.mnuContextQuit.Text = "&Quit"
        '
        'tmrDeviceCheck
        '
        Me.tmrDeviceCheck.Interval = 1000
        '
        'LoadSettings
        '
        Me.LoadSettings.WorkerReportsProgress = True
        '
        'tmrCheckForUpdates
        '
        Me.tmrCheckForUpdates.Enabled = True
        Me.tmrCheckForUpdates.Interval = 86400000
        '
        'CheckForUpdates
        '
        Me.CheckForUpdates.WorkerReportsProgress = True
        '
        'DownloadRawTrackstickData
        '
        Me.DownloadRawTrackstickData.WorkerReportsProgress = True
        '
        'ExportFileDialog1
        '
        Me.ExportFileDialog1.OverwritePrompt = False
        Me.ExportFileDialog1.SupportMultiDottedExtensions = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.OverwritePrompt = False
        Me.SaveFileDialog1.SupportMultiDottedExtensions = True
        '
        'tmrDeviceRecord
        '
        Me.tmrDeviceRecord.Interval = 1000
        '
        'SaveRecordFileDialog1
        '
        Me.SaveRecordFileDialog1.OverwritePrompt = False
        Me.SaveRecordFileDialog1.SupportMultiDottedExtensions = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "P1030641.JPG")
        Me.ImageList1.Images.SetKeyName(1, "P1030638.JPG")
        Me.ImageList1.Images.SetKeyName(2, "P1030639.JPG")
        Me.ImageList1.Images.SetKeyName(3, "P1030640.JPG")
        '
        'SyncCameraTime
        '
        Me.SyncCameraTime.WorkerReportsProgress = True
        '
        'DownloadFileDialog1
        '
        Me.DownloadFileDialog1.OverwritePrompt = False
        Me.DownloadFileDialog1.SupportMultiDottedExtensions = True
        '
        'DownloadExporter
        '
        Me.DownloadExporter.WorkerReportsProgress = True
        '
        'LoadAISEXIF
        '
        Me.LoadAISEXIF.WorkerReportsProgress = True
        Me.LoadAISEXIF.WorkerSupportsCancellation = True
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1038, 640)
        Me.Controls.Add(Me.tblDeviceInfoPanel)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "FormMain"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "LorriNor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.tblDeviceInfoPanel.ResumeLayout(False)
        Me.tblDeviceInfoPanel.PerformLayout()
        Me.tblRecord.ResumeLayout(False)
        Me.tblRecord.PerformLayout()
        Me.tblDeviceName.ResumeLayout(False)
        Me.tblMemory.ResumeLayout(False)
        Me.tblMemory.PerformLayout()
        Me.tblBattery.ResumeLayout(False)
        Me.NotificationMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
