Partial Class FormPreferences
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPreferences))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TabControlPreferences = New System.Windows.Forms.TabControl()
        Me.tpgGeneral = New System.Windows.Forms.TabPage()
        Me.grpDownloading = New System.Windows.Forms.GroupBox()
        Me.chkEraseMemoryAfterDownload = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.optDoNotDownload = New System.Windows.Forms.RadioButton()
        Me.optPromptForDownload = New System.Windows.Forms.RadioButton()
        Me.optAutoDownload = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanelDefaultDownloadFileName = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.optNone = New System.Windows.Forms.RadioButton()
        Me.optDownloadDate = New System.Windows.Forms.RadioButton()
        Me.optDeviceNameDownloadDate = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboDefaultDownloadFileType = New System.Windows.Forms.ComboBox()
        Me.grpDefaultDirectory = New System.Windows.Forms.GroupBox()
        Me.chkSaveDeviceNameSubdirectory = New System.Windows.Forms.CheckBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.lblDownloads = New System.Windows.Forms.Label()
        Me.txtDefaultDirectory = New System.Windows.Forms.TextBox()
        Me.grpPreferences = New System.Windows.Forms.GroupBox()
        Me.chkClampAltitudes = New System.Windows.Forms.CheckBox()
        Me.chkPromptForDeviceName = New System.Windows.Forms.CheckBox()
        Me.chkShowSplashScreen = New System.Windows.Forms.CheckBox()
        Me.chkSeparateDateAndTimeCSV = New System.Windows.Forms.CheckBox()
        Me.chkPromptForSave = New System.Windows.Forms.CheckBox()
        Me.chkLaunchApp = New System.Windows.Forms.CheckBox()
        Me.grpStartup = New System.Windows.Forms.GroupBox()
        Me.chkStartWithWindows = New System.Windows.Forms.CheckBox()
        Me.grpUpdates = New System.Windows.Forms.GroupBox()
        Me.chkAutoCheckForUpdates = New System.Windows.Forms.CheckBox()
        Me.btnCheckForUpdates = New System.Windows.Forms.Button()
        Me.lblCheckForUpdates = New System.Windows.Forms.Label()
        Me.tpgLocations = New System.Windows.Forms.TabPage()
        Me.chkDisplaySignal = New System.Windows.Forms.CheckBox()
        Me.chkDisplayGPSFix = New System.Windows.Forms.CheckBox()
        Me.chkDisplayPowerOnOff = New System.Windows.Forms.CheckBox()
        Me.grpMapLink = New System.Windows.Forms.GroupBox()
        Me.tblMapLink = New System.Windows.Forms.TableLayoutPanel()
        Me.optVirtualEarth = New System.Windows.Forms.RadioButton()
        Me.optMapQuest = New System.Windows.Forms.RadioButton()
        Me.optGoogleMaps = New System.Windows.Forms.RadioButton()
        Me.grpCourse = New System.Windows.Forms.GroupBox()
        Me.chkCourse = New System.Windows.Forms.CheckBox()
        Me.tblCourseFormat = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDegrees = New System.Windows.Forms.Label()
        Me.optDegrees = New System.Windows.Forms.RadioButton()
        Me.optDirection = New System.Windows.Forms.RadioButton()
        Me.lblDirection = New System.Windows.Forms.Label()
        Me.grpTemperature = New System.Windows.Forms.GroupBox()
        Me.chkTemperature = New System.Windows.Forms.CheckBox()
        Me.tblTemperatureFormat = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCelsius = New System.Windows.Forms.Label()
        Me.optCelsius = New System.Windows.Forms.RadioButton()
        Me.optFahrenheit = New System.Windows.Forms.RadioButton()
        Me.lblFahrenheit = New System.Windows.Forms.Label()
        Me.grpStatusSpeed = New System.Windows.Forms.GroupBox()
        Me.tblSpeedFormat = New System.Windows.Forms.TableLayoutPanel()
        Me.lblKPH = New System.Windows.Forms.Label()
        Me.optKPH = New System.Windows.Forms.RadioButton()
        Me.optMPH = New System.Windows.Forms.RadioButton()
        Me.lblMPH = New System.Windows.Forms.Label()
        Me.lblKTS = New System.Windows.Forms.Label()
        Me.optKTS = New System.Windows.Forms.RadioButton()
        Me.grpStatusDuration = New System.Windows.Forms.GroupBox()
        Me.tblDurationFormat = New System.Windows.Forms.TableLayoutPanel()
        Me.lblHoursMinutes = New System.Windows.Forms.Label()
        Me.optHrMin = New System.Windows.Forms.RadioButton()
        Me.optMin = New System.Windows.Forms.RadioButton()
        Me.lblHours = New System.Windows.Forms.Label()
        Me.grpAltitude = New System.Windows.Forms.GroupBox()
        Me.chkAltitude = New System.Windows.Forms.CheckBox()
        Me.tblAltitudeFormat = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMeters = New System.Windows.Forms.Label()
        Me.optMeters = New System.Windows.Forms.RadioButton()
        Me.optFeet = New System.Windows.Forms.RadioButton()
        Me.lblFeet = New System.Windows.Forms.Label()
        Me.grpLatLong = New System.Windows.Forms.GroupBox()
        Me.chkLatLong = New System.Windows.Forms.CheckBox()
        Me.tblLatLongFormat = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.optLatDegMinSec = New System.Windows.Forms.RadioButton()
        Me.optLatDecimalDeg = New System.Windows.Forms.RadioButton()
        Me.lblDecimal = New System.Windows.Forms.Label()
        Me.lblLocationDisplayOptions = New System.Windows.Forms.Label()
        Me.grpDateTime = New System.Windows.Forms.GroupBox()
        Me.tblTimeFormat = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.opt24Hour = New System.Windows.Forms.RadioButton()
        Me.opt12Hour = New System.Windows.Forms.RadioButton()
        Me.lbl12Hour = New System.Windows.Forms.Label()
        Me.cboDateFormats = New System.Windows.Forms.ComboBox()
        Me.tpgTimeZone = New System.Windows.Forms.TabPage()
        Me.grpDaylightSavings = New System.Windows.Forms.GroupBox()
        Me.tblDaylightSavings = New System.Windows.Forms.TableLayoutPanel()
        Me.optCustomRules = New System.Windows.Forms.RadioButton()
        Me.tblCustomRules = New System.Windows.Forms.TableLayoutPanel()
        Me.cboDaylightEndMonth = New System.Windows.Forms.ComboBox()
        Me.lblDaylightSavingsBegin = New System.Windows.Forms.Label()
        Me.cboDaylightBeginMonth = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblDaylightSavingsEnd = New System.Windows.Forms.Label()
        Me.cboDaylightEndDay = New System.Windows.Forms.ComboBox()
        Me.lblDaylightBeginOf = New System.Windows.Forms.Label()
        Me.cboDaylightBeginWhich = New System.Windows.Forms.ComboBox()
        Me.cboDaylightEndWhich = New System.Windows.Forms.ComboBox()
        Me.cboDaylightBeginDay = New System.Windows.Forms.ComboBox()
        Me.optWindows = New System.Windows.Forms.RadioButton()
        Me.grpDisplayTime = New System.Windows.Forms.GroupBox()
        Me.chkPromptForTimeZoneWhenDownloading = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.chkAutoAdjustDaylightSavings = New System.Windows.Forms.CheckBox()
        Me.tblDisplayTime = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.optAsRecorded = New System.Windows.Forms.RadioButton()
        Me.optSpecificTimeZone = New System.Windows.Forms.RadioButton()
        Me.optLocalTimeZone = New System.Windows.Forms.RadioButton()
        Me.lblSpecificTimeZone = New System.Windows.Forms.Label()
        Me.lblTimeZoneDesc = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboTimeZone = New System.Windows.Forms.ComboBox()
        Me.tpgPhotos = New System.Windows.Forms.TabPage()
        Me.grpTrackstickWatermark = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.optWatermarkLogoTopLeft = New System.Windows.Forms.RadioButton()
        Me.optWatermarkLogoTopRight = New System.Windows.Forms.RadioButton()
        Me.optWatermarkLogoBottomLeft = New System.Windows.Forms.RadioButton()
        Me.optWatermarkLogoBottomRight = New System.Windows.Forms.RadioButton()
        Me.optDoNotWatermark = New System.Windows.Forms.RadioButton()
        Me.grpFlickr = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanelFlickrUserControls = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanelFlickrUser = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblFlickrUser = New System.Windows.Forms.Label()
        Me.cboFlickrUsr = New System.Windows.Forms.ComboBox()
        Me.btnRemoveUser = New System.Windows.Forms.Button()
        Me.btnAddNewUser = New System.Windows.Forms.Button()
        Me.lblAccountStatus = New System.Windows.Forms.Label()
        Me.grpGoogleEarth = New System.Windows.Forms.GroupBox()
        Me.chkUseThumbnailsAsPhotoIcons = New System.Windows.Forms.CheckBox()
        Me.tblPhotoResize = New System.Windows.Forms.TableLayoutPanel()
        Me.optDontSavePhotosInKMZ = New System.Windows.Forms.RadioButton()
        Me.optSavePhotosInKMZ = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanelResize = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblResize = New System.Windows.Forms.Label()
        Me.lblPixels = New System.Windows.Forms.Label()
        Me.trackBarPhotoResize = New System.Windows.Forms.TrackBar()
        Me.grpLocationMatching = New System.Windows.Forms.GroupBox()
        Me.tblGeotag = New System.Windows.Forms.TableLayoutPanel()
        Me.nudMatchThreshold = New System.Windows.Forms.NumericUpDown()
        Me.lblGeotag = New System.Windows.Forms.Label()
        Me.optMatchWithin = New System.Windows.Forms.RadioButton()
        Me.optMatchClosest = New System.Windows.Forms.RadioButton()
        Me.lblMatchThreshold = New System.Windows.Forms.Label()
        Me.chkSetImgDirection = New System.Windows.Forms.CheckBox()
        Me.tpgAdvanced = New System.Windows.Forms.TabPage()
        Me.grpDeviceNameValidation = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkValidateDeviceNames = New System.Windows.Forms.CheckBox()
        Me.grpPowerInterruptionAlerts = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkPowerOffAlerts = New System.Windows.Forms.CheckBox()
        Me.grpRoutes = New System.Windows.Forms.GroupBox()
        Me.pnlRouteThreshold = New System.Windows.Forms.Panel()
        Me.lblRouteThresholdMin = New System.Windows.Forms.Label()
        Me.lblMaxRouteThreshold = New System.Windows.Forms.Label()
        Me.lblRouteThreshold = New System.Windows.Forms.Label()
        Me.lblMinSensitivity = New System.Windows.Forms.Label()
        Me.trbarRouteThreshold = New System.Windows.Forms.TrackBar()
        Me.lblRoutesDesc = New System.Windows.Forms.Label()
        Me.grpStops = New System.Windows.Forms.GroupBox()
        Me.tblExtendStops = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudExtendStops = New System.Windows.Forms.NumericUpDown()
        Me.chkExtendStops = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblExtendStops = New System.Windows.Forms.Label()
        Me.tblGroupStops = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudGroupStops = New System.Windows.Forms.NumericUpDown()
        Me.chkGroupStops = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblGroupStops = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControlPreferences.SuspendLayout()
        Me.tpgGeneral.SuspendLayout()
        Me.grpDownloading.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanelDefaultDownloadFileName.SuspendLayout()
        Me.grpDefaultDirectory.SuspendLayout()
        Me.grpPreferences.SuspendLayout()
        Me.grpStartup.SuspendLayout()
        Me.grpUpdates.SuspendLayout()
        Me.tpgLocations.SuspendLayout()
        Me.grpMapLink.SuspendLayout()
        Me.tblMapLink.SuspendLayout()
        Me.grpCourse.SuspendLayout()
        Me.tblCourseFormat.SuspendLayout()
        Me.grpTemperature.SuspendLayout()
        Me.tblTemperatureFormat.SuspendLayout()
        Me.grpStatusSpeed.SuspendLayout()
        Me.tblSpeedFormat.SuspendLayout()
        Me.grpStatusDuration.SuspendLayout()
        Me.tblDurationFormat.SuspendLayout()
        Me.grpAltitude.SuspendLayout()
        Me.tblAltitudeFormat.SuspendLayout()
        Me.grpLatLong.SuspendLayout()
        Me.tblLatLongFormat.SuspendLayout()
        Me.grpDateTime.SuspendLayout()
        Me.tblTimeFormat.SuspendLayout()
        Me.tpgTimeZone.SuspendLayout()
        Me.grpDaylightSavings.SuspendLayout()
        Me.tblDaylightSavings.SuspendLayout()
        Me.tblCustomRules.SuspendLayout()
        Me.grpDisplayTime.SuspendLayout()
        Me.tblDisplayTime.SuspendLayout()
        Me.tpgPhotos.SuspendLayout()
        Me.grpTrackstickWatermark.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.grpFlickr.SuspendLayout()
        Me.FlowLayoutPanelFlickrUserControls.SuspendLayout()
        Me.FlowLayoutPanelFlickrUser.SuspendLayout()
        Me.grpGoogleEarth.SuspendLayout()
        Me.tblPhotoResize.SuspendLayout()
        Me.FlowLayoutPanelResize.SuspendLayout()
        CType(Me.trackBarPhotoResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLocationMatching.SuspendLayout()
        Me.tblGeotag.SuspendLayout()
        CType(Me.nudMatchThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgAdvanced.SuspendLayout()
        Me.grpDeviceNameValidation.SuspendLayout()
        Me.grpPowerInterruptionAlerts.SuspendLayout()
        Me.grpRoutes.SuspendLayout()
        Me.pnlRouteThreshold.SuspendLayout()
        CType(Me.trbarRouteThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStops.SuspendLayout()
        Me.tblExtendStops.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.nudExtendStops, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblGroupStops.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.nudGroupStops, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(490, 579)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 100
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "&OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "&Cancel"
        '
        'TabControlPreferences
        '
        Me.TabControlPreferences.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlPreferences.Controls.Add(Me.tpgGeneral)
        Me.TabControlPreferences.Controls.Add(Me.tpgLocations)
        Me.TabControlPreferences.Controls.Add(Me.tpgTimeZone)
        Me.TabControlPreferences.Controls.Add(Me.tpgPhotos)
        Me.TabControlPreferences.Controls.Add(Me.tpgAdvanced)
        Me.TabControlPreferences.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControlPreferences.Location = New System.Drawing.Point(5, 3)
        Me.TabControlPreferences.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControlPreferences.Name = "TabControlPreferences"
        Me.TabControlPreferences.SelectedIndex = 0
        Me.TabControlPreferences.Size = New System.Drawing.Size(631, 574)
        Me.TabControlPreferences.TabIndex = 1
        '
        'tpgGeneral
        '
        Me.tpgGeneral.Controls.Add(Me.grpDownloading)
        Me.tpgGeneral.Controls.Add(Me.grpDefaultDirectory)
        Me.tpgGeneral.Controls.Add(Me.grpPreferences)
        Me.tpgGeneral.Controls.Add(Me.grpStartup)
        Me.tpgGeneral.Controls.Add(Me.grpUpdates)
        Me.tpgGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpgGeneral.Margin = New System.Windows.Forms.Padding(2)
        Me.tpgGeneral.Name = "tpgGeneral"
        Me.tpgGeneral.Padding = New System.Windows.Forms.Padding(2)
        Me.tpgGeneral.Size = New System.Drawing.Size(623, 548)
        Me.tpgGeneral.TabIndex = 0
        Me.tpgGeneral.Text = "General"
        Me.tpgGeneral.UseVisualStyleBackColor = True
        '
        'grpDownloading
        '
        Me.grpDownloading.Controls.Add(Me.chkEraseMemoryAfterDownload)
        Me.grpDownloading.Controls.Add(Me.FlowLayoutPanel1)
        Me.grpDownloading.Controls.Add(Me.FlowLayoutPanelDefaultDownloadFileName)
        Me.grpDownloading.Controls.Add(Me.Label12)
        Me.grpDownloading.Controls.Add(Me.Label11)
        Me.grpDownloading.Controls.Add(Me.cboDefaultDownloadFileType)
        Me.grpDownloading.Location = New System.Drawing.Point(13, 112)
        Me.grpDownloading.Margin = New System.Windows.Forms.Padding(2)
        Me.grpDownloading.Name = "grpDownloading"
        Me.grpDownloading.Padding = New System.Windows.Forms.Padding(2)
        Me.grpDownloading.Size = New System.Drawing.Size(598, 199)
        Me.grpDownloading.TabIndex = 7
        Me.grpDownloading.TabStop = False
        Me.grpDownloading.Text = "Downloading"
        '
        'chkEraseMemoryAfterDownload
        '
        Me.chkEraseMemoryAfterDownload.AutoSize = True
        Me.chkEraseMemoryAfterDownload.Location = New System.Drawing.Point(312, 121)
        Me.chkEraseMemoryAfterDownload.Name = "chkEraseMemoryAfterDownload"
        Me.chkEraseMemoryAfterDownload.Size = New System.Drawing.Size(234, 17)
        Me.chkEraseMemoryAfterDownload.TabIndex = 5
        Me.chkEraseMemoryAfterDownload.Text = "Erase Trackstick memory after downloading"
        Me.chkEraseMemoryAfterDownload.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Label14)
        Me.FlowLayoutPanel1.Controls.Add(Me.optDoNotDownload)
        Me.FlowLayoutPanel1.Controls.Add(Me.optPromptForDownload)
        Me.FlowLayoutPanel1.Controls.Add(Me.optAutoDownload)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(12, 24)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(190, 84)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(160, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "When a Trackstick is plugged in:"
        '
        'optDoNotDownload
        '
        Me.optDoNotDownload.AutoSize = True
        Me.optDoNotDownload.Checked = True
        Me.optDoNotDownload.Location = New System.Drawing.Point(3, 16)
        Me.optDoNotDownload.Name = "optDoNotDownload"
        Me.optDoNotDownload.Size = New System.Drawing.Size(106, 17)
        Me.optDoNotDownload.TabIndex = 5
        Me.optDoNotDownload.TabStop = True
        Me.optDoNotDownload.Text = "Do not download"
        Me.optDoNotDownload.UseVisualStyleBackColor = True
        '
        'optPromptForDownload
        '
        Me.optPromptForDownload.AutoSize = True
        Me.optPromptForDownload.Location = New System.Drawing.Point(3, 39)
        Me.optPromptForDownload.Name = "optPromptForDownload"
        Me.optPromptForDownload.Size = New System.Drawing.Size(125, 17)
        Me.optPromptForDownload.TabIndex = 6
        Me.optPromptForDownload.Text = "Prompt for download"
        Me.optPromptForDownload.UseVisualStyleBackColor = True
        '
        'optAutoDownload
        '
        Me.optAutoDownload.AutoSize = True
        Me.optAutoDownload.Location = New System.Drawing.Point(3, 62)
        Me.optAutoDownload.Name = "optAutoDownload"
        Me.optAutoDownload.Size = New System.Drawing.Size(138, 17)
        Me.optAutoDownload.TabIndex = 7
        Me.optAutoDownload.Text = "Automatically download"
        Me.optAutoDownload.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanelDefaultDownloadFileName
        '
        Me.FlowLayoutPanelDefaultDownloadFileName.Controls.Add(Me.Label13)
        Me.FlowLayoutPanelDefaultDownloadFileName.Controls.Add(Me.optNone)
        Me.FlowLayoutPanelDefaultDownloadFileName.Controls.Add(Me.optDownloadDate)
        Me.FlowLayoutPanelDefaultDownloadFileName.Controls.Add(Me.optDeviceNameDownloadDate)
        Me.FlowLayoutPanelDefaultDownloadFileName.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanelDefaultDownloadFileName.Location = New System.Drawing.Point(312, 24)
        Me.FlowLayoutPanelDefaultDownloadFileName.Name = "FlowLayoutPanelDefaultDownloadFileName"
        Me.FlowLayoutPanelDefaultDownloadFileName.Size = New System.Drawing.Size(190, 84)
        Me.FlowLayoutPanelDefaultDownloadFileName.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(95, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Default File Name:"
        '
        'optNone
        '
        Me.optNone.AutoSize = True
        Me.optNone.Checked = True
        Me.optNone.Location = New System.Drawing.Point(3, 16)
        Me.optNone.Name = "optNone"
        Me.optNone.Size = New System.Drawing.Size(94, 17)
        Me.optNone.TabIndex = 5
        Me.optNone.TabStop = True
        Me.optNone.Text = "Do not default"
        Me.optNone.UseVisualStyleBackColor = True
        '
        'optDownloadDate
        '
        Me.optDownloadDate.AutoSize = True
        Me.optDownloadDate.Location = New System.Drawing.Point(3, 39)
        Me.optDownloadDate.Name = "optDownloadDate"
        Me.optDownloadDate.Size = New System.Drawing.Size(97, 17)
        Me.optDownloadDate.TabIndex = 6
        Me.optDownloadDate.Text = "Download date"
        Me.optDownloadDate.UseVisualStyleBackColor = True
        '
        'optDeviceNameDownloadDate
        '
        Me.optDeviceNameDownloadDate.AutoSize = True
        Me.optDeviceNameDownloadDate.Location = New System.Drawing.Point(3, 62)
        Me.optDeviceNameDownloadDate.Name = "optDeviceNameDownloadDate"
        Me.optDeviceNameDownloadDate.Size = New System.Drawing.Size(182, 17)
        Me.optDeviceNameDownloadDate.TabIndex = 7
        Me.optDeviceNameDownloadDate.Text = "Device Name and download date"
        Me.optDeviceNameDownloadDate.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(9, 159)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(273, 32)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "NOTE: Trackstick File (*.tsf) is highly recommended as this allows later re-expor" & _
            "ting into different file formats"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 121)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(137, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Default download file type:"
        '
        'cboDefaultDownloadFileType
        '
        Me.cboDefaultDownloadFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultDownloadFileType.FormattingEnabled = True
        Me.cboDefaultDownloadFileType.Items.AddRange(New Object() {"Trackstick File (*.tsf)", "Google Earth fly-through (*.kmz)", "Google Earth timeline (*.kmz)", "Google Earth pushpins (*.kmz)", "Web Page (*.html)", "Rich Text Format (*.rtf)", "Comma Separated Value (*.csv)", "GPS Exchange Format (*.gpx)"})
        Me.cboDefaultDownloadFileType.Location = New System.Drawing.Point(11, 136)
        Me.cboDefaultDownloadFileType.Margin = New System.Windows.Forms.Padding(2)
        Me.cboDefaultDownloadFileType.Name = "cboDefaultDownloadFileType"
        Me.cboDefaultDownloadFileType.Size = New System.Drawing.Size(250, 21)
        Me.cboDefaultDownloadFileType.TabIndex = 3
        '
        'grpDefaultDirectory
        '
        Me.grpDefaultDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDefaultDirectory.Controls.Add(Me.chkSaveDeviceNameSubdirectory)
        Me.grpDefaultDirectory.Controls.Add(Me.btnBrowse)
        Me.grpDefaultDirectory.Controls.Add(Me.lblDownloads)
        Me.grpDefaultDirectory.Controls.Add(Me.txtDefaultDirectory)
        Me.grpDefaultDirectory.Location = New System.Drawing.Point(13, 4)
        Me.grpDefaultDirectory.Margin = New System.Windows.Forms.Padding(2)
        Me.grpDefaultDirectory.Name = "grpDefaultDirectory"
        Me.grpDefaultDirectory.Padding = New System.Windows.Forms.Padding(2)
        Me.grpDefaultDirectory.Size = New System.Drawing.Size(598, 104)
        Me.grpDefaultDirectory.TabIndex = 6
        Me.grpDefaultDirectory.TabStop = False
        Me.grpDefaultDirectory.Text = "Default Directory"
        '
        'chkSaveDeviceNameSubdirectory
        '
        Me.chkSaveDeviceNameSubdirectory.AutoSize = True
        Me.chkSaveDeviceNameSubdirectory.Location = New System.Drawing.Point(11, 77)
        Me.chkSaveDeviceNameSubdirectory.Name = "chkSaveDeviceNameSubdirectory"
        Me.chkSaveDeviceNameSubdirectory.Size = New System.Drawing.Size(312, 17)
        Me.chkSaveDeviceNameSubdirectory.TabIndex = 7
        Me.chkSaveDeviceNameSubdirectory.Text = "Save files to a device name subdirectory when downloading"
        Me.chkSaveDeviceNameSubdirectory.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        Me.btnBrowse.AutoSize = True
        Me.btnBrowse.Location = New System.Drawing.Point(524, 39)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(58, 25)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'lblDownloads
        '
        Me.lblDownloads.AutoSize = True
        Me.lblDownloads.Location = New System.Drawing.Point(9, 26)
        Me.lblDownloads.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDownloads.Name = "lblDownloads"
        Me.lblDownloads.Size = New System.Drawing.Size(165, 13)
        Me.lblDownloads.TabIndex = 1
        Me.lblDownloads.Text = "Save files to and open files from:"
        '
        'txtDefaultDirectory
        '
        Me.txtDefaultDirectory.Location = New System.Drawing.Point(11, 42)
        Me.txtDefaultDirectory.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDefaultDirectory.Name = "txtDefaultDirectory"
        Me.txtDefaultDirectory.ReadOnly = True
        Me.txtDefaultDirectory.Size = New System.Drawing.Size(509, 21)
        Me.txtDefaultDirectory.TabIndex = 0
        '
        'grpPreferences
        '
        Me.grpPreferences.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPreferences.Controls.Add(Me.chkClampAltitudes)
        Me.grpPreferences.Controls.Add(Me.chkPromptForDeviceName)
        Me.grpPreferences.Controls.Add(Me.chkShowSplashScreen)
        Me.grpPreferences.Controls.Add(Me.chkSeparateDateAndTimeCSV)
        Me.grpPreferences.Controls.Add(Me.chkPromptForSave)
        Me.grpPreferences.Controls.Add(Me.chkLaunchApp)
        Me.grpPreferences.Location = New System.Drawing.Point(13, 315)
        Me.grpPreferences.Margin = New System.Windows.Forms.Padding(2)
        Me.grpPreferences.Name = "grpPreferences"
        Me.grpPreferences.Padding = New System.Windows.Forms.Padding(2)
        Me.grpPreferences.Size = New System.Drawing.Size(598, 101)
        Me.grpPreferences.TabIndex = 3
        Me.grpPreferences.TabStop = False
        Me.grpPreferences.Text = "Preferences"
        '
        'chkClampAltitudes
        '
        Me.chkClampAltitudes.AutoSize = True
        Me.chkClampAltitudes.Location = New System.Drawing.Point(312, 21)
        Me.chkClampAltitudes.Name = "chkClampAltitudes"
        Me.chkClampAltitudes.Size = New System.Drawing.Size(225, 17)
        Me.chkClampAltitudes.TabIndex = 4
        Me.chkClampAltitudes.Text = "Clamp altitudes to ground in Google Earth"
        Me.chkClampAltitudes.UseVisualStyleBackColor = True
        '
        'chkPromptForDeviceName
        '
        Me.chkPromptForDeviceName.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkPromptForDeviceName.Location = New System.Drawing.Point(12, 66)
        Me.chkPromptForDeviceName.Name = "chkPromptForDeviceName"
        Me.chkPromptForDeviceName.Size = New System.Drawing.Size(270, 33)
        Me.chkPromptForDeviceName.TabIndex = 3
        Me.chkPromptForDeviceName.Text = "Prompt for device name when the Trackstick is plugged in"
        Me.chkPromptForDeviceName.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkPromptForDeviceName.UseVisualStyleBackColor = True
        '
        'chkShowSplashScreen
        '
        Me.chkShowSplashScreen.AutoSize = True
        Me.chkShowSplashScreen.Location = New System.Drawing.Point(312, 72)
        Me.chkShowSplashScreen.Name = "chkShowSplashScreen"
        Me.chkShowSplashScreen.Size = New System.Drawing.Size(171, 17)
        Me.chkShowSplashScreen.TabIndex = 6
        Me.chkShowSplashScreen.Text = "Show splash screen at startup"
        Me.chkShowSplashScreen.UseVisualStyleBackColor = True
        '
        'chkSeparateDateAndTimeCSV
        '
        Me.chkSeparateDateAndTimeCSV.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkSeparateDateAndTimeCSV.Location = New System.Drawing.Point(312, 43)
        Me.chkSeparateDateAndTimeCSV.Name = "chkSeparateDateAndTimeCSV"
        Me.chkSeparateDateAndTimeCSV.Size = New System.Drawing.Size(277, 46)
        Me.chkSeparateDateAndTimeCSV.TabIndex = 5
        Me.chkSeparateDateAndTimeCSV.Text = "Split date and time into two fields when exporting locations to Comma Separated V" & _
            "alue (*.csv) format"
        Me.chkSeparateDateAndTimeCSV.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkSeparateDateAndTimeCSV.UseVisualStyleBackColor = True
        '
        'chkPromptForSave
        '
        Me.chkPromptForSave.AutoSize = True
        Me.chkPromptForSave.Location = New System.Drawing.Point(12, 43)
        Me.chkPromptForSave.Name = "chkPromptForSave"
        Me.chkPromptForSave.Size = New System.Drawing.Size(270, 17)
        Me.chkPromptForSave.TabIndex = 2
        Me.chkPromptForSave.Text = "Prompt for save when downloading Trackstick data"
        Me.chkPromptForSave.UseVisualStyleBackColor = True
        '
        'chkLaunchApp
        '
        Me.chkLaunchApp.AutoSize = True
        Me.chkLaunchApp.Location = New System.Drawing.Point(12, 21)
        Me.chkLaunchApp.Name = "chkLaunchApp"
        Me.chkLaunchApp.Size = New System.Drawing.Size(176, 17)
        Me.chkLaunchApp.TabIndex = 1
        Me.chkLaunchApp.Text = "Launch application after export"
        Me.chkLaunchApp.UseVisualStyleBackColor = True
        '
        'grpStartup
        '
        Me.grpStartup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpStartup.Controls.Add(Me.chkStartWithWindows)
        Me.grpStartup.Location = New System.Drawing.Point(13, 499)
        Me.grpStartup.Margin = New System.Windows.Forms.Padding(2)
        Me.grpStartup.Name = "grpStartup"
        Me.grpStartup.Padding = New System.Windows.Forms.Padding(2)
        Me.grpStartup.Size = New System.Drawing.Size(598, 45)
        Me.grpStartup.TabIndex = 5
        Me.grpStartup.TabStop = False
        Me.grpStartup.Text = "Startup"
        '
        'chkStartWithWindows
        '
        Me.chkStartWithWindows.AutoSize = True
        Me.chkStartWithWindows.Location = New System.Drawing.Point(12, 21)
        Me.chkStartWithWindows.Name = "chkStartWithWindows"
        Me.chkStartWithWindows.Size = New System.Drawing.Size(253, 17)
        Me.chkStartWithWindows.TabIndex = 3
        Me.chkStartWithWindows.Text = "Start LorriNor when I start Windows"
        Me.chkStartWithWindows.UseVisualStyleBackColor = True
        '
        'grpUpdates
        '
        Me.grpUpdates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpUpdates.Controls.Add(Me.chkAutoCheckForUpdates)
        Me.grpUpdates.Controls.Add(Me.btnCheckForUpdates)
        Me.grpUpdates.Controls.Add(Me.lblCheckForUpdates)
        Me.grpUpdates.Location = New System.Drawing.Point(13, 420)
        Me.grpUpdates.Margin = New System.Windows.Forms.Padding(2)
        Me.grpUpdates.Name = "grpUpdates"
        Me.grpUpdates.Padding = New System.Windows.Forms.Padding(2)
        Me.grpUpdates.Size = New System.Drawing.Size(598, 75)
        Me.grpUpdates.TabIndex = 4
        Me.grpUpdates.TabStop = False
        Me.grpUpdates.Text = "Updates"
        '
        'chkAutoCheckForUpdates
        '
        Me.chkAutoCheckForUpdates.AutoSize = True
        Me.chkAutoCheckForUpdates.Location = New System.Drawing.Point(85, 48)
        Me.chkAutoCheckForUpdates.Name = "chkAutoCheckForUpdates"
        Me.chkAutoCheckForUpdates.Size = New System.Drawing.Size(180, 17)
        Me.chkAutoCheckForUpdates.TabIndex = 3
        Me.chkAutoCheckForUpdates.Text = "Check for updates automatically"
        Me.chkAutoCheckForUpdates.UseVisualStyleBackColor = True
        '
        'btnCheckForUpdates
        '
        Me.btnCheckForUpdates.AutoSize = True
        Me.btnCheckForUpdates.Location = New System.Drawing.Point(12, 18)
        Me.btnCheckForUpdates.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCheckForUpdates.Name = "btnCheckForUpdates"
        Me.btnCheckForUpdates.Size = New System.Drawing.Size(69, 25)
        Me.btnCheckForUpdates.TabIndex = 2
        Me.btnCheckForUpdates.Text = "&Update..."
        Me.btnCheckForUpdates.UseVisualStyleBackColor = True
        '
        'lblCheckForUpdates
        '
        Me.lblCheckForUpdates.AutoSize = True
        Me.lblCheckForUpdates.Location = New System.Drawing.Point(83, 24)
        Me.lblCheckForUpdates.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCheckForUpdates.Name = "lblCheckForUpdates"
        Me.lblCheckForUpdates.Size = New System.Drawing.Size(236, 13)
        Me.lblCheckForUpdates.TabIndex = 1
        Me.lblCheckForUpdates.Text = "Check for LorriNor software updates"
        '
        'tpgLocations
        '
        Me.tpgLocations.Controls.Add(Me.chkDisplaySignal)
        Me.tpgLocations.Controls.Add(Me.chkDisplayGPSFix)
        Me.tpgLocations.Controls.Add(Me.chkDisplayPowerOnOff)
        Me.tpgLocations.Controls.Add(Me.grpMapLink)
        Me.tpgLocations.Controls.Add(Me.grpCourse)
        Me.tpgLocations.Controls.Add(Me.grpTemperature)
        Me.tpgLocations.Controls.Add(Me.grpStatusSpeed)
        Me.tpgLocations.Controls.Add(Me.grpStatusDuration)
        Me.tpgLocations.Controls.Add(Me.grpAltitude)
        Me.tpgLocations.Controls.Add(Me.grpLatLong)
        Me.tpgLocations.Controls.Add(Me.lblLocationDisplayOptions)
        Me.tpgLocations.Controls.Add(Me.grpDateTime)
        Me.tpgLocations.Location = New System.Drawing.Point(4, 22)
        Me.tpgLocations.Margin = New System.Windows.Forms.Padding(2)
        Me.tpgLocations.Name = "tpgLocations"
        Me.tpgLocations.Padding = New System.Windows.Forms.Padding(2)
        Me.tpgLocations.Size = New System.Drawing.Size(623, 548)
        Me.tpgLocations.TabIndex = 1
        Me.tpgLocations.Text = "Locations"
        Me.tpgLocations.UseVisualStyleBackColor = True
        '
        'chkDisplaySignal
        '
        Me.chkDisplaySignal.AutoSize = True
        Me.chkDisplaySignal.Location = New System.Drawing.Point(21, 495)
        Me.chkDisplaySignal.Name = "chkDisplaySignal"
        Me.chkDisplaySignal.Size = New System.Drawing.Size(91, 17)
        Me.chkDisplaySignal.TabIndex = 13
        Me.chkDisplaySignal.Text = "Display Signal"
        Me.chkDisplaySignal.UseVisualStyleBackColor = True
        '
        'chkDisplayGPSFix
        '
        Me.chkDisplayGPSFix.AutoSize = True
        Me.chkDisplayGPSFix.Location = New System.Drawing.Point(21, 470)
        Me.chkDisplayGPSFix.Name = "chkDisplayGPSFix"
        Me.chkDisplayGPSFix.Size = New System.Drawing.Size(99, 17)
        Me.chkDisplayGPSFix.TabIndex = 12
        Me.chkDisplayGPSFix.Text = "Display GPS Fix"
        Me.chkDisplayGPSFix.UseVisualStyleBackColor = True
        '
        'chkDisplayPowerOnOff
        '
        Me.chkDisplayPowerOnOff.AutoSize = True
        Me.chkDisplayPowerOnOff.Location = New System.Drawing.Point(21, 520)
        Me.chkDisplayPowerOnOff.Name = "chkDisplayPowerOnOff"
        Me.chkDisplayPowerOnOff.Size = New System.Drawing.Size(169, 17)
        Me.chkDisplayPowerOnOff.TabIndex = 14
        Me.chkDisplayPowerOnOff.Text = "Display Power On/Off records"
        Me.chkDisplayPowerOnOff.UseVisualStyleBackColor = True
        '
        'grpMapLink
        '
        Me.grpMapLink.Controls.Add(Me.tblMapLink)
        Me.grpMapLink.Location = New System.Drawing.Point(317, 352)
        Me.grpMapLink.Margin = New System.Windows.Forms.Padding(2)
        Me.grpMapLink.Name = "grpMapLink"
        Me.grpMapLink.Padding = New System.Windows.Forms.Padding(2)
        Me.grpMapLink.Size = New System.Drawing.Size(293, 102)
        Me.grpMapLink.TabIndex = 11
        Me.grpMapLink.TabStop = False
        Me.grpMapLink.Text = "Map Link"
        '
        'tblMapLink
        '
        Me.tblMapLink.AutoSize = True
        Me.tblMapLink.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblMapLink.ColumnCount = 2
        Me.tblMapLink.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMapLink.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMapLink.Controls.Add(Me.optVirtualEarth, 0, 2)
        Me.tblMapLink.Controls.Add(Me.optMapQuest, 0, 1)
        Me.tblMapLink.Controls.Add(Me.optGoogleMaps, 0, 0)
        Me.tblMapLink.Location = New System.Drawing.Point(8, 24)
        Me.tblMapLink.Margin = New System.Windows.Forms.Padding(2)
        Me.tblMapLink.Name = "tblMapLink"
        Me.tblMapLink.RowCount = 3
        Me.tblMapLink.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMapLink.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMapLink.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMapLink.Size = New System.Drawing.Size(90, 63)
        Me.tblMapLink.TabIndex = 6
        '
        'optVirtualEarth
        '
        Me.optVirtualEarth.AutoSize = True
        Me.optVirtualEarth.Location = New System.Drawing.Point(2, 44)
        Me.optVirtualEarth.Margin = New System.Windows.Forms.Padding(2)
        Me.optVirtualEarth.Name = "optVirtualEarth"
        Me.optVirtualEarth.Size = New System.Drawing.Size(71, 17)
        Me.optVirtualEarth.TabIndex = 8
        Me.optVirtualEarth.Text = "Live Local"
        Me.optVirtualEarth.UseVisualStyleBackColor = True
        '
        'optMapQuest
        '
        Me.optMapQuest.AutoSize = True
        Me.optMapQuest.Location = New System.Drawing.Point(2, 23)
        Me.optMapQuest.Margin = New System.Windows.Forms.Padding(2)
        Me.optMapQuest.Name = "optMapQuest"
        Me.optMapQuest.Size = New System.Drawing.Size(74, 17)
        Me.optMapQuest.TabIndex = 5
        Me.optMapQuest.Text = "MapQuest"
        Me.optMapQuest.UseVisualStyleBackColor = True
        '
        'optGoogleMaps
        '
        Me.optGoogleMaps.AutoSize = True
        Me.optGoogleMaps.Checked = True
        Me.optGoogleMaps.Location = New System.Drawing.Point(2, 2)
        Me.optGoogleMaps.Margin = New System.Windows.Forms.Padding(2)
        Me.optGoogleMaps.Name = "optGoogleMaps"
        Me.optGoogleMaps.Size = New System.Drawing.Size(86, 17)
        Me.optGoogleMaps.TabIndex = 4
        Me.optGoogleMaps.TabStop = True
        Me.optGoogleMaps.Text = "Google Maps"
        Me.optGoogleMaps.UseVisualStyleBackColor = True
        '
        'grpCourse
        '
        Me.grpCourse.Controls.Add(Me.chkCourse)
        Me.grpCourse.Controls.Add(Me.tblCourseFormat)
        Me.grpCourse.Location = New System.Drawing.Point(13, 352)
        Me.grpCourse.Margin = New System.Windows.Forms.Padding(2)
        Me.grpCourse.Name = "grpCourse"
        Me.grpCourse.Padding = New System.Windows.Forms.Padding(2)
        Me.grpCourse.Size = New System.Drawing.Size(294, 102)
        Me.grpCourse.TabIndex = 10
        Me.grpCourse.TabStop = False
        Me.grpCourse.Text = "Course"
        '
        'chkCourse
        '
        Me.chkCourse.AutoSize = True
        Me.chkCourse.Location = New System.Drawing.Point(11, 78)
        Me.chkCourse.Name = "chkCourse"
        Me.chkCourse.Size = New System.Drawing.Size(55, 17)
        Me.chkCourse.TabIndex = 8
        Me.chkCourse.Text = "Visible"
        Me.chkCourse.UseVisualStyleBackColor = True
        '
        'tblCourseFormat
        '
        Me.tblCourseFormat.AutoSize = True
        Me.tblCourseFormat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblCourseFormat.ColumnCount = 2
        Me.tblCourseFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblCourseFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblCourseFormat.Controls.Add(Me.lblDegrees, 1, 1)
        Me.tblCourseFormat.Controls.Add(Me.optDegrees, 0, 1)
        Me.tblCourseFormat.Controls.Add(Me.optDirection, 0, 0)
        Me.tblCourseFormat.Controls.Add(Me.lblDirection, 1, 0)
        Me.tblCourseFormat.Location = New System.Drawing.Point(8, 24)
        Me.tblCourseFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.tblCourseFormat.Name = "tblCourseFormat"
        Me.tblCourseFormat.RowCount = 2
        Me.tblCourseFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblCourseFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblCourseFormat.Size = New System.Drawing.Size(155, 42)
        Me.tblCourseFormat.TabIndex = 7
        '
        'lblDegrees
        '
        Me.lblDegrees.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDegrees.AutoSize = True
        Me.lblDegrees.Location = New System.Drawing.Point(73, 25)
        Me.lblDegrees.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDegrees.Name = "lblDegrees"
        Me.lblDegrees.Size = New System.Drawing.Size(61, 13)
        Me.lblDegrees.TabIndex = 7
        Me.lblDegrees.Text = "(359.5678)"
        '
        'optDegrees
        '
        Me.optDegrees.AutoSize = True
        Me.optDegrees.Location = New System.Drawing.Point(2, 23)
        Me.optDegrees.Margin = New System.Windows.Forms.Padding(2)
        Me.optDegrees.Name = "optDegrees"
        Me.optDegrees.Size = New System.Drawing.Size(65, 17)
        Me.optDegrees.TabIndex = 5
        Me.optDegrees.Text = "Degrees"
        Me.optDegrees.UseVisualStyleBackColor = True
        '
        'optDirection
        '
        Me.optDirection.AutoSize = True
        Me.optDirection.Checked = True
        Me.optDirection.Location = New System.Drawing.Point(2, 2)
        Me.optDirection.Margin = New System.Windows.Forms.Padding(2)
        Me.optDirection.Name = "optDirection"
        Me.optDirection.Size = New System.Drawing.Size(67, 17)
        Me.optDirection.TabIndex = 4
        Me.optDirection.TabStop = True
        Me.optDirection.Text = "Direction"
        Me.optDirection.UseVisualStyleBackColor = True
        '
        'lblDirection
        '
        Me.lblDirection.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDirection.AutoSize = True
        Me.lblDirection.Location = New System.Drawing.Point(73, 4)
        Me.lblDirection.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDirection.Name = "lblDirection"
        Me.lblDirection.Size = New System.Drawing.Size(80, 13)
        Me.lblDirection.TabIndex = 6
        Me.lblDirection.Text = "(N, E, S, W ...)"
        '
        'grpTemperature
        '
        Me.grpTemperature.Controls.Add(Me.chkTemperature)
        Me.grpTemperature.Controls.Add(Me.tblTemperatureFormat)
        Me.grpTemperature.Location = New System.Drawing.Point(316, 141)
        Me.grpTemperature.Margin = New System.Windows.Forms.Padding(2)
        Me.grpTemperature.Name = "grpTemperature"
        Me.grpTemperature.Padding = New System.Windows.Forms.Padding(2)
        Me.grpTemperature.Size = New System.Drawing.Size(293, 102)
        Me.grpTemperature.TabIndex = 7
        Me.grpTemperature.TabStop = False
        Me.grpTemperature.Text = "Temperature"
        '
        'chkTemperature
        '
        Me.chkTemperature.AutoSize = True
        Me.chkTemperature.Location = New System.Drawing.Point(11, 78)
        Me.chkTemperature.Name = "chkTemperature"
        Me.chkTemperature.Size = New System.Drawing.Size(55, 17)
        Me.chkTemperature.TabIndex = 8
        Me.chkTemperature.Text = "Visible"
        Me.chkTemperature.UseVisualStyleBackColor = True
        '
        'tblTemperatureFormat
        '
        Me.tblTemperatureFormat.AutoSize = True
        Me.tblTemperatureFormat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblTemperatureFormat.ColumnCount = 2
        Me.tblTemperatureFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblTemperatureFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblTemperatureFormat.Controls.Add(Me.lblCelsius, 1, 1)
        Me.tblTemperatureFormat.Controls.Add(Me.optCelsius, 0, 1)
        Me.tblTemperatureFormat.Controls.Add(Me.optFahrenheit, 0, 0)
        Me.tblTemperatureFormat.Controls.Add(Me.lblFahrenheit, 1, 0)
        Me.tblTemperatureFormat.Location = New System.Drawing.Point(8, 24)
        Me.tblTemperatureFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.tblTemperatureFormat.Name = "tblTemperatureFormat"
        Me.tblTemperatureFormat.RowCount = 2
        Me.tblTemperatureFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTemperatureFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTemperatureFormat.Size = New System.Drawing.Size(107, 42)
        Me.tblTemperatureFormat.TabIndex = 7
        '
        'lblCelsius
        '
        Me.lblCelsius.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCelsius.AutoSize = True
        Me.lblCelsius.Location = New System.Drawing.Point(83, 25)
        Me.lblCelsius.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCelsius.Name = "lblCelsius"
        Me.lblCelsius.Size = New System.Drawing.Size(22, 13)
        Me.lblCelsius.TabIndex = 7
        Me.lblCelsius.Text = "(C)"
        '
        'optCelsius
        '
        Me.optCelsius.AutoSize = True
        Me.optCelsius.Location = New System.Drawing.Point(2, 23)
        Me.optCelsius.Margin = New System.Windows.Forms.Padding(2)
        Me.optCelsius.Name = "optCelsius"
        Me.optCelsius.Size = New System.Drawing.Size(58, 17)
        Me.optCelsius.TabIndex = 5
        Me.optCelsius.Text = "Celsius"
        Me.optCelsius.UseVisualStyleBackColor = True
        '
        'optFahrenheit
        '
        Me.optFahrenheit.AutoSize = True
        Me.optFahrenheit.Checked = True
        Me.optFahrenheit.Location = New System.Drawing.Point(2, 2)
        Me.optFahrenheit.Margin = New System.Windows.Forms.Padding(2)
        Me.optFahrenheit.Name = "optFahrenheit"
        Me.optFahrenheit.Size = New System.Drawing.Size(77, 17)
        Me.optFahrenheit.TabIndex = 4
        Me.optFahrenheit.TabStop = True
        Me.optFahrenheit.Text = "Fahrenheit"
        Me.optFahrenheit.UseVisualStyleBackColor = True
        '
        'lblFahrenheit
        '
        Me.lblFahrenheit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFahrenheit.AutoSize = True
        Me.lblFahrenheit.Location = New System.Drawing.Point(83, 4)
        Me.lblFahrenheit.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFahrenheit.Name = "lblFahrenheit"
        Me.lblFahrenheit.Size = New System.Drawing.Size(21, 13)
        Me.lblFahrenheit.TabIndex = 6
        Me.lblFahrenheit.Text = "(F)"
        '
        'grpStatusSpeed
        '
        Me.grpStatusSpeed.Controls.Add(Me.tblSpeedFormat)
        Me.grpStatusSpeed.Location = New System.Drawing.Point(13, 247)
        Me.grpStatusSpeed.Margin = New System.Windows.Forms.Padding(2)
        Me.grpStatusSpeed.Name = "grpStatusSpeed"
        Me.grpStatusSpeed.Padding = New System.Windows.Forms.Padding(2)
        Me.grpStatusSpeed.Size = New System.Drawing.Size(294, 101)
        Me.grpStatusSpeed.TabIndex = 8
        Me.grpStatusSpeed.TabStop = False
        Me.grpStatusSpeed.Text = "Status (speed)"
        '
        'tblSpeedFormat
        '
        Me.tblSpeedFormat.AutoSize = True
        Me.tblSpeedFormat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblSpeedFormat.ColumnCount = 2
        Me.tblSpeedFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSpeedFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSpeedFormat.Controls.Add(Me.lblKPH, 1, 1)
        Me.tblSpeedFormat.Controls.Add(Me.optKPH, 0, 1)
        Me.tblSpeedFormat.Controls.Add(Me.optMPH, 0, 0)
        Me.tblSpeedFormat.Controls.Add(Me.lblMPH, 1, 0)
        Me.tblSpeedFormat.Controls.Add(Me.lblKTS, 1, 2)
        Me.tblSpeedFormat.Controls.Add(Me.optKTS, 0, 2)
        Me.tblSpeedFormat.Location = New System.Drawing.Point(8, 18)
        Me.tblSpeedFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.tblSpeedFormat.Name = "tblSpeedFormat"
        Me.tblSpeedFormat.RowCount = 3
        Me.tblSpeedFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSpeedFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSpeedFormat.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblSpeedFormat.Size = New System.Drawing.Size(160, 62)
        Me.tblSpeedFormat.TabIndex = 7
        '
        'lblKPH
        '
        Me.lblKPH.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblKPH.AutoSize = True
        Me.lblKPH.Location = New System.Drawing.Point(123, 25)
        Me.lblKPH.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblKPH.Name = "lblKPH"
        Me.lblKPH.Size = New System.Drawing.Size(32, 13)
        Me.lblKPH.TabIndex = 7
        Me.lblKPH.Text = "(kph)"
        '
        'optKPH
        '
        Me.optKPH.AutoSize = True
        Me.optKPH.Location = New System.Drawing.Point(2, 23)
        Me.optKPH.Margin = New System.Windows.Forms.Padding(2)
        Me.optKPH.Name = "optKPH"
        Me.optKPH.Size = New System.Drawing.Size(117, 17)
        Me.optKPH.TabIndex = 5
        Me.optKPH.Text = "kilometers per hour"
        Me.optKPH.UseVisualStyleBackColor = True
        '
        'optMPH
        '
        Me.optMPH.AutoSize = True
        Me.optMPH.Checked = True
        Me.optMPH.Location = New System.Drawing.Point(2, 2)
        Me.optMPH.Margin = New System.Windows.Forms.Padding(2)
        Me.optMPH.Name = "optMPH"
        Me.optMPH.Size = New System.Drawing.Size(92, 17)
        Me.optMPH.TabIndex = 4
        Me.optMPH.TabStop = True
        Me.optMPH.Text = "miles per hour"
        Me.optMPH.UseVisualStyleBackColor = True
        '
        'lblMPH
        '
        Me.lblMPH.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMPH.AutoSize = True
        Me.lblMPH.Location = New System.Drawing.Point(123, 4)
        Me.lblMPH.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMPH.Name = "lblMPH"
        Me.lblMPH.Size = New System.Drawing.Size(35, 13)
        Me.lblMPH.TabIndex = 6
        Me.lblMPH.Text = "(mph)"
        '
        'lblKTS
        '
        Me.lblKTS.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblKTS.AutoSize = True
        Me.lblKTS.Location = New System.Drawing.Point(123, 45)
        Me.lblKTS.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblKTS.Name = "lblKTS"
        Me.lblKTS.Size = New System.Drawing.Size(29, 13)
        Me.lblKTS.TabIndex = 9
        Me.lblKTS.Text = "(kts)"
        '
        'optKTS
        '
        Me.optKTS.AutoSize = True
        Me.optKTS.Location = New System.Drawing.Point(2, 44)
        Me.optKTS.Margin = New System.Windows.Forms.Padding(2)
        Me.optKTS.Name = "optKTS"
        Me.optKTS.Size = New System.Drawing.Size(51, 16)
        Me.optKTS.TabIndex = 8
        Me.optKTS.Text = "knots"
        Me.optKTS.UseVisualStyleBackColor = True
        '
        'grpStatusDuration
        '
        Me.grpStatusDuration.Controls.Add(Me.tblDurationFormat)
        Me.grpStatusDuration.Location = New System.Drawing.Point(316, 247)
        Me.grpStatusDuration.Margin = New System.Windows.Forms.Padding(2)
        Me.grpStatusDuration.Name = "grpStatusDuration"
        Me.grpStatusDuration.Padding = New System.Windows.Forms.Padding(2)
        Me.grpStatusDuration.Size = New System.Drawing.Size(294, 101)
        Me.grpStatusDuration.TabIndex = 9
        Me.grpStatusDuration.TabStop = False
        Me.grpStatusDuration.Text = "Status (duration)"
        '
        'tblDurationFormat
        '
        Me.tblDurationFormat.AutoSize = True
        Me.tblDurationFormat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblDurationFormat.ColumnCount = 2
        Me.tblDurationFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDurationFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDurationFormat.Controls.Add(Me.lblHoursMinutes, 1, 1)
        Me.tblDurationFormat.Controls.Add(Me.optHrMin, 0, 1)
        Me.tblDurationFormat.Controls.Add(Me.optMin, 0, 0)
        Me.tblDurationFormat.Controls.Add(Me.lblHours, 1, 0)
        Me.tblDurationFormat.Location = New System.Drawing.Point(8, 36)
        Me.tblDurationFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.tblDurationFormat.Name = "tblDurationFormat"
        Me.tblDurationFormat.RowCount = 2
        Me.tblDurationFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDurationFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDurationFormat.Size = New System.Drawing.Size(162, 42)
        Me.tblDurationFormat.TabIndex = 9
        '
        'lblHoursMinutes
        '
        Me.lblHoursMinutes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHoursMinutes.AutoSize = True
        Me.lblHoursMinutes.Location = New System.Drawing.Point(98, 25)
        Me.lblHoursMinutes.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHoursMinutes.Name = "lblHoursMinutes"
        Me.lblHoursMinutes.Size = New System.Drawing.Size(62, 13)
        Me.lblHoursMinutes.TabIndex = 7
        Me.lblHoursMinutes.Text = "(1 hr 3 min)"
        '
        'optHrMin
        '
        Me.optHrMin.AutoSize = True
        Me.optHrMin.Checked = True
        Me.optHrMin.Location = New System.Drawing.Point(2, 23)
        Me.optHrMin.Margin = New System.Windows.Forms.Padding(2)
        Me.optHrMin.Name = "optHrMin"
        Me.optHrMin.Size = New System.Drawing.Size(92, 17)
        Me.optHrMin.TabIndex = 5
        Me.optHrMin.TabStop = True
        Me.optHrMin.Text = "hours minutes"
        Me.optHrMin.UseVisualStyleBackColor = True
        '
        'optMin
        '
        Me.optMin.AutoSize = True
        Me.optMin.Location = New System.Drawing.Point(2, 2)
        Me.optMin.Margin = New System.Windows.Forms.Padding(2)
        Me.optMin.Name = "optMin"
        Me.optMin.Size = New System.Drawing.Size(62, 17)
        Me.optMin.TabIndex = 4
        Me.optMin.Text = "minutes"
        Me.optMin.UseVisualStyleBackColor = True
        '
        'lblHours
        '
        Me.lblHours.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHours.AutoSize = True
        Me.lblHours.Location = New System.Drawing.Point(98, 4)
        Me.lblHours.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHours.Name = "lblHours"
        Me.lblHours.Size = New System.Drawing.Size(46, 13)
        Me.lblHours.TabIndex = 6
        Me.lblHours.Text = "(63 min)"
        '
        'grpAltitude
        '
        Me.grpAltitude.Controls.Add(Me.chkAltitude)
        Me.grpAltitude.Controls.Add(Me.tblAltitudeFormat)
        Me.grpAltitude.Location = New System.Drawing.Point(13, 141)
        Me.grpAltitude.Margin = New System.Windows.Forms.Padding(2)
        Me.grpAltitude.Name = "grpAltitude"
        Me.grpAltitude.Padding = New System.Windows.Forms.Padding(2)
        Me.grpAltitude.Size = New System.Drawing.Size(294, 102)
        Me.grpAltitude.TabIndex = 6
        Me.grpAltitude.TabStop = False
        Me.grpAltitude.Text = "Altitude"
        '
        'chkAltitude
        '
        Me.chkAltitude.AutoSize = True
        Me.chkAltitude.Location = New System.Drawing.Point(11, 78)
        Me.chkAltitude.Name = "chkAltitude"
        Me.chkAltitude.Size = New System.Drawing.Size(55, 17)
        Me.chkAltitude.TabIndex = 8
        Me.chkAltitude.Text = "Visible"
        Me.chkAltitude.UseVisualStyleBackColor = True
        '
        'tblAltitudeFormat
        '
        Me.tblAltitudeFormat.AutoSize = True
        Me.tblAltitudeFormat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblAltitudeFormat.ColumnCount = 2
        Me.tblAltitudeFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAltitudeFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAltitudeFormat.Controls.Add(Me.lblMeters, 1, 1)
        Me.tblAltitudeFormat.Controls.Add(Me.optMeters, 0, 1)
        Me.tblAltitudeFormat.Controls.Add(Me.optFeet, 0, 0)
        Me.tblAltitudeFormat.Controls.Add(Me.lblFeet, 1, 0)
        Me.tblAltitudeFormat.Location = New System.Drawing.Point(8, 24)
        Me.tblAltitudeFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.tblAltitudeFormat.Name = "tblAltitudeFormat"
        Me.tblAltitudeFormat.RowCount = 2
        Me.tblAltitudeFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAltitudeFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAltitudeFormat.Size = New System.Drawing.Size(89, 42)
        Me.tblAltitudeFormat.TabIndex = 7
        '
        'lblMeters
        '
        Me.lblMeters.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMeters.AutoSize = True
        Me.lblMeters.Location = New System.Drawing.Point(64, 25)
        Me.lblMeters.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMeters.Name = "lblMeters"
        Me.lblMeters.Size = New System.Drawing.Size(23, 13)
        Me.lblMeters.TabIndex = 7
        Me.lblMeters.Text = "(m)"
        '
        'optMeters
        '
        Me.optMeters.AutoSize = True
        Me.optMeters.Location = New System.Drawing.Point(2, 23)
        Me.optMeters.Margin = New System.Windows.Forms.Padding(2)
        Me.optMeters.Name = "optMeters"
        Me.optMeters.Size = New System.Drawing.Size(58, 17)
        Me.optMeters.TabIndex = 5
        Me.optMeters.Text = "meters"
        Me.optMeters.UseVisualStyleBackColor = True
        '
        'optFeet
        '
        Me.optFeet.AutoSize = True
        Me.optFeet.Checked = True
        Me.optFeet.Location = New System.Drawing.Point(2, 2)
        Me.optFeet.Margin = New System.Windows.Forms.Padding(2)
        Me.optFeet.Name = "optFeet"
        Me.optFeet.Size = New System.Drawing.Size(45, 17)
        Me.optFeet.TabIndex = 4
        Me.optFeet.TabStop = True
        Me.optFeet.Text = "feet"
        Me.optFeet.UseVisualStyleBackColor = True
        '
        'lblFeet
        '
        Me.lblFeet.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFeet.AutoSize = True
        Me.lblFeet.Location = New System.Drawing.Point(64, 4)
        Me.lblFeet.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFeet.Name = "lblFeet"
        Me.lblFeet.Size = New System.Drawing.Size(23, 13)
        Me.lblFeet.TabIndex = 6
        Me.lblFeet.Text = "(ft)"
        '
        'grpLatLong
        '
        Me.grpLatLong.Controls.Add(Me.chkLatLong)
        Me.grpLatLong.Controls.Add(Me.tblLatLongFormat)
        Me.grpLatLong.Location = New System.Drawing.Point(316, 35)
        Me.grpLatLong.Margin = New System.Windows.Forms.Padding(2)
        Me.grpLatLong.Name = "grpLatLong"
        Me.grpLatLong.Padding = New System.Windows.Forms.Padding(2)
        Me.grpLatLong.Size = New System.Drawing.Size(293, 102)
        Me.grpLatLong.TabIndex = 5
        Me.grpLatLong.TabStop = False
        Me.grpLatLong.Text = "Latitude/Longitude"
        '
        'chkLatLong
        '
        Me.chkLatLong.AutoSize = True
        Me.chkLatLong.Location = New System.Drawing.Point(11, 78)
        Me.chkLatLong.Name = "chkLatLong"
        Me.chkLatLong.Size = New System.Drawing.Size(55, 17)
        Me.chkLatLong.TabIndex = 7
        Me.chkLatLong.Text = "Visible"
        Me.chkLatLong.UseVisualStyleBackColor = True
        '
        'tblLatLongFormat
        '
        Me.tblLatLongFormat.AutoSize = True
        Me.tblLatLongFormat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblLatLongFormat.ColumnCount = 2
        Me.tblLatLongFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblLatLongFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblLatLongFormat.Controls.Add(Me.Label4, 1, 1)
        Me.tblLatLongFormat.Controls.Add(Me.optLatDegMinSec, 0, 1)
        Me.tblLatLongFormat.Controls.Add(Me.optLatDecimalDeg, 0, 0)
        Me.tblLatLongFormat.Controls.Add(Me.lblDecimal, 1, 0)
        Me.tblLatLongFormat.Location = New System.Drawing.Point(8, 24)
        Me.tblLatLongFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.tblLatLongFormat.Name = "tblLatLongFormat"
        Me.tblLatLongFormat.RowCount = 2
        Me.tblLatLongFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblLatLongFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblLatLongFormat.Size = New System.Drawing.Size(230, 42)
        Me.tblLatLongFormat.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(160, 25)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "(34° 01' 40"")"
        '
        'optLatDegMinSec
        '
        Me.optLatDegMinSec.AutoSize = True
        Me.optLatDegMinSec.Location = New System.Drawing.Point(2, 23)
        Me.optLatDegMinSec.Margin = New System.Windows.Forms.Padding(2)
        Me.optLatDegMinSec.Name = "optLatDegMinSec"
        Me.optLatDegMinSec.Size = New System.Drawing.Size(154, 17)
        Me.optLatDegMinSec.TabIndex = 5
        Me.optLatDegMinSec.Text = "degrees, minutes, seconds"
        Me.optLatDegMinSec.UseVisualStyleBackColor = True
        '
        'optLatDecimalDeg
        '
        Me.optLatDecimalDeg.AutoSize = True
        Me.optLatDecimalDeg.Checked = True
        Me.optLatDecimalDeg.Location = New System.Drawing.Point(2, 2)
        Me.optLatDecimalDeg.Margin = New System.Windows.Forms.Padding(2)
        Me.optLatDecimalDeg.Name = "optLatDecimalDeg"
        Me.optLatDecimalDeg.Size = New System.Drawing.Size(102, 17)
        Me.optLatDecimalDeg.TabIndex = 4
        Me.optLatDecimalDeg.TabStop = True
        Me.optLatDecimalDeg.Text = "decimal degrees"
        Me.optLatDecimalDeg.UseVisualStyleBackColor = True
        '
        'lblDecimal
        '
        Me.lblDecimal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDecimal.AutoSize = True
        Me.lblDecimal.Location = New System.Drawing.Point(160, 4)
        Me.lblDecimal.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDecimal.Name = "lblDecimal"
        Me.lblDecimal.Size = New System.Drawing.Size(67, 13)
        Me.lblDecimal.TabIndex = 6
        Me.lblDecimal.Text = "(34.169999)"
        '
        'lblLocationDisplayOptions
        '
        Me.lblLocationDisplayOptions.AutoSize = True
        Me.lblLocationDisplayOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationDisplayOptions.ForeColor = System.Drawing.Color.Blue
        Me.lblLocationDisplayOptions.Location = New System.Drawing.Point(10, 11)
        Me.lblLocationDisplayOptions.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblLocationDisplayOptions.Name = "lblLocationDisplayOptions"
        Me.lblLocationDisplayOptions.Size = New System.Drawing.Size(166, 15)
        Me.lblLocationDisplayOptions.TabIndex = 5
        Me.lblLocationDisplayOptions.Text = "Location Display Options"
        '
        'grpDateTime
        '
        Me.grpDateTime.Controls.Add(Me.tblTimeFormat)
        Me.grpDateTime.Controls.Add(Me.cboDateFormats)
        Me.grpDateTime.Location = New System.Drawing.Point(13, 35)
        Me.grpDateTime.Margin = New System.Windows.Forms.Padding(2)
        Me.grpDateTime.Name = "grpDateTime"
        Me.grpDateTime.Padding = New System.Windows.Forms.Padding(2)
        Me.grpDateTime.Size = New System.Drawing.Size(294, 102)
        Me.grpDateTime.TabIndex = 4
        Me.grpDateTime.TabStop = False
        Me.grpDateTime.Text = "Date/Time"
        '
        'tblTimeFormat
        '
        Me.tblTimeFormat.AutoSize = True
        Me.tblTimeFormat.ColumnCount = 2
        Me.tblTimeFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblTimeFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblTimeFormat.Controls.Add(Me.Label3, 1, 1)
        Me.tblTimeFormat.Controls.Add(Me.opt24Hour, 0, 1)
        Me.tblTimeFormat.Controls.Add(Me.opt12Hour, 0, 0)
        Me.tblTimeFormat.Controls.Add(Me.lbl12Hour, 1, 0)
        Me.tblTimeFormat.Location = New System.Drawing.Point(8, 47)
        Me.tblTimeFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.tblTimeFormat.Name = "tblTimeFormat"
        Me.tblTimeFormat.RowCount = 2
        Me.tblTimeFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTimeFormat.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblTimeFormat.Size = New System.Drawing.Size(139, 46)
        Me.tblTimeFormat.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(69, 27)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "(13:00)"
        '
        'opt24Hour
        '
        Me.opt24Hour.AutoSize = True
        Me.opt24Hour.Location = New System.Drawing.Point(2, 23)
        Me.opt24Hour.Margin = New System.Windows.Forms.Padding(2)
        Me.opt24Hour.Name = "opt24Hour"
        Me.opt24Hour.Size = New System.Drawing.Size(63, 17)
        Me.opt24Hour.TabIndex = 5
        Me.opt24Hour.Text = "24 Hour"
        Me.opt24Hour.UseVisualStyleBackColor = True
        '
        'opt12Hour
        '
        Me.opt12Hour.AutoSize = True
        Me.opt12Hour.Checked = True
        Me.opt12Hour.Location = New System.Drawing.Point(2, 2)
        Me.opt12Hour.Margin = New System.Windows.Forms.Padding(2)
        Me.opt12Hour.Name = "opt12Hour"
        Me.opt12Hour.Size = New System.Drawing.Size(62, 17)
        Me.opt12Hour.TabIndex = 4
        Me.opt12Hour.TabStop = True
        Me.opt12Hour.Text = "12 hour"
        Me.opt12Hour.UseVisualStyleBackColor = True
        '
        'lbl12Hour
        '
        Me.lbl12Hour.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl12Hour.AutoSize = True
        Me.lbl12Hour.Location = New System.Drawing.Point(69, 4)
        Me.lbl12Hour.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl12Hour.Name = "lbl12Hour"
        Me.lbl12Hour.Size = New System.Drawing.Size(54, 13)
        Me.lbl12Hour.TabIndex = 6
        Me.lbl12Hour.Text = "(1:00 PM)"
        '
        'cboDateFormats
        '
        Me.cboDateFormats.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateFormats.FormattingEnabled = True
        Me.cboDateFormats.Items.AddRange(New Object() {"06/28/2005", "06/28/05", "Tuesday, June 28, 2005", "28-June-2005", "28-Jun-05"})
        Me.cboDateFormats.Location = New System.Drawing.Point(8, 22)
        Me.cboDateFormats.Margin = New System.Windows.Forms.Padding(2)
        Me.cboDateFormats.Name = "cboDateFormats"
        Me.cboDateFormats.Size = New System.Drawing.Size(185, 21)
        Me.cboDateFormats.TabIndex = 0
        '
        'tpgTimeZone
        '
        Me.tpgTimeZone.Controls.Add(Me.grpDaylightSavings)
        Me.tpgTimeZone.Controls.Add(Me.grpDisplayTime)
        Me.tpgTimeZone.Location = New System.Drawing.Point(4, 22)
        Me.tpgTimeZone.Name = "tpgTimeZone"
        Me.tpgTimeZone.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTimeZone.Size = New System.Drawing.Size(623, 548)
        Me.tpgTimeZone.TabIndex = 2
        Me.tpgTimeZone.Text = "Time Zone"
        Me.tpgTimeZone.UseVisualStyleBackColor = True
        '
        'grpDaylightSavings
        '
        Me.grpDaylightSavings.Controls.Add(Me.tblDaylightSavings)
        Me.grpDaylightSavings.Location = New System.Drawing.Point(13, 370)
        Me.grpDaylightSavings.Margin = New System.Windows.Forms.Padding(2)
        Me.grpDaylightSavings.Name = "grpDaylightSavings"
        Me.grpDaylightSavings.Padding = New System.Windows.Forms.Padding(2)
        Me.grpDaylightSavings.Size = New System.Drawing.Size(596, 173)
        Me.grpDaylightSavings.TabIndex = 16
        Me.grpDaylightSavings.TabStop = False
        Me.grpDaylightSavings.Text = "Daylight Savings"
        Me.grpDaylightSavings.Visible = False
        '
        'tblDaylightSavings
        '
        Me.tblDaylightSavings.AutoSize = True
        Me.tblDaylightSavings.ColumnCount = 1
        Me.tblDaylightSavings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDaylightSavings.Controls.Add(Me.optCustomRules, 0, 1)
        Me.tblDaylightSavings.Controls.Add(Me.tblCustomRules, 0, 2)
        Me.tblDaylightSavings.Controls.Add(Me.optWindows, 0, 0)
        Me.tblDaylightSavings.Enabled = False
        Me.tblDaylightSavings.Location = New System.Drawing.Point(30, 56)
        Me.tblDaylightSavings.Name = "tblDaylightSavings"
        Me.tblDaylightSavings.RowCount = 3
        Me.tblDaylightSavings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDaylightSavings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDaylightSavings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDaylightSavings.Size = New System.Drawing.Size(474, 110)
        Me.tblDaylightSavings.TabIndex = 19
        Me.tblDaylightSavings.Visible = False
        '
        'optCustomRules
        '
        Me.optCustomRules.AutoSize = True
        Me.optCustomRules.Location = New System.Drawing.Point(3, 26)
        Me.optCustomRules.Name = "optCustomRules"
        Me.optCustomRules.Size = New System.Drawing.Size(119, 17)
        Me.optCustomRules.TabIndex = 2
        Me.optCustomRules.TabStop = True
        Me.optCustomRules.Text = "Define custom rules"
        Me.optCustomRules.UseVisualStyleBackColor = True
        '
        'tblCustomRules
        '
        Me.tblCustomRules.AutoSize = True
        Me.tblCustomRules.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblCustomRules.ColumnCount = 5
        Me.tblCustomRules.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblCustomRules.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblCustomRules.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblCustomRules.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblCustomRules.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblCustomRules.Controls.Add(Me.cboDaylightEndMonth, 4, 1)
        Me.tblCustomRules.Controls.Add(Me.lblDaylightSavingsBegin, 0, 0)
        Me.tblCustomRules.Controls.Add(Me.cboDaylightBeginMonth, 4, 0)
        Me.tblCustomRules.Controls.Add(Me.Label8, 3, 1)
        Me.tblCustomRules.Controls.Add(Me.lblDaylightSavingsEnd, 0, 1)
        Me.tblCustomRules.Controls.Add(Me.cboDaylightEndDay, 2, 1)
        Me.tblCustomRules.Controls.Add(Me.lblDaylightBeginOf, 3, 0)
        Me.tblCustomRules.Controls.Add(Me.cboDaylightBeginWhich, 1, 0)
        Me.tblCustomRules.Controls.Add(Me.cboDaylightEndWhich, 1, 1)
        Me.tblCustomRules.Controls.Add(Me.cboDaylightBeginDay, 2, 0)
        Me.tblCustomRules.Enabled = False
        Me.tblCustomRules.Location = New System.Drawing.Point(3, 49)
        Me.tblCustomRules.Name = "tblCustomRules"
        Me.tblCustomRules.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.tblCustomRules.RowCount = 2
        Me.tblCustomRules.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblCustomRules.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblCustomRules.Size = New System.Drawing.Size(468, 54)
        Me.tblCustomRules.TabIndex = 17
        '
        'cboDaylightEndMonth
        '
        Me.cboDaylightEndMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDaylightEndMonth.FormattingEnabled = True
        Me.cboDaylightEndMonth.Location = New System.Drawing.Point(372, 30)
        Me.cboDaylightEndMonth.MaxDropDownItems = 12
        Me.cboDaylightEndMonth.Name = "cboDaylightEndMonth"
        Me.cboDaylightEndMonth.Size = New System.Drawing.Size(93, 21)
        Me.cboDaylightEndMonth.TabIndex = 13
        '
        'lblDaylightSavingsBegin
        '
        Me.lblDaylightSavingsBegin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblDaylightSavingsBegin.Location = New System.Drawing.Point(23, 0)
        Me.lblDaylightSavingsBegin.Name = "lblDaylightSavingsBegin"
        Me.lblDaylightSavingsBegin.Size = New System.Drawing.Size(135, 27)
        Me.lblDaylightSavingsBegin.TabIndex = 4
        Me.lblDaylightSavingsBegin.Text = "Daylight savings begins"
        Me.lblDaylightSavingsBegin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDaylightBeginMonth
        '
        Me.cboDaylightBeginMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDaylightBeginMonth.FormattingEnabled = True
        Me.cboDaylightBeginMonth.Location = New System.Drawing.Point(372, 3)
        Me.cboDaylightBeginMonth.MaxDropDownItems = 12
        Me.cboDaylightBeginMonth.Name = "cboDaylightBeginMonth"
        Me.cboDaylightBeginMonth.Size = New System.Drawing.Size(93, 21)
        Me.cboDaylightBeginMonth.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(349, 27)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 27)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "of"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDaylightSavingsEnd
        '
        Me.lblDaylightSavingsEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblDaylightSavingsEnd.Location = New System.Drawing.Point(23, 27)
        Me.lblDaylightSavingsEnd.Name = "lblDaylightSavingsEnd"
        Me.lblDaylightSavingsEnd.Size = New System.Drawing.Size(135, 27)
        Me.lblDaylightSavingsEnd.TabIndex = 5
        Me.lblDaylightSavingsEnd.Text = "Daylight savings ends"
        Me.lblDaylightSavingsEnd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDaylightEndDay
        '
        Me.cboDaylightEndDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDaylightEndDay.FormattingEnabled = True
        Me.cboDaylightEndDay.Location = New System.Drawing.Point(250, 30)
        Me.cboDaylightEndDay.Name = "cboDaylightEndDay"
        Me.cboDaylightEndDay.Size = New System.Drawing.Size(93, 21)
        Me.cboDaylightEndDay.TabIndex = 11
        '
        'lblDaylightBeginOf
        '
        Me.lblDaylightBeginOf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblDaylightBeginOf.Location = New System.Drawing.Point(349, 0)
        Me.lblDaylightBeginOf.Name = "lblDaylightBeginOf"
        Me.lblDaylightBeginOf.Size = New System.Drawing.Size(17, 27)
        Me.lblDaylightBeginOf.TabIndex = 8
        Me.lblDaylightBeginOf.Text = "of"
        Me.lblDaylightBeginOf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDaylightBeginWhich
        '
        Me.cboDaylightBeginWhich.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDaylightBeginWhich.FormattingEnabled = True
        Me.cboDaylightBeginWhich.Location = New System.Drawing.Point(164, 3)
        Me.cboDaylightBeginWhich.Name = "cboDaylightBeginWhich"
        Me.cboDaylightBeginWhich.Size = New System.Drawing.Size(80, 21)
        Me.cboDaylightBeginWhich.TabIndex = 3
        '
        'cboDaylightEndWhich
        '
        Me.cboDaylightEndWhich.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDaylightEndWhich.FormattingEnabled = True
        Me.cboDaylightEndWhich.Location = New System.Drawing.Point(164, 30)
        Me.cboDaylightEndWhich.Name = "cboDaylightEndWhich"
        Me.cboDaylightEndWhich.Size = New System.Drawing.Size(80, 21)
        Me.cboDaylightEndWhich.TabIndex = 10
        '
        'cboDaylightBeginDay
        '
        Me.cboDaylightBeginDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDaylightBeginDay.FormattingEnabled = True
        Me.cboDaylightBeginDay.Location = New System.Drawing.Point(250, 3)
        Me.cboDaylightBeginDay.Name = "cboDaylightBeginDay"
        Me.cboDaylightBeginDay.Size = New System.Drawing.Size(93, 21)
        Me.cboDaylightBeginDay.TabIndex = 7
        '
        'optWindows
        '
        Me.optWindows.AutoSize = True
        Me.optWindows.Checked = True
        Me.optWindows.Location = New System.Drawing.Point(3, 3)
        Me.optWindows.Name = "optWindows"
        Me.optWindows.Size = New System.Drawing.Size(202, 17)
        Me.optWindows.TabIndex = 1
        Me.optWindows.TabStop = True
        Me.optWindows.Text = "Use current Windows time zone rules"
        Me.optWindows.UseVisualStyleBackColor = True
        '
        'grpDisplayTime
        '
        Me.grpDisplayTime.Controls.Add(Me.chkPromptForTimeZoneWhenDownloading)
        Me.grpDisplayTime.Controls.Add(Me.Label16)
        Me.grpDisplayTime.Controls.Add(Me.chkAutoAdjustDaylightSavings)
        Me.grpDisplayTime.Controls.Add(Me.tblDisplayTime)
        Me.grpDisplayTime.Location = New System.Drawing.Point(13, 14)
        Me.grpDisplayTime.Margin = New System.Windows.Forms.Padding(2)
        Me.grpDisplayTime.Name = "grpDisplayTime"
        Me.grpDisplayTime.Padding = New System.Windows.Forms.Padding(2)
        Me.grpDisplayTime.Size = New System.Drawing.Size(596, 320)
        Me.grpDisplayTime.TabIndex = 15
        Me.grpDisplayTime.TabStop = False
        Me.grpDisplayTime.Text = "Default Time Zone"
        '
        'chkPromptForTimeZoneWhenDownloading
        '
        Me.chkPromptForTimeZoneWhenDownloading.AutoSize = True
        Me.chkPromptForTimeZoneWhenDownloading.Location = New System.Drawing.Point(8, 87)
        Me.chkPromptForTimeZoneWhenDownloading.Name = "chkPromptForTimeZoneWhenDownloading"
        Me.chkPromptForTimeZoneWhenDownloading.Size = New System.Drawing.Size(293, 17)
        Me.chkPromptForTimeZoneWhenDownloading.TabIndex = 21
        Me.chkPromptForTimeZoneWhenDownloading.Text = "Prompt for time zone when downloading Trackstick data"
        Me.chkPromptForTimeZoneWhenDownloading.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(9, 16)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(574, 68)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = resources.GetString("Label16.Text")
        '
        'chkAutoAdjustDaylightSavings
        '
        Me.chkAutoAdjustDaylightSavings.AutoSize = True
        Me.chkAutoAdjustDaylightSavings.Location = New System.Drawing.Point(10, 292)
        Me.chkAutoAdjustDaylightSavings.Name = "chkAutoAdjustDaylightSavings"
        Me.chkAutoAdjustDaylightSavings.Size = New System.Drawing.Size(366, 17)
        Me.chkAutoAdjustDaylightSavings.TabIndex = 18
        Me.chkAutoAdjustDaylightSavings.Text = "Auto adjust for daylight savings using current Windows time zone rules"
        Me.chkAutoAdjustDaylightSavings.UseVisualStyleBackColor = True
        '
        'tblDisplayTime
        '
        Me.tblDisplayTime.AutoSize = True
        Me.tblDisplayTime.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblDisplayTime.ColumnCount = 3
        Me.tblDisplayTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDisplayTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDisplayTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDisplayTime.Controls.Add(Me.Label7, 0, 1)
        Me.tblDisplayTime.Controls.Add(Me.optAsRecorded, 0, 0)
        Me.tblDisplayTime.Controls.Add(Me.optSpecificTimeZone, 0, 4)
        Me.tblDisplayTime.Controls.Add(Me.optLocalTimeZone, 0, 2)
        Me.tblDisplayTime.Controls.Add(Me.lblSpecificTimeZone, 0, 5)
        Me.tblDisplayTime.Controls.Add(Me.lblTimeZoneDesc, 0, 6)
        Me.tblDisplayTime.Controls.Add(Me.Label9, 0, 3)
        Me.tblDisplayTime.Controls.Add(Me.cboTimeZone, 1, 4)
        Me.tblDisplayTime.Location = New System.Drawing.Point(6, 110)
        Me.tblDisplayTime.Margin = New System.Windows.Forms.Padding(2)
        Me.tblDisplayTime.Name = "tblDisplayTime"
        Me.tblDisplayTime.RowCount = 7
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDisplayTime.Size = New System.Drawing.Size(498, 179)
        Me.tblDisplayTime.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.tblDisplayTime.SetColumnSpan(Me.Label7, 2)
        Me.Label7.Location = New System.Drawing.Point(3, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New System.Windows.Forms.Padding(15, 0, 0, 7)
        Me.Label7.Size = New System.Drawing.Size(492, 20)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "(Select if specific time zone was set in Trackstick Settings)"
        '
        'optAsRecorded
        '
        Me.optAsRecorded.AutoSize = True
        Me.optAsRecorded.Checked = True
        Me.tblDisplayTime.SetColumnSpan(Me.optAsRecorded, 3)
        Me.optAsRecorded.Location = New System.Drawing.Point(2, 2)
        Me.optAsRecorded.Margin = New System.Windows.Forms.Padding(2)
        Me.optAsRecorded.Name = "optAsRecorded"
        Me.optAsRecorded.Size = New System.Drawing.Size(83, 17)
        Me.optAsRecorded.TabIndex = 4
        Me.optAsRecorded.TabStop = True
        Me.optAsRecorded.Text = "As recorded"
        Me.optAsRecorded.UseVisualStyleBackColor = True
        '
        'optSpecificTimeZone
        '
        Me.optSpecificTimeZone.AutoSize = True
        Me.optSpecificTimeZone.Location = New System.Drawing.Point(2, 84)
        Me.optSpecificTimeZone.Margin = New System.Windows.Forms.Padding(2)
        Me.optSpecificTimeZone.Name = "optSpecificTimeZone"
        Me.optSpecificTimeZone.Size = New System.Drawing.Size(110, 17)
        Me.optSpecificTimeZone.TabIndex = 8
        Me.optSpecificTimeZone.Text = "Specific time zone"
        Me.optSpecificTimeZone.UseVisualStyleBackColor = True
        '
        'optLocalTimeZone
        '
        Me.optLocalTimeZone.AutoSize = True
        Me.optLocalTimeZone.Location = New System.Drawing.Point(2, 43)
        Me.optLocalTimeZone.Margin = New System.Windows.Forms.Padding(2)
        Me.optLocalTimeZone.Name = "optLocalTimeZone"
        Me.optLocalTimeZone.Size = New System.Drawing.Size(98, 17)
        Me.optLocalTimeZone.TabIndex = 5
        Me.optLocalTimeZone.Text = "Local time zone"
        Me.optLocalTimeZone.UseVisualStyleBackColor = True
        '
        'lblSpecificTimeZone
        '
        Me.lblSpecificTimeZone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblSpecificTimeZone.AutoSize = True
        Me.tblDisplayTime.SetColumnSpan(Me.lblSpecificTimeZone, 2)
        Me.lblSpecificTimeZone.Location = New System.Drawing.Point(3, 109)
        Me.lblSpecificTimeZone.Name = "lblSpecificTimeZone"
        Me.lblSpecificTimeZone.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.lblSpecificTimeZone.Size = New System.Drawing.Size(492, 13)
        Me.lblSpecificTimeZone.TabIndex = 10
        Me.lblSpecificTimeZone.Text = "(Select only if Trackstick was set for GMT time zone)"
        '
        'lblTimeZoneDesc
        '
        Me.tblDisplayTime.SetColumnSpan(Me.lblTimeZoneDesc, 2)
        Me.lblTimeZoneDesc.Location = New System.Drawing.Point(18, 131)
        Me.lblTimeZoneDesc.Margin = New System.Windows.Forms.Padding(18, 9, 3, 0)
        Me.lblTimeZoneDesc.Name = "lblTimeZoneDesc"
        Me.lblTimeZoneDesc.Size = New System.Drawing.Size(477, 48)
        Me.lblTimeZoneDesc.TabIndex = 12
        '
        'Label9
        '
        Me.Label9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.tblDisplayTime.SetColumnSpan(Me.Label9, 2)
        Me.Label9.Location = New System.Drawing.Point(3, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(15, 0, 0, 7)
        Me.Label9.Size = New System.Drawing.Size(492, 20)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "(Select only if Trackstick was set for GMT time zone)"
        '
        'cboTimeZone
        '
        Me.cboTimeZone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeZone.Enabled = False
        Me.cboTimeZone.FormattingEnabled = True
        Me.cboTimeZone.Items.AddRange(New Object() {"Pacific Time", "Mountain Time", "Central Time", "Eastern Time", "(GMT-12:00)", "(GMT-11:00)", "(GMT-10:00)", "(GMT-09:00)", "(GMT-08:00)", "(GMT-07:00)", "(GMT-06:00)", "(GMT-05:00)", "(GMT-04:30)", "(GMT-04:00)", "(GMT-03:30)", "(GMT-03:00)", "(GMT-02:00)", "(GMT-01:00)", "(GMT)", "(GMT+01:00)", "(GMT+02:00)", "(GMT+03:00)", "(GMT+04:00)", "(GMT+04:30)", "(GMT+05:00)", "(GMT+05:30)", "(GMT+06:00)", "(GMT+06:30)", "(GMT+07:00)", "(GMT+08:00)", "(GMT+09:00)", "(GMT+09:30)", "(GMT+10:00)", "(GMT+11:00)", "(GMT+12:00)", "(GMT+13:00)"})
        Me.cboTimeZone.Location = New System.Drawing.Point(117, 85)
        Me.cboTimeZone.Name = "cboTimeZone"
        Me.cboTimeZone.Size = New System.Drawing.Size(172, 21)
        Me.cboTimeZone.TabIndex = 9
        '
        'tpgPhotos
        '
        Me.tpgPhotos.Controls.Add(Me.grpTrackstickWatermark)
        Me.tpgPhotos.Controls.Add(Me.grpFlickr)
        Me.tpgPhotos.Controls.Add(Me.grpGoogleEarth)
        Me.tpgPhotos.Controls.Add(Me.grpLocationMatching)
        Me.tpgPhotos.Location = New System.Drawing.Point(4, 22)
        Me.tpgPhotos.Name = "tpgPhotos"
        Me.tpgPhotos.Size = New System.Drawing.Size(623, 548)
        Me.tpgPhotos.TabIndex = 4
        Me.tpgPhotos.Text = "Photos"
        Me.tpgPhotos.UseVisualStyleBackColor = True
        '
        'grpTrackstickWatermark
        '
        Me.grpTrackstickWatermark.Controls.Add(Me.FlowLayoutPanel2)
        Me.grpTrackstickWatermark.Location = New System.Drawing.Point(14, 382)
        Me.grpTrackstickWatermark.Margin = New System.Windows.Forms.Padding(2)
        Me.grpTrackstickWatermark.Name = "grpTrackstickWatermark"
        Me.grpTrackstickWatermark.Padding = New System.Windows.Forms.Padding(2)
        Me.grpTrackstickWatermark.Size = New System.Drawing.Size(595, 152)
        Me.grpTrackstickWatermark.TabIndex = 12
        Me.grpTrackstickWatermark.TabStop = False
        Me.grpTrackstickWatermark.Text = "Trackstick Watermark"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.Label15)
        Me.FlowLayoutPanel2.Controls.Add(Me.optWatermarkLogoTopLeft)
        Me.FlowLayoutPanel2.Controls.Add(Me.optWatermarkLogoTopRight)
        Me.FlowLayoutPanel2.Controls.Add(Me.optWatermarkLogoBottomLeft)
        Me.FlowLayoutPanel2.Controls.Add(Me.optWatermarkLogoBottomRight)
        Me.FlowLayoutPanel2.Controls.Add(Me.optDoNotWatermark)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(7, 19)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(296, 128)
        Me.FlowLayoutPanel2.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.FlowLayoutPanel2.SetFlowBreak(Me.Label15, True)
        Me.Label15.Location = New System.Drawing.Point(3, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Placement"
        '
        'optWatermarkLogoTopLeft
        '
        Me.optWatermarkLogoTopLeft.Location = New System.Drawing.Point(3, 26)
        Me.optWatermarkLogoTopLeft.Name = "optWatermarkLogoTopLeft"
        Me.optWatermarkLogoTopLeft.Size = New System.Drawing.Size(84, 17)
        Me.optWatermarkLogoTopLeft.TabIndex = 6
        Me.optWatermarkLogoTopLeft.Text = "Top left"
        Me.optWatermarkLogoTopLeft.UseVisualStyleBackColor = True
        '
        'optWatermarkLogoTopRight
        '
        Me.FlowLayoutPanel2.SetFlowBreak(Me.optWatermarkLogoTopRight, True)
        Me.optWatermarkLogoTopRight.Location = New System.Drawing.Point(93, 26)
        Me.optWatermarkLogoTopRight.Name = "optWatermarkLogoTopRight"
        Me.optWatermarkLogoTopRight.Size = New System.Drawing.Size(84, 17)
        Me.optWatermarkLogoTopRight.TabIndex = 7
        Me.optWatermarkLogoTopRight.Text = "Top right"
        Me.optWatermarkLogoTopRight.UseVisualStyleBackColor = True
        '
        'optWatermarkLogoBottomLeft
        '
        Me.optWatermarkLogoBottomLeft.Location = New System.Drawing.Point(3, 49)
        Me.optWatermarkLogoBottomLeft.Name = "optWatermarkLogoBottomLeft"
        Me.optWatermarkLogoBottomLeft.Size = New System.Drawing.Size(84, 17)
        Me.optWatermarkLogoBottomLeft.TabIndex = 8
        Me.optWatermarkLogoBottomLeft.Text = "Bottom left"
        Me.optWatermarkLogoBottomLeft.UseVisualStyleBackColor = True
        '
        'optWatermarkLogoBottomRight
        '
        Me.FlowLayoutPanel2.SetFlowBreak(Me.optWatermarkLogoBottomRight, True)
        Me.optWatermarkLogoBottomRight.Location = New System.Drawing.Point(93, 49)
        Me.optWatermarkLogoBottomRight.Name = "optWatermarkLogoBottomRight"
        Me.optWatermarkLogoBottomRight.Size = New System.Drawing.Size(84, 17)
        Me.optWatermarkLogoBottomRight.TabIndex = 9
        Me.optWatermarkLogoBottomRight.Text = "Bottom right"
        Me.optWatermarkLogoBottomRight.UseVisualStyleBackColor = True
        '
        'optDoNotWatermark
        '
        Me.optDoNotWatermark.AutoSize = True
        Me.optDoNotWatermark.Checked = True
        Me.optDoNotWatermark.Location = New System.Drawing.Point(3, 72)
        Me.optDoNotWatermark.Name = "optDoNotWatermark"
        Me.optDoNotWatermark.Size = New System.Drawing.Size(111, 17)
        Me.optDoNotWatermark.TabIndex = 10
        Me.optDoNotWatermark.TabStop = True
        Me.optDoNotWatermark.Text = "Do not watermark"
        Me.optDoNotWatermark.UseVisualStyleBackColor = True
        '
        'grpFlickr
        '
        Me.grpFlickr.Controls.Add(Me.FlowLayoutPanelFlickrUserControls)
        Me.grpFlickr.Location = New System.Drawing.Point(14, 297)
        Me.grpFlickr.Margin = New System.Windows.Forms.Padding(2)
        Me.grpFlickr.Name = "grpFlickr"
        Me.grpFlickr.Padding = New System.Windows.Forms.Padding(2)
        Me.grpFlickr.Size = New System.Drawing.Size(595, 81)
        Me.grpFlickr.TabIndex = 10
        Me.grpFlickr.TabStop = False
        Me.grpFlickr.Text = "Flickr"
        '
        'FlowLayoutPanelFlickrUserControls
        '
        Me.FlowLayoutPanelFlickrUserControls.AutoSize = True
        Me.FlowLayoutPanelFlickrUserControls.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelFlickrUserControls.Controls.Add(Me.FlowLayoutPanelFlickrUser)
        Me.FlowLayoutPanelFlickrUserControls.Controls.Add(Me.btnRemoveUser)
        Me.FlowLayoutPanelFlickrUserControls.Controls.Add(Me.btnAddNewUser)
        Me.FlowLayoutPanelFlickrUserControls.Controls.Add(Me.lblAccountStatus)
        Me.FlowLayoutPanelFlickrUserControls.Location = New System.Drawing.Point(5, 19)
        Me.FlowLayoutPanelFlickrUserControls.Name = "FlowLayoutPanelFlickrUserControls"
        Me.FlowLayoutPanelFlickrUserControls.Size = New System.Drawing.Size(433, 46)
        Me.FlowLayoutPanelFlickrUserControls.TabIndex = 28
        Me.FlowLayoutPanelFlickrUserControls.WrapContents = False
        '
        'FlowLayoutPanelFlickrUser
        '
        Me.FlowLayoutPanelFlickrUser.AutoSize = True
        Me.FlowLayoutPanelFlickrUser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelFlickrUser.Controls.Add(Me.lblFlickrUser)
        Me.FlowLayoutPanelFlickrUser.Controls.Add(Me.cboFlickrUsr)
        Me.FlowLayoutPanelFlickrUser.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanelFlickrUser.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanelFlickrUser.Name = "FlowLayoutPanelFlickrUser"
        Me.FlowLayoutPanelFlickrUser.Size = New System.Drawing.Size(209, 40)
        Me.FlowLayoutPanelFlickrUser.TabIndex = 25
        Me.FlowLayoutPanelFlickrUser.WrapContents = False
        '
        'lblFlickrUser
        '
        Me.lblFlickrUser.AutoSize = True
        Me.lblFlickrUser.Location = New System.Drawing.Point(3, 0)
        Me.lblFlickrUser.Name = "lblFlickrUser"
        Me.lblFlickrUser.Size = New System.Drawing.Size(98, 13)
        Me.lblFlickrUser.TabIndex = 0
        Me.lblFlickrUser.Text = "Default Flickr User:"
        '
        'cboFlickrUsr
        '
        Me.cboFlickrUsr.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboFlickrUsr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFlickrUsr.FormattingEnabled = True
        Me.cboFlickrUsr.Location = New System.Drawing.Point(3, 16)
        Me.cboFlickrUsr.Name = "cboFlickrUsr"
        Me.cboFlickrUsr.Size = New System.Drawing.Size(203, 21)
        Me.cboFlickrUsr.TabIndex = 12
        '
        'btnRemoveUser
        '
        Me.btnRemoveUser.AutoSize = True
        Me.btnRemoveUser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRemoveUser.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnRemoveUser.Enabled = False
        Me.btnRemoveUser.Location = New System.Drawing.Point(218, 19)
        Me.btnRemoveUser.Margin = New System.Windows.Forms.Padding(3, 3, 3, 4)
        Me.btnRemoveUser.Name = "btnRemoveUser"
        Me.btnRemoveUser.Size = New System.Drawing.Size(80, 23)
        Me.btnRemoveUser.TabIndex = 13
        Me.btnRemoveUser.Text = "&Remove user"
        Me.btnRemoveUser.UseVisualStyleBackColor = True
        '
        'btnAddNewUser
        '
        Me.btnAddNewUser.AutoSize = True
        Me.btnAddNewUser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnAddNewUser.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnAddNewUser.Location = New System.Drawing.Point(304, 19)
        Me.btnAddNewUser.Margin = New System.Windows.Forms.Padding(3, 3, 3, 4)
        Me.btnAddNewUser.Name = "btnAddNewUser"
        Me.btnAddNewUser.Size = New System.Drawing.Size(83, 23)
        Me.btnAddNewUser.TabIndex = 12
        Me.btnAddNewUser.Text = "Add &new user"
        Me.btnAddNewUser.UseVisualStyleBackColor = True
        '
        'lblAccountStatus
        '
        Me.lblAccountStatus.AutoSize = True
        Me.lblAccountStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblAccountStatus.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccountStatus.Location = New System.Drawing.Point(393, 26)
        Me.lblAccountStatus.Margin = New System.Windows.Forms.Padding(3, 0, 3, 7)
        Me.lblAccountStatus.Name = "lblAccountStatus"
        Me.lblAccountStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblAccountStatus.TabIndex = 26
        Me.lblAccountStatus.Text = "          "
        '
        'grpGoogleEarth
        '
        Me.grpGoogleEarth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGoogleEarth.Controls.Add(Me.chkUseThumbnailsAsPhotoIcons)
        Me.grpGoogleEarth.Controls.Add(Me.tblPhotoResize)
        Me.grpGoogleEarth.Location = New System.Drawing.Point(12, 140)
        Me.grpGoogleEarth.Margin = New System.Windows.Forms.Padding(2)
        Me.grpGoogleEarth.Name = "grpGoogleEarth"
        Me.grpGoogleEarth.Padding = New System.Windows.Forms.Padding(2)
        Me.grpGoogleEarth.Size = New System.Drawing.Size(596, 153)
        Me.grpGoogleEarth.TabIndex = 9
        Me.grpGoogleEarth.TabStop = False
        Me.grpGoogleEarth.Text = "Google Earth"
        '
        'chkUseThumbnailsAsPhotoIcons
        '
        Me.chkUseThumbnailsAsPhotoIcons.AutoSize = True
        Me.chkUseThumbnailsAsPhotoIcons.Location = New System.Drawing.Point(11, 131)
        Me.chkUseThumbnailsAsPhotoIcons.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.chkUseThumbnailsAsPhotoIcons.Name = "chkUseThumbnailsAsPhotoIcons"
        Me.chkUseThumbnailsAsPhotoIcons.Size = New System.Drawing.Size(221, 17)
        Me.chkUseThumbnailsAsPhotoIcons.TabIndex = 16
        Me.chkUseThumbnailsAsPhotoIcons.Text = "Use thumbnails as photo placemark icons"
        Me.chkUseThumbnailsAsPhotoIcons.UseVisualStyleBackColor = True
        '
        'tblPhotoResize
        '
        Me.tblPhotoResize.AutoSize = True
        Me.tblPhotoResize.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblPhotoResize.ColumnCount = 2
        Me.tblPhotoResize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPhotoResize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPhotoResize.Controls.Add(Me.optDontSavePhotosInKMZ, 0, 2)
        Me.tblPhotoResize.Controls.Add(Me.optSavePhotosInKMZ, 0, 0)
        Me.tblPhotoResize.Controls.Add(Me.FlowLayoutPanelResize, 0, 1)
        Me.tblPhotoResize.Controls.Add(Me.trackBarPhotoResize, 1, 1)
        Me.tblPhotoResize.Location = New System.Drawing.Point(8, 19)
        Me.tblPhotoResize.Name = "tblPhotoResize"
        Me.tblPhotoResize.RowCount = 3
        Me.tblPhotoResize.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPhotoResize.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPhotoResize.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPhotoResize.Size = New System.Drawing.Size(527, 102)
        Me.tblPhotoResize.TabIndex = 9
        '
        'optDontSavePhotosInKMZ
        '
        Me.optDontSavePhotosInKMZ.AutoSize = True
        Me.tblPhotoResize.SetColumnSpan(Me.optDontSavePhotosInKMZ, 2)
        Me.optDontSavePhotosInKMZ.Location = New System.Drawing.Point(3, 82)
        Me.optDontSavePhotosInKMZ.Name = "optDontSavePhotosInKMZ"
        Me.optDontSavePhotosInKMZ.Size = New System.Drawing.Size(455, 17)
        Me.optDontSavePhotosInKMZ.TabIndex = 13
        Me.optDontSavePhotosInKMZ.Text = "Link to photos stored on my computer (Google Earth files will only work on your c" & _
            "omputer)"
        Me.optDontSavePhotosInKMZ.UseVisualStyleBackColor = True
        '
        'optSavePhotosInKMZ
        '
        Me.optSavePhotosInKMZ.AutoSize = True
        Me.optSavePhotosInKMZ.Checked = True
        Me.optSavePhotosInKMZ.Location = New System.Drawing.Point(3, 3)
        Me.optSavePhotosInKMZ.Name = "optSavePhotosInKMZ"
        Me.optSavePhotosInKMZ.Size = New System.Drawing.Size(348, 17)
        Me.optSavePhotosInKMZ.TabIndex = 12
        Me.optSavePhotosInKMZ.TabStop = True
        Me.optSavePhotosInKMZ.Text = "Save photos in .kmz files (this makes the Google Earth file portable)"
        Me.optSavePhotosInKMZ.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanelResize
        '
        Me.FlowLayoutPanelResize.AutoSize = True
        Me.FlowLayoutPanelResize.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelResize.Controls.Add(Me.lblResize)
        Me.FlowLayoutPanelResize.Controls.Add(Me.lblPixels)
        Me.FlowLayoutPanelResize.Location = New System.Drawing.Point(3, 26)
        Me.FlowLayoutPanelResize.Name = "FlowLayoutPanelResize"
        Me.FlowLayoutPanelResize.Size = New System.Drawing.Size(259, 21)
        Me.FlowLayoutPanelResize.TabIndex = 11
        '
        'lblResize
        '
        Me.lblResize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblResize.AutoSize = True
        Me.lblResize.Location = New System.Drawing.Point(3, 0)
        Me.lblResize.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblResize.Name = "lblResize"
        Me.lblResize.Padding = New System.Windows.Forms.Padding(14, 8, 0, 0)
        Me.lblResize.Size = New System.Drawing.Size(181, 21)
        Me.lblResize.TabIndex = 1
        Me.lblResize.Text = "Resize photos in Google Earth to:"
        Me.lblResize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPixels
        '
        Me.lblPixels.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPixels.Location = New System.Drawing.Point(187, 0)
        Me.lblPixels.Name = "lblPixels"
        Me.lblPixels.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.lblPixels.Size = New System.Drawing.Size(69, 21)
        Me.lblPixels.TabIndex = 2
        Me.lblPixels.Text = "480 pixels"
        Me.lblPixels.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'trackBarPhotoResize
        '
        Me.trackBarPhotoResize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.trackBarPhotoResize.BackColor = System.Drawing.SystemColors.Window
        Me.trackBarPhotoResize.LargeChange = 1
        Me.trackBarPhotoResize.Location = New System.Drawing.Point(357, 26)
        Me.trackBarPhotoResize.Maximum = 6
        Me.trackBarPhotoResize.Minimum = 1
        Me.trackBarPhotoResize.Name = "trackBarPhotoResize"
        Me.trackBarPhotoResize.Size = New System.Drawing.Size(167, 50)
        Me.trackBarPhotoResize.TabIndex = 10
        Me.trackBarPhotoResize.Value = 3
        '
        'grpLocationMatching
        '
        Me.grpLocationMatching.Controls.Add(Me.tblGeotag)
        Me.grpLocationMatching.Location = New System.Drawing.Point(13, 14)
        Me.grpLocationMatching.Margin = New System.Windows.Forms.Padding(2)
        Me.grpLocationMatching.Name = "grpLocationMatching"
        Me.grpLocationMatching.Padding = New System.Windows.Forms.Padding(2)
        Me.grpLocationMatching.Size = New System.Drawing.Size(595, 122)
        Me.grpLocationMatching.TabIndex = 8
        Me.grpLocationMatching.TabStop = False
        Me.grpLocationMatching.Text = "Location Matching"
        '
        'tblGeotag
        '
        Me.tblGeotag.AutoSize = True
        Me.tblGeotag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblGeotag.ColumnCount = 3
        Me.tblGeotag.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblGeotag.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblGeotag.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblGeotag.Controls.Add(Me.nudMatchThreshold, 1, 2)
        Me.tblGeotag.Controls.Add(Me.lblGeotag, 0, 0)
        Me.tblGeotag.Controls.Add(Me.optMatchWithin, 0, 2)
        Me.tblGeotag.Controls.Add(Me.optMatchClosest, 0, 1)
        Me.tblGeotag.Controls.Add(Me.lblMatchThreshold, 2, 2)
        Me.tblGeotag.Controls.Add(Me.chkSetImgDirection, 0, 3)
        Me.tblGeotag.Location = New System.Drawing.Point(8, 18)
        Me.tblGeotag.Margin = New System.Windows.Forms.Padding(2)
        Me.tblGeotag.Name = "tblGeotag"
        Me.tblGeotag.RowCount = 4
        Me.tblGeotag.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGeotag.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGeotag.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGeotag.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGeotag.Size = New System.Drawing.Size(464, 99)
        Me.tblGeotag.TabIndex = 8
        '
        'nudMatchThreshold
        '
        Me.nudMatchThreshold.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudMatchThreshold.Enabled = False
        Me.nudMatchThreshold.Location = New System.Drawing.Point(72, 43)
        Me.nudMatchThreshold.Maximum = New Decimal(New Integer() {52560000, 0, 0, 0})
        Me.nudMatchThreshold.Name = "nudMatchThreshold"
        Me.nudMatchThreshold.Size = New System.Drawing.Size(46, 21)
        Me.nudMatchThreshold.TabIndex = 14
        Me.nudMatchThreshold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMatchThreshold.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblGeotag
        '
        Me.lblGeotag.AutoSize = True
        Me.tblGeotag.SetColumnSpan(Me.lblGeotag, 3)
        Me.lblGeotag.Location = New System.Drawing.Point(0, 3)
        Me.lblGeotag.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.lblGeotag.Name = "lblGeotag"
        Me.lblGeotag.Size = New System.Drawing.Size(195, 13)
        Me.lblGeotag.TabIndex = 8
        Me.lblGeotag.Text = "Match the location whose timestamp is:"
        '
        'optMatchWithin
        '
        Me.optMatchWithin.AutoSize = True
        Me.optMatchWithin.Location = New System.Drawing.Point(2, 42)
        Me.optMatchWithin.Margin = New System.Windows.Forms.Padding(2)
        Me.optMatchWithin.Name = "optMatchWithin"
        Me.optMatchWithin.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.optMatchWithin.Size = New System.Drawing.Size(65, 17)
        Me.optMatchWithin.TabIndex = 5
        Me.optMatchWithin.Text = "&Within"
        Me.optMatchWithin.UseVisualStyleBackColor = True
        '
        'optMatchClosest
        '
        Me.optMatchClosest.AutoSize = True
        Me.optMatchClosest.Checked = True
        Me.tblGeotag.SetColumnSpan(Me.optMatchClosest, 3)
        Me.optMatchClosest.Location = New System.Drawing.Point(2, 21)
        Me.optMatchClosest.Margin = New System.Windows.Forms.Padding(2)
        Me.optMatchClosest.Name = "optMatchClosest"
        Me.optMatchClosest.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.optMatchClosest.Size = New System.Drawing.Size(253, 17)
        Me.optMatchClosest.TabIndex = 4
        Me.optMatchClosest.TabStop = True
        Me.optMatchClosest.Text = "&Closest to the date/time the photo was taken"
        Me.optMatchClosest.UseVisualStyleBackColor = True
        '
        'lblMatchThreshold
        '
        Me.lblMatchThreshold.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMatchThreshold.AutoSize = True
        Me.lblMatchThreshold.Location = New System.Drawing.Point(124, 47)
        Me.lblMatchThreshold.Name = "lblMatchThreshold"
        Me.lblMatchThreshold.Size = New System.Drawing.Size(235, 13)
        Me.lblMatchThreshold.TabIndex = 9
        Me.lblMatchThreshold.Text = "minute(s) of the date/time the photo was taken"
        '
        'chkSetImgDirection
        '
        Me.chkSetImgDirection.AutoSize = True
        Me.tblGeotag.SetColumnSpan(Me.chkSetImgDirection, 3)
        Me.chkSetImgDirection.Location = New System.Drawing.Point(3, 79)
        Me.chkSetImgDirection.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.chkSetImgDirection.Name = "chkSetImgDirection"
        Me.chkSetImgDirection.Size = New System.Drawing.Size(458, 17)
        Me.chkSetImgDirection.TabIndex = 15
        Me.chkSetImgDirection.Text = "Set the direction of photos when they were taken as the direction of Trackstick m" & _
            "ovement"
        Me.chkSetImgDirection.UseVisualStyleBackColor = True
        '
        'tpgAdvanced
        '
        Me.tpgAdvanced.Controls.Add(Me.grpDeviceNameValidation)
        Me.tpgAdvanced.Controls.Add(Me.grpPowerInterruptionAlerts)
        Me.tpgAdvanced.Controls.Add(Me.grpRoutes)
        Me.tpgAdvanced.Controls.Add(Me.grpStops)
        Me.tpgAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tpgAdvanced.Name = "tpgAdvanced"
        Me.tpgAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAdvanced.Size = New System.Drawing.Size(623, 548)
        Me.tpgAdvanced.TabIndex = 3
        Me.tpgAdvanced.Text = "Advanced"
        Me.tpgAdvanced.UseVisualStyleBackColor = True
        '
        'grpDeviceNameValidation
        '
        Me.grpDeviceNameValidation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDeviceNameValidation.Controls.Add(Me.Label10)
        Me.grpDeviceNameValidation.Controls.Add(Me.chkValidateDeviceNames)
        Me.grpDeviceNameValidation.Location = New System.Drawing.Point(13, 430)
        Me.grpDeviceNameValidation.Margin = New System.Windows.Forms.Padding(2)
        Me.grpDeviceNameValidation.Name = "grpDeviceNameValidation"
        Me.grpDeviceNameValidation.Padding = New System.Windows.Forms.Padding(2)
        Me.grpDeviceNameValidation.Size = New System.Drawing.Size(590, 107)
        Me.grpDeviceNameValidation.TabIndex = 8
        Me.grpDeviceNameValidation.TabStop = False
        Me.grpDeviceNameValidation.Text = "Device Name Validation"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 20)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(577, 53)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = resources.GetString("Label10.Text")
        '
        'chkValidateDeviceNames
        '
        Me.chkValidateDeviceNames.AutoSize = True
        Me.chkValidateDeviceNames.Location = New System.Drawing.Point(12, 76)
        Me.chkValidateDeviceNames.Name = "chkValidateDeviceNames"
        Me.chkValidateDeviceNames.Size = New System.Drawing.Size(182, 17)
        Me.chkValidateDeviceNames.TabIndex = 3
        Me.chkValidateDeviceNames.Text = "Validate Trackstick device names"
        Me.chkValidateDeviceNames.UseVisualStyleBackColor = True
        '
        'grpPowerInterruptionAlerts
        '
        Me.grpPowerInterruptionAlerts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPowerInterruptionAlerts.Controls.Add(Me.Label6)
        Me.grpPowerInterruptionAlerts.Controls.Add(Me.chkPowerOffAlerts)
        Me.grpPowerInterruptionAlerts.Location = New System.Drawing.Point(12, 319)
        Me.grpPowerInterruptionAlerts.Margin = New System.Windows.Forms.Padding(2)
        Me.grpPowerInterruptionAlerts.Name = "grpPowerInterruptionAlerts"
        Me.grpPowerInterruptionAlerts.Padding = New System.Windows.Forms.Padding(2)
        Me.grpPowerInterruptionAlerts.Size = New System.Drawing.Size(591, 107)
        Me.grpPowerInterruptionAlerts.TabIndex = 7
        Me.grpPowerInterruptionAlerts.TabStop = False
        Me.grpPowerInterruptionAlerts.Text = "Power Interruption Alerts"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(7, 29)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(577, 44)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'chkPowerOffAlerts
        '
        Me.chkPowerOffAlerts.AutoSize = True
        Me.chkPowerOffAlerts.Location = New System.Drawing.Point(12, 76)
        Me.chkPowerOffAlerts.Name = "chkPowerOffAlerts"
        Me.chkPowerOffAlerts.Size = New System.Drawing.Size(228, 17)
        Me.chkPowerOffAlerts.TabIndex = 3
        Me.chkPowerOffAlerts.Text = "Alert when Trackstick power is interrupted"
        Me.chkPowerOffAlerts.UseVisualStyleBackColor = True
        '
        'grpRoutes
        '
        Me.grpRoutes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRoutes.Controls.Add(Me.pnlRouteThreshold)
        Me.grpRoutes.Controls.Add(Me.lblRoutesDesc)
        Me.grpRoutes.Location = New System.Drawing.Point(13, 13)
        Me.grpRoutes.Margin = New System.Windows.Forms.Padding(2)
        Me.grpRoutes.Name = "grpRoutes"
        Me.grpRoutes.Padding = New System.Windows.Forms.Padding(2)
        Me.grpRoutes.Size = New System.Drawing.Size(590, 143)
        Me.grpRoutes.TabIndex = 5
        Me.grpRoutes.TabStop = False
        Me.grpRoutes.Text = "Routes"
        '
        'pnlRouteThreshold
        '
        Me.pnlRouteThreshold.Controls.Add(Me.lblRouteThresholdMin)
        Me.pnlRouteThreshold.Controls.Add(Me.lblMaxRouteThreshold)
        Me.pnlRouteThreshold.Controls.Add(Me.lblRouteThreshold)
        Me.pnlRouteThreshold.Controls.Add(Me.lblMinSensitivity)
        Me.pnlRouteThreshold.Controls.Add(Me.trbarRouteThreshold)
        Me.pnlRouteThreshold.Location = New System.Drawing.Point(56, 71)
        Me.pnlRouteThreshold.Name = "pnlRouteThreshold"
        Me.pnlRouteThreshold.Size = New System.Drawing.Size(492, 68)
        Me.pnlRouteThreshold.TabIndex = 40
        '
        'lblRouteThresholdMin
        '
        Me.lblRouteThresholdMin.AutoSize = True
        Me.lblRouteThresholdMin.Location = New System.Drawing.Point(459, 15)
        Me.lblRouteThresholdMin.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRouteThresholdMin.Name = "lblRouteThresholdMin"
        Me.lblRouteThresholdMin.Size = New System.Drawing.Size(23, 13)
        Me.lblRouteThresholdMin.TabIndex = 44
        Me.lblRouteThresholdMin.Text = "min"
        '
        'lblMaxRouteThreshold
        '
        Me.lblMaxRouteThreshold.AutoSize = True
        Me.lblMaxRouteThreshold.BackColor = System.Drawing.Color.Transparent
        Me.lblMaxRouteThreshold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxRouteThreshold.Location = New System.Drawing.Point(387, 45)
        Me.lblMaxRouteThreshold.Name = "lblMaxRouteThreshold"
        Me.lblMaxRouteThreshold.Size = New System.Drawing.Size(25, 13)
        Me.lblMaxRouteThreshold.TabIndex = 41
        Me.lblMaxRouteThreshold.Text = "360"
        Me.lblMaxRouteThreshold.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRouteThreshold
        '
        Me.lblRouteThreshold.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRouteThreshold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRouteThreshold.Location = New System.Drawing.Point(421, 10)
        Me.lblRouteThreshold.Name = "lblRouteThreshold"
        Me.lblRouteThreshold.Size = New System.Drawing.Size(33, 23)
        Me.lblRouteThreshold.TabIndex = 42
        Me.lblRouteThreshold.Text = "360"
        Me.lblRouteThreshold.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMinSensitivity
        '
        Me.lblMinSensitivity.AutoSize = True
        Me.lblMinSensitivity.BackColor = System.Drawing.Color.Transparent
        Me.lblMinSensitivity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinSensitivity.Location = New System.Drawing.Point(24, 45)
        Me.lblMinSensitivity.Name = "lblMinSensitivity"
        Me.lblMinSensitivity.Size = New System.Drawing.Size(13, 13)
        Me.lblMinSensitivity.TabIndex = 40
        Me.lblMinSensitivity.Text = "0"
        Me.lblMinSensitivity.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'trbarRouteThreshold
        '
        Me.trbarRouteThreshold.BackColor = System.Drawing.SystemColors.Window
        Me.trbarRouteThreshold.LargeChange = 15
        Me.trbarRouteThreshold.Location = New System.Drawing.Point(15, 10)
        Me.trbarRouteThreshold.Maximum = 360
        Me.trbarRouteThreshold.Name = "trbarRouteThreshold"
        Me.trbarRouteThreshold.Size = New System.Drawing.Size(400, 50)
        Me.trbarRouteThreshold.TabIndex = 37
        Me.trbarRouteThreshold.TickFrequency = 30
        '
        'lblRoutesDesc
        '
        Me.lblRoutesDesc.Location = New System.Drawing.Point(9, 26)
        Me.lblRoutesDesc.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRoutesDesc.Name = "lblRoutesDesc"
        Me.lblRoutesDesc.Size = New System.Drawing.Size(574, 42)
        Me.lblRoutesDesc.TabIndex = 1
        Me.lblRoutesDesc.Text = "Routes are paths between stops in a recorded track.  By default, the start and end" & _
            " point of a route are locations stopped for longer than the amount of time indica" & _
            "ted below."
        '
        'grpStops
        '
        Me.grpStops.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpStops.Controls.Add(Me.tblExtendStops)
        Me.grpStops.Controls.Add(Me.tblGroupStops)
        Me.grpStops.Location = New System.Drawing.Point(12, 160)
        Me.grpStops.Margin = New System.Windows.Forms.Padding(2)
        Me.grpStops.Name = "grpStops"
        Me.grpStops.Padding = New System.Windows.Forms.Padding(2)
        Me.grpStops.Size = New System.Drawing.Size(591, 155)
        Me.grpStops.TabIndex = 6
        Me.grpStops.TabStop = False
        Me.grpStops.Text = "Stops"
        '
        'tblExtendStops
        '
        Me.tblExtendStops.AutoSize = True
        Me.tblExtendStops.ColumnCount = 1
        Me.tblExtendStops.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblExtendStops.Controls.Add(Me.TableLayoutPanel5, 0, 1)
        Me.tblExtendStops.Controls.Add(Me.lblExtendStops, 0, 0)
        Me.tblExtendStops.Location = New System.Drawing.Point(11, 80)
        Me.tblExtendStops.Margin = New System.Windows.Forms.Padding(2)
        Me.tblExtendStops.Name = "tblExtendStops"
        Me.tblExtendStops.RowCount = 2
        Me.tblExtendStops.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblExtendStops.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblExtendStops.Size = New System.Drawing.Size(397, 63)
        Me.tblExtendStops.TabIndex = 7
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.nudExtendStops, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.chkExtendStops, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(2, 36)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(350, 25)
        Me.TableLayoutPanel5.TabIndex = 7
        '
        'nudExtendStops
        '
        Me.nudExtendStops.DecimalPlaces = 4
        Me.nudExtendStops.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.nudExtendStops.Location = New System.Drawing.Point(134, 2)
        Me.nudExtendStops.Margin = New System.Windows.Forms.Padding(2)
        Me.nudExtendStops.Maximum = New Decimal(New Integer() {9, 0, 0, 262144})
        Me.nudExtendStops.Name = "nudExtendStops"
        Me.nudExtendStops.ReadOnly = True
        Me.nudExtendStops.Size = New System.Drawing.Size(57, 21)
        Me.nudExtendStops.TabIndex = 8
        '
        'chkExtendStops
        '
        Me.chkExtendStops.AutoSize = True
        Me.chkExtendStops.Location = New System.Drawing.Point(2, 2)
        Me.chkExtendStops.Margin = New System.Windows.Forms.Padding(2)
        Me.chkExtendStops.Name = "chkExtendStops"
        Me.chkExtendStops.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.chkExtendStops.Size = New System.Drawing.Size(128, 17)
        Me.chkExtendStops.TabIndex = 5
        Me.chkExtendStops.Text = "Extend stops within"
        Me.chkExtendStops.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(195, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "degrees latitude and longitude"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExtendStops
        '
        Me.lblExtendStops.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblExtendStops.Location = New System.Drawing.Point(2, 0)
        Me.lblExtendStops.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblExtendStops.Name = "lblExtendStops"
        Me.lblExtendStops.Size = New System.Drawing.Size(393, 34)
        Me.lblExtendStops.TabIndex = 6
        Me.lblExtendStops.Text = "Extend the duration of a stop after the Trackstick is shut off until the next tim" & _
            "e it is turned on.  This setting only applies to Fast Track recordings"
        '
        'tblGroupStops
        '
        Me.tblGroupStops.AutoSize = True
        Me.tblGroupStops.ColumnCount = 1
        Me.tblGroupStops.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblGroupStops.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.tblGroupStops.Controls.Add(Me.lblGroupStops, 0, 0)
        Me.tblGroupStops.Location = New System.Drawing.Point(11, 24)
        Me.tblGroupStops.Margin = New System.Windows.Forms.Padding(2)
        Me.tblGroupStops.Name = "tblGroupStops"
        Me.tblGroupStops.RowCount = 2
        Me.tblGroupStops.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGroupStops.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblGroupStops.Size = New System.Drawing.Size(405, 43)
        Me.tblGroupStops.TabIndex = 6
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.nudGroupStops, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkGroupStops, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 2, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(2, 15)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(345, 25)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'nudGroupStops
        '
        Me.nudGroupStops.DecimalPlaces = 4
        Me.nudGroupStops.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.nudGroupStops.Location = New System.Drawing.Point(129, 2)
        Me.nudGroupStops.Margin = New System.Windows.Forms.Padding(2)
        Me.nudGroupStops.Maximum = New Decimal(New Integer() {9, 0, 0, 262144})
        Me.nudGroupStops.Name = "nudGroupStops"
        Me.nudGroupStops.ReadOnly = True
        Me.nudGroupStops.Size = New System.Drawing.Size(57, 21)
        Me.nudGroupStops.TabIndex = 8
        '
        'chkGroupStops
        '
        Me.chkGroupStops.AutoSize = True
        Me.chkGroupStops.Location = New System.Drawing.Point(2, 2)
        Me.chkGroupStops.Margin = New System.Windows.Forms.Padding(2)
        Me.chkGroupStops.Name = "chkGroupStops"
        Me.chkGroupStops.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.chkGroupStops.Size = New System.Drawing.Size(123, 17)
        Me.chkGroupStops.TabIndex = 5
        Me.chkGroupStops.Text = "Group stops within"
        Me.chkGroupStops.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(190, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "degrees latitude and longitude"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGroupStops
        '
        Me.lblGroupStops.AutoSize = True
        Me.lblGroupStops.Location = New System.Drawing.Point(2, 0)
        Me.lblGroupStops.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblGroupStops.Name = "lblGroupStops"
        Me.lblGroupStops.Size = New System.Drawing.Size(349, 13)
        Me.lblGroupStops.TabIndex = 6
        Me.lblGroupStops.Text = "Group consecutive stops from the same recording session into one stop"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(79, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 15)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "(359.5678)"
        '
        'FormPreferences
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(639, 609)
        Me.Controls.Add(Me.TabControlPreferences)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPreferences"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LorriNor Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControlPreferences.ResumeLayout(False)
        Me.tpgGeneral.ResumeLayout(False)
        Me.grpDownloading.ResumeLayout(False)
        Me.grpDownloading.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanelDefaultDownloadFileName.ResumeLayout(False)
        Me.FlowLayoutPanelDefaultDownloadFileName.PerformLayout()
        Me.grpDefaultDirectory.ResumeLayout(False)
        Me.grpDefaultDirectory.PerformLayout()
        Me.grpPreferences.ResumeLayout(False)
        Me.grpPreferences.PerformLayout()
        Me.grpStartup.ResumeLayout(False)
        Me.grpStartup.PerformLayout()
        Me.grpUpdates.ResumeLayout(False)
        Me.grpUpdates.PerformLayout()
        Me.tpgLocations.ResumeLayout(False)
        Me.tpgLocations.PerformLayout()
        Me.grpMapLink.ResumeLayout(False)
        Me.grpMapLink.PerformLayout()
        Me.tblMapLink.ResumeLayout(False)
        Me.tblMapLink.PerformLayout()
        Me.grpCourse.ResumeLayout(False)
        Me.grpCourse.PerformLayout()
        Me.tblCourseFormat.ResumeLayout(False)
        Me.tblCourseFormat.PerformLayout()
        Me.grpTemperature.ResumeLayout(False)
        Me.grpTemperature.PerformLayout()
        Me.tblTemperatureFormat.ResumeLayout(False)
        Me.tblTemperatureFormat.PerformLayout()
        Me.grpStatusSpeed.ResumeLayout(False)
        Me.grpStatusSpeed.PerformLayout()
        Me.tblSpeedFormat.ResumeLayout(False)
        Me.tblSpeedFormat.PerformLayout()
        Me.grpStatusDuration.ResumeLayout(False)
        Me.grpStatusDuration.PerformLayout()
        Me.tblDurationFormat.ResumeLayout(False)
        Me.tblDurationFormat.PerformLayout()
        Me.grpAltitude.ResumeLayout(False)
        Me.grpAltitude.PerformLayout()
        Me.tblAltitudeFormat.ResumeLayout(False)
        Me.tblAltitudeFormat.PerformLayout()
        Me.grpLatLong.ResumeLayout(False)
        Me.grpLatLong.PerformLayout()
        Me.tblLatLongFormat.ResumeLayout(False)
        Me.tblLatLongFormat.PerformLayout()
        Me.grpDateTime.ResumeLayout(False)
        Me.grpDateTime.PerformLayout()
        Me.tblTimeFormat.ResumeLayout(False)
        Me.tblTimeFormat.PerformLayout()
        Me.tpgTimeZone.ResumeLayout(False)
        Me.grpDaylightSavings.ResumeLayout(False)
        Me.grpDaylightSavings.PerformLayout()
        Me.tblDaylightSavings.ResumeLayout(False)
        Me.tblDaylightSavings.PerformLayout()
        Me.tblCustomRules.ResumeLayout(False)
        Me.grpDisplayTime.ResumeLayout(False)
        Me.grpDisplayTime.PerformLayout()
        Me.tblDisplayTime.ResumeLayout(False)
        Me.tblDisplayTime.PerformLayout()
        Me.tpgPhotos.ResumeLayout(False)
        Me.grpTrackstickWatermark.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.grpFlickr.ResumeLayout(False)
        Me.grpFlickr.PerformLayout()
        Me.FlowLayoutPanelFlickrUserControls.ResumeLayout(False)
        Me.FlowLayoutPanelFlickrUserControls.PerformLayout()
        Me.FlowLayoutPanelFlickrUser.ResumeLayout(False)
        Me.FlowLayoutPanelFlickrUser.PerformLayout()
        Me.grpGoogleEarth.ResumeLayout(False)
        Me.grpGoogleEarth.PerformLayout()
        Me.tblPhotoResize.ResumeLayout(False)
        Me.tblPhotoResize.PerformLayout()
        Me.FlowLayoutPanelResize.ResumeLayout(False)
        Me.FlowLayoutPanelResize.PerformLayout()
        CType(Me.trackBarPhotoResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLocationMatching.ResumeLayout(False)
        Me.grpLocationMatching.PerformLayout()
        Me.tblGeotag.ResumeLayout(False)
        Me.tblGeotag.PerformLayout()
        CType(Me.nudMatchThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgAdvanced.ResumeLayout(False)
        Me.grpDeviceNameValidation.ResumeLayout(False)
        Me.grpDeviceNameValidation.PerformLayout()
        Me.grpPowerInterruptionAlerts.ResumeLayout(False)
        Me.grpPowerInterruptionAlerts.PerformLayout()
        Me.grpRoutes.ResumeLayout(False)
        Me.pnlRouteThreshold.ResumeLayout(False)
        Me.pnlRouteThreshold.PerformLayout()
        CType(Me.trbarRouteThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStops.ResumeLayout(False)
        Me.grpStops.PerformLayout()
        Me.tblExtendStops.ResumeLayout(False)
        Me.tblExtendStops.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.nudExtendStops, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblGroupStops.ResumeLayout(False)
        Me.tblGroupStops.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.nudGroupStops, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
