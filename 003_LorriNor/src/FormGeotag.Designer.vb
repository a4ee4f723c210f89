<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGeotag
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGeotag))
        Me.grpOutputDirectory = New System.Windows.Forms.GroupBox
        Me.FlowLayoutPanelFlickr = New System.Windows.Forms.FlowLayoutPanel
        Me.FlowLayoutPanelFlickrUserControls = New System.Windows.Forms.FlowLayoutPanel
        Me.FlowLayoutPanelFlickrUser = New System.Windows.Forms.FlowLayoutPanel
        Me.lblFlickrUser = New System.Windows.Forms.Label
        Me.cboFlickrUsr = New System.Windows.Forms.ComboBox
        Me.btnRemoveUser = New System.Windows.Forms.Button
        Me.btnAddNewUser = New System.Windows.Forms.Button
        Me.lblAccountStatus = New System.Windows.Forms.Label
        Me.FlowLayoutPanelPrivacyAndSafety = New System.Windows.Forms.FlowLayoutPanel
        Me.FlowLayoutPrivacy = New System.Windows.Forms.FlowLayoutPanel
        Me.lblPrivacy = New System.Windows.Forms.Label
        Me.optPrivacyPrivate = New System.Windows.Forms.RadioButton
        Me.chkFriends = New System.Windows.Forms.CheckBox
        Me.chkFamily = New System.Windows.Forms.CheckBox
        Me.optPrivacyPublic = New System.Windows.Forms.RadioButton
        Me.FlowLayoutPanelSafetyLevel = New System.Windows.Forms.FlowLayoutPanel
        Me.lblSafetyLevel = New System.Windows.Forms.Label
        Me.optSafe = New System.Windows.Forms.RadioButton
        Me.optModerate = New System.Windows.Forms.RadioButton
        Me.optRestricted = New System.Windows.Forms.RadioButton
        Me.FlowLayoutPanelHidePhotosFromPublicSearches = New System.Windows.Forms.FlowLayoutPanel
        Me.lblHidePhotosFromPublicSearches = New System.Windows.Forms.Label
        Me.chkHidePhotosFromPublicSearches = New System.Windows.Forms.CheckBox
        Me.FlowLayoutPanelPhotoSets = New System.Windows.Forms.FlowLayoutPanel
        Me.FlowLayoutPanelPhotoSetControl = New System.Windows.Forms.FlowLayoutPanel
        Me.lblPhotoSet = New System.Windows.Forms.Label
        Me.cboPhotoSet = New System.Windows.Forms.ComboBox
        Me.btnCreateSet = New System.Windows.Forms.Button
        Me.lblPhotoSetStatus = New System.Windows.Forms.Label
        Me.FlowLayoutPanelResizePhoto = New System.Windows.Forms.FlowLayoutPanel
        Me.chkResizePhotos = New System.Windows.Forms.CheckBox
        Me.lblPixels = New System.Windows.Forms.Label
        Me.trackBarPhotoResize = New System.Windows.Forms.TrackBar
        Me.chkUploadToFlickr = New System.Windows.Forms.CheckBox
        Me.tblOutput = New System.Windows.Forms.TableLayoutPanel
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.lblOutput = New System.Windows.Forms.Label
        Me.tblPhotoDirectory = New System.Windows.Forms.TableLayoutPanel
        Me.txtOutputDirectory = New System.Windows.Forms.LinkLabel
        Me.grpGeotagging = New System.Windows.Forms.GroupBox
        Me.FlowLayoutPanelGeotagging = New System.Windows.Forms.FlowLayoutPanel
        Me.tblGeotag = New System.Windows.Forms.TableLayoutPanel
        Me.lblGeotag = New System.Windows.Forms.Label
        Me.optFilteredLocationsOnly = New System.Windows.Forms.RadioButton
        Me.optAllMatchedPhotos = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.optWatermarkTop = New System.Windows.Forms.RadioButton
        Me.optWatermarkBottom = New System.Windows.Forms.RadioButton
        Me.chkWatermarkPhoto = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.bgwLoadPhotoSets = New System.ComponentModel.BackgroundWorker
        Me.bgwLoadFlickrUserDefaults = New System.ComponentModel.BackgroundWorker
        Me.grpOutputDirectory.SuspendLayout()
        Me.FlowLayoutPanelFlickr.SuspendLayout()
        Me.FlowLayoutPanelFlickrUserControls.SuspendLayout()
        Me.FlowLayoutPanelFlickrUser.SuspendLayout()
        Me.FlowLayoutPanelPrivacyAndSafety.SuspendLayout()
        Me.FlowLayoutPrivacy.SuspendLayout()
        Me.FlowLayoutPanelSafetyLevel.SuspendLayout()
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.SuspendLayout()
        Me.FlowLayoutPanelPhotoSets.SuspendLayout()
        Me.FlowLayoutPanelPhotoSetControl.SuspendLayout()
        Me.FlowLayoutPanelResizePhoto.SuspendLayout()
        CType(Me.trackBarPhotoResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblOutput.SuspendLayout()
        Me.tblPhotoDirectory.SuspendLayout()
        Me.grpGeotagging.SuspendLayout()
        Me.FlowLayoutPanelGeotagging.SuspendLayout()
        Me.tblGeotag.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOutputDirectory
        '
        Me.grpOutputDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOutputDirectory.Controls.Add(Me.FlowLayoutPanelFlickr)
        Me.grpOutputDirectory.Controls.Add(Me.chkUploadToFlickr)
        Me.grpOutputDirectory.Controls.Add(Me.tblOutput)
        Me.grpOutputDirectory.Location = New System.Drawing.Point(12, 3)
        Me.grpOutputDirectory.Margin = New System.Windows.Forms.Padding(3, 3, 12, 3)
        Me.grpOutputDirectory.Name = "grpOutputDirectory"
        Me.grpOutputDirectory.Padding = New System.Windows.Forms.Padding(11, 3, 3, 3)
        Me.grpOutputDirectory.Size = New System.Drawing.Size(688, 391)
        Me.grpOutputDirectory.TabIndex = 7
        Me.grpOutputDirectory.TabStop = False
        Me.grpOutputDirectory.Text = "Output"
        '
        'FlowLayoutPanelFlickr
        '
        Me.FlowLayoutPanelFlickr.AutoSize = True
        Me.FlowLayoutPanelFlickr.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelFlickr.Controls.Add(Me.FlowLayoutPanelFlickrUserControls)
        Me.FlowLayoutPanelFlickr.Controls.Add(Me.FlowLayoutPanelPrivacyAndSafety)
        Me.FlowLayoutPanelFlickr.Controls.Add(Me.FlowLayoutPanelPhotoSets)
        Me.FlowLayoutPanelFlickr.Controls.Add(Me.FlowLayoutPanelResizePhoto)
        Me.FlowLayoutPanelFlickr.Enabled = False
        Me.FlowLayoutPanelFlickr.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanelFlickr.Location = New System.Drawing.Point(25, 101)
        Me.FlowLayoutPanelFlickr.Name = "FlowLayoutPanelFlickr"
        Me.FlowLayoutPanelFlickr.Size = New System.Drawing.Size(572, 283)
        Me.FlowLayoutPanelFlickr.TabIndex = 23
        Me.FlowLayoutPanelFlickr.WrapContents = False
        '
        'FlowLayoutPanelFlickrUserControls
        '
        Me.FlowLayoutPanelFlickrUserControls.AutoSize = True
        Me.FlowLayoutPanelFlickrUserControls.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelFlickrUserControls.Controls.Add(Me.FlowLayoutPanelFlickrUser)
        Me.FlowLayoutPanelFlickrUserControls.Controls.Add(Me.btnRemoveUser)
        Me.FlowLayoutPanelFlickrUserControls.Controls.Add(Me.btnAddNewUser)
        Me.FlowLayoutPanelFlickrUserControls.Controls.Add(Me.lblAccountStatus)
        Me.FlowLayoutPanelFlickrUserControls.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanelFlickrUserControls.Name = "FlowLayoutPanelFlickrUserControls"
        Me.FlowLayoutPanelFlickrUserControls.Size = New System.Drawing.Size(433, 46)
        Me.FlowLayoutPanelFlickrUserControls.TabIndex = 27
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
        Me.lblFlickrUser.Size = New System.Drawing.Size(60, 13)
        Me.lblFlickrUser.TabIndex = 0
        Me.lblFlickrUser.Text = "Flickr User:"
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
        'FlowLayoutPanelPrivacyAndSafety
        '
        Me.FlowLayoutPanelPrivacyAndSafety.AutoSize = True
        Me.FlowLayoutPanelPrivacyAndSafety.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelPrivacyAndSafety.Controls.Add(Me.FlowLayoutPrivacy)
        Me.FlowLayoutPanelPrivacyAndSafety.Controls.Add(Me.FlowLayoutPanelSafetyLevel)
        Me.FlowLayoutPanelPrivacyAndSafety.Controls.Add(Me.FlowLayoutPanelHidePhotosFromPublicSearches)
        Me.FlowLayoutPanelPrivacyAndSafety.Enabled = False
        Me.FlowLayoutPanelPrivacyAndSafety.Location = New System.Drawing.Point(3, 55)
        Me.FlowLayoutPanelPrivacyAndSafety.Name = "FlowLayoutPanelPrivacyAndSafety"
        Me.FlowLayoutPanelPrivacyAndSafety.Size = New System.Drawing.Size(566, 111)
        Me.FlowLayoutPanelPrivacyAndSafety.TabIndex = 21
        Me.FlowLayoutPanelPrivacyAndSafety.WrapContents = False
        '
        'FlowLayoutPrivacy
        '
        Me.FlowLayoutPrivacy.AutoSize = True
        Me.FlowLayoutPrivacy.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPrivacy.Controls.Add(Me.lblPrivacy)
        Me.FlowLayoutPrivacy.Controls.Add(Me.optPrivacyPrivate)
        Me.FlowLayoutPrivacy.Controls.Add(Me.chkFriends)
        Me.FlowLayoutPrivacy.Controls.Add(Me.chkFamily)
        Me.FlowLayoutPrivacy.Controls.Add(Me.optPrivacyPublic)
        Me.FlowLayoutPrivacy.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPrivacy.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPrivacy.Name = "FlowLayoutPrivacy"
        Me.FlowLayoutPrivacy.Size = New System.Drawing.Size(181, 105)
        Me.FlowLayoutPrivacy.TabIndex = 17
        Me.FlowLayoutPrivacy.WrapContents = False
        '
        'lblPrivacy
        '
        Me.lblPrivacy.AutoSize = True
        Me.lblPrivacy.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrivacy.Location = New System.Drawing.Point(3, 0)
        Me.lblPrivacy.Name = "lblPrivacy"
        Me.lblPrivacy.Size = New System.Drawing.Size(71, 13)
        Me.lblPrivacy.TabIndex = 0
        Me.lblPrivacy.Text = "Set privacy"
        '
        'optPrivacyPrivate
        '
        Me.optPrivacyPrivate.AutoSize = True
        Me.optPrivacyPrivate.Checked = True
        Me.optPrivacyPrivate.Location = New System.Drawing.Point(3, 16)
        Me.optPrivacyPrivate.Name = "optPrivacyPrivate"
        Me.optPrivacyPrivate.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.optPrivacyPrivate.Size = New System.Drawing.Size(167, 17)
        Me.optPrivacyPrivate.TabIndex = 14
        Me.optPrivacyPrivate.TabStop = True
        Me.optPrivacyPrivate.Text = "Private (only you see them)"
        Me.optPrivacyPrivate.UseVisualStyleBackColor = True
        '
        'chkFriends
        '
        Me.chkFriends.AutoSize = True
        Me.chkFriends.Location = New System.Drawing.Point(3, 39)
        Me.chkFriends.Name = "chkFriends"
        Me.chkFriends.Padding = New System.Windows.Forms.Padding(21, 0, 0, 0)
        Me.chkFriends.Size = New System.Drawing.Size(127, 17)
        Me.chkFriends.TabIndex = 15
        Me.chkFriends.Text = "Visible to Friends"
        Me.chkFriends.UseVisualStyleBackColor = True
        '
        'chkFamily
        '
        Me.chkFamily.AutoSize = True
        Me.chkFamily.Location = New System.Drawing.Point(3, 62)
        Me.chkFamily.Name = "chkFamily"
        Me.chkFamily.Padding = New System.Windows.Forms.Padding(21, 0, 0, 0)
        Me.chkFamily.Size = New System.Drawing.Size(122, 17)
        Me.chkFamily.TabIndex = 16
        Me.chkFamily.Text = "Visible to Family"
        Me.chkFamily.UseVisualStyleBackColor = True
        '
        'optPrivacyPublic
        '
        Me.optPrivacyPublic.AutoSize = True
        Me.optPrivacyPublic.Location = New System.Drawing.Point(3, 85)
        Me.optPrivacyPublic.Name = "optPrivacyPublic"
        Me.optPrivacyPublic.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.optPrivacyPublic.Size = New System.Drawing.Size(175, 17)
        Me.optPrivacyPublic.TabIndex = 15
        Me.optPrivacyPublic.Text = "Public (anyone can see them)"
        Me.optPrivacyPublic.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanelSafetyLevel
        '
        Me.FlowLayoutPanelSafetyLevel.AutoSize = True
        Me.FlowLayoutPanelSafetyLevel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelSafetyLevel.Controls.Add(Me.lblSafetyLevel)
        Me.FlowLayoutPanelSafetyLevel.Controls.Add(Me.optSafe)
        Me.FlowLayoutPanelSafetyLevel.Controls.Add(Me.optModerate)
        Me.FlowLayoutPanelSafetyLevel.Controls.Add(Me.optRestricted)
        Me.FlowLayoutPanelSafetyLevel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanelSafetyLevel.Location = New System.Drawing.Point(190, 3)
        Me.FlowLayoutPanelSafetyLevel.Name = "FlowLayoutPanelSafetyLevel"
        Me.FlowLayoutPanelSafetyLevel.Size = New System.Drawing.Size(161, 82)
        Me.FlowLayoutPanelSafetyLevel.TabIndex = 18
        Me.FlowLayoutPanelSafetyLevel.WrapContents = False
        '
        'lblSafetyLevel
        '
        Me.lblSafetyLevel.AutoSize = True
        Me.lblSafetyLevel.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSafetyLevel.Location = New System.Drawing.Point(3, 0)
        Me.lblSafetyLevel.Name = "lblSafetyLevel"
        Me.lblSafetyLevel.Size = New System.Drawing.Size(155, 13)
        Me.lblSafetyLevel.TabIndex = 0
        Me.lblSafetyLevel.Text = "Set safety level                    "
        '
        'optSafe
        '
        Me.optSafe.AutoSize = True
        Me.optSafe.Checked = True
        Me.optSafe.Location = New System.Drawing.Point(3, 16)
        Me.optSafe.Name = "optSafe"
        Me.optSafe.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.optSafe.Size = New System.Drawing.Size(56, 17)
        Me.optSafe.TabIndex = 14
        Me.optSafe.TabStop = True
        Me.optSafe.Text = "Safe"
        Me.optSafe.UseVisualStyleBackColor = True
        '
        'optModerate
        '
        Me.optModerate.AutoSize = True
        Me.optModerate.Location = New System.Drawing.Point(3, 39)
        Me.optModerate.Name = "optModerate"
        Me.optModerate.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.optModerate.Size = New System.Drawing.Size(80, 17)
        Me.optModerate.TabIndex = 15
        Me.optModerate.Text = "Moderate"
        Me.optModerate.UseVisualStyleBackColor = True
        '
        'optRestricted
        '
        Me.optRestricted.AutoSize = True
        Me.optRestricted.Location = New System.Drawing.Point(3, 62)
        Me.optRestricted.Name = "optRestricted"
        Me.optRestricted.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.optRestricted.Size = New System.Drawing.Size(83, 17)
        Me.optRestricted.TabIndex = 16
        Me.optRestricted.Text = "Restricted"
        Me.optRestricted.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanelHidePhotosFromPublicSearches
        '
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.AutoSize = True
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.Controls.Add(Me.lblHidePhotosFromPublicSearches)
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.Controls.Add(Me.chkHidePhotosFromPublicSearches)
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.Location = New System.Drawing.Point(357, 3)
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.Name = "FlowLayoutPanelHidePhotosFromPublicSearches"
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.Size = New System.Drawing.Size(206, 36)
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.TabIndex = 25
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.WrapContents = False
        '
        'lblHidePhotosFromPublicSearches
        '
        Me.lblHidePhotosFromPublicSearches.AutoSize = True
        Me.lblHidePhotosFromPublicSearches.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHidePhotosFromPublicSearches.Location = New System.Drawing.Point(3, 0)
        Me.lblHidePhotosFromPublicSearches.Name = "lblHidePhotosFromPublicSearches"
        Me.lblHidePhotosFromPublicSearches.Size = New System.Drawing.Size(200, 13)
        Me.lblHidePhotosFromPublicSearches.TabIndex = 0
        Me.lblHidePhotosFromPublicSearches.Text = "Hide photos from public searches?"
        '
        'chkHidePhotosFromPublicSearches
        '
        Me.chkHidePhotosFromPublicSearches.AutoSize = True
        Me.chkHidePhotosFromPublicSearches.Location = New System.Drawing.Point(3, 16)
        Me.chkHidePhotosFromPublicSearches.Name = "chkHidePhotosFromPublicSearches"
        Me.chkHidePhotosFromPublicSearches.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.chkHidePhotosFromPublicSearches.Size = New System.Drawing.Size(46, 17)
        Me.chkHidePhotosFromPublicSearches.TabIndex = 28
        Me.chkHidePhotosFromPublicSearches.Text = "Yes"
        Me.chkHidePhotosFromPublicSearches.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanelPhotoSets
        '
        Me.FlowLayoutPanelPhotoSets.AutoSize = True
        Me.FlowLayoutPanelPhotoSets.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelPhotoSets.Controls.Add(Me.FlowLayoutPanelPhotoSetControl)
        Me.FlowLayoutPanelPhotoSets.Controls.Add(Me.btnCreateSet)
        Me.FlowLayoutPanelPhotoSets.Controls.Add(Me.lblPhotoSetStatus)
        Me.FlowLayoutPanelPhotoSets.Enabled = False
        Me.FlowLayoutPanelPhotoSets.Location = New System.Drawing.Point(3, 172)
        Me.FlowLayoutPanelPhotoSets.Name = "FlowLayoutPanelPhotoSets"
        Me.FlowLayoutPanelPhotoSets.Size = New System.Drawing.Size(341, 46)
        Me.FlowLayoutPanelPhotoSets.TabIndex = 28
        Me.FlowLayoutPanelPhotoSets.WrapContents = False
        '
        'FlowLayoutPanelPhotoSetControl
        '
        Me.FlowLayoutPanelPhotoSetControl.AutoSize = True
        Me.FlowLayoutPanelPhotoSetControl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelPhotoSetControl.Controls.Add(Me.lblPhotoSet)
        Me.FlowLayoutPanelPhotoSetControl.Controls.Add(Me.cboPhotoSet)
        Me.FlowLayoutPanelPhotoSetControl.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanelPhotoSetControl.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanelPhotoSetControl.Name = "FlowLayoutPanelPhotoSetControl"
        Me.FlowLayoutPanelPhotoSetControl.Size = New System.Drawing.Size(209, 40)
        Me.FlowLayoutPanelPhotoSetControl.TabIndex = 22
        Me.FlowLayoutPanelPhotoSetControl.WrapContents = False
        '
        'lblPhotoSet
        '
        Me.lblPhotoSet.AutoSize = True
        Me.lblPhotoSet.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhotoSet.Location = New System.Drawing.Point(3, 0)
        Me.lblPhotoSet.Name = "lblPhotoSet"
        Me.lblPhotoSet.Size = New System.Drawing.Size(62, 13)
        Me.lblPhotoSet.TabIndex = 0
        Me.lblPhotoSet.Text = "Photo Set"
        '
        'cboPhotoSet
        '
        Me.cboPhotoSet.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboPhotoSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhotoSet.FormattingEnabled = True
        Me.cboPhotoSet.Location = New System.Drawing.Point(3, 16)
        Me.cboPhotoSet.Name = "cboPhotoSet"
        Me.cboPhotoSet.Size = New System.Drawing.Size(203, 21)
        Me.cboPhotoSet.TabIndex = 21
        '
        'btnCreateSet
        '
        Me.btnCreateSet.AutoSize = True
        Me.btnCreateSet.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCreateSet.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCreateSet.Location = New System.Drawing.Point(218, 19)
        Me.btnCreateSet.Margin = New System.Windows.Forms.Padding(3, 3, 3, 4)
        Me.btnCreateSet.Name = "btnCreateSet"
        Me.btnCreateSet.Size = New System.Drawing.Size(77, 23)
        Me.btnCreateSet.TabIndex = 25
        Me.btnCreateSet.Text = "Create a set"
        Me.btnCreateSet.UseVisualStyleBackColor = True
        '
        'lblPhotoSetStatus
        '
        Me.lblPhotoSetStatus.AutoSize = True
        Me.lblPhotoSetStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblPhotoSetStatus.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhotoSetStatus.Location = New System.Drawing.Point(301, 26)
        Me.lblPhotoSetStatus.Margin = New System.Windows.Forms.Padding(3, 0, 3, 7)
        Me.lblPhotoSetStatus.Name = "lblPhotoSetStatus"
        Me.lblPhotoSetStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblPhotoSetStatus.TabIndex = 27
        Me.lblPhotoSetStatus.Text = "          "
        '
        'FlowLayoutPanelResizePhoto
        '
        Me.FlowLayoutPanelResizePhoto.AutoSize = True
        Me.FlowLayoutPanelResizePhoto.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelResizePhoto.Controls.Add(Me.chkResizePhotos)
        Me.FlowLayoutPanelResizePhoto.Controls.Add(Me.lblPixels)
        Me.FlowLayoutPanelResizePhoto.Controls.Add(Me.trackBarPhotoResize)
        Me.FlowLayoutPanelResizePhoto.Location = New System.Drawing.Point(3, 224)
        Me.FlowLayoutPanelResizePhoto.Name = "FlowLayoutPanelResizePhoto"
        Me.FlowLayoutPanelResizePhoto.Size = New System.Drawing.Size(448, 56)
        Me.FlowLayoutPanelResizePhoto.TabIndex = 9
        '
        'chkResizePhotos
        '
        Me.chkResizePhotos.AutoSize = True
        Me.chkResizePhotos.Location = New System.Drawing.Point(6, 3)
        Me.chkResizePhotos.Margin = New System.Windows.Forms.Padding(6, 3, 0, 3)
        Me.chkResizePhotos.Name = "chkResizePhotos"
        Me.chkResizePhotos.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.chkResizePhotos.Size = New System.Drawing.Size(194, 22)
        Me.chkResizePhotos.TabIndex = 10
        Me.chkResizePhotos.Text = "Resize photos before uploading to:"
        Me.chkResizePhotos.UseVisualStyleBackColor = True
        '
        'lblPixels
        '
        Me.lblPixels.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPixels.Enabled = False
        Me.lblPixels.Location = New System.Drawing.Point(203, 0)
        Me.lblPixels.Name = "lblPixels"
        Me.lblPixels.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblPixels.Size = New System.Drawing.Size(69, 25)
        Me.lblPixels.TabIndex = 12
        Me.lblPixels.Text = "1024 pixels"
        Me.lblPixels.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'trackBarPhotoResize
        '
        Me.trackBarPhotoResize.BackColor = System.Drawing.SystemColors.Control
        Me.trackBarPhotoResize.Enabled = False
        Me.FlowLayoutPanelResizePhoto.SetFlowBreak(Me.trackBarPhotoResize, True)
        Me.trackBarPhotoResize.LargeChange = 1
        Me.trackBarPhotoResize.Location = New System.Drawing.Point(278, 3)
        Me.trackBarPhotoResize.Maximum = 6
        Me.trackBarPhotoResize.Minimum = 1
        Me.trackBarPhotoResize.Name = "trackBarPhotoResize"
        Me.trackBarPhotoResize.Size = New System.Drawing.Size(167, 50)
        Me.trackBarPhotoResize.TabIndex = 11
        Me.trackBarPhotoResize.Value = 6
        '
        'chkUploadToFlickr
        '
        Me.chkUploadToFlickr.AutoSize = True
        Me.chkUploadToFlickr.Location = New System.Drawing.Point(12, 78)
        Me.chkUploadToFlickr.Name = "chkUploadToFlickr"
        Me.chkUploadToFlickr.Size = New System.Drawing.Size(190, 17)
        Me.chkUploadToFlickr.TabIndex = 10
        Me.chkUploadToFlickr.Text = "&Upload geotagged photos to Flickr"
        Me.chkUploadToFlickr.UseVisualStyleBackColor = True
        '
        'tblOutput
        '
        Me.tblOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblOutput.AutoSize = True
        Me.tblOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblOutput.ColumnCount = 2
        Me.tblOutput.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblOutput.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblOutput.Controls.Add(Me.btnBrowse, 1, 2)
        Me.tblOutput.Controls.Add(Me.lblOutput, 0, 0)
        Me.tblOutput.Controls.Add(Me.tblPhotoDirectory, 0, 2)
        Me.tblOutput.Location = New System.Drawing.Point(11, 16)
        Me.tblOutput.Margin = New System.Windows.Forms.Padding(2)
        Me.tblOutput.Name = "tblOutput"
        Me.tblOutput.RowCount = 4
        Me.tblOutput.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblOutput.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblOutput.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblOutput.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblOutput.Size = New System.Drawing.Size(666, 46)
        Me.tblOutput.TabIndex = 9
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(592, 18)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(72, 25)
        Me.btnBrowse.TabIndex = 10
        Me.btnBrowse.Text = "C&hange"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = True
        Me.lblOutput.Location = New System.Drawing.Point(0, 3)
        Me.lblOutput.Margin = New System.Windows.Forms.Padding(0, 3, 3, 0)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(247, 13)
        Me.lblOutput.TabIndex = 8
        Me.lblOutput.Text = "Save geotagged photos in the following directory:"
        '
        'tblPhotoDirectory
        '
        Me.tblPhotoDirectory.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPhotoDirectory.AutoSize = True
        Me.tblPhotoDirectory.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblPhotoDirectory.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tblPhotoDirectory.ColumnCount = 1
        Me.tblPhotoDirectory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPhotoDirectory.Controls.Add(Me.txtOutputDirectory, 0, 0)
        Me.tblPhotoDirectory.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tblPhotoDirectory.Location = New System.Drawing.Point(3, 19)
        Me.tblPhotoDirectory.Name = "tblPhotoDirectory"
        Me.tblPhotoDirectory.RowCount = 1
        Me.tblPhotoDirectory.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblPhotoDirectory.Size = New System.Drawing.Size(584, 24)
        Me.tblPhotoDirectory.TabIndex = 12
        '
        'txtOutputDirectory
        '
        Me.txtOutputDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOutputDirectory.AutoEllipsis = True
        Me.txtOutputDirectory.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutputDirectory.Location = New System.Drawing.Point(1, 1)
        Me.txtOutputDirectory.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.txtOutputDirectory.Name = "txtOutputDirectory"
        Me.txtOutputDirectory.Padding = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.txtOutputDirectory.Size = New System.Drawing.Size(582, 19)
        Me.txtOutputDirectory.TabIndex = 12
        '
        'grpGeotagging
        '
        Me.grpGeotagging.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGeotagging.Controls.Add(Me.FlowLayoutPanelGeotagging)
        Me.grpGeotagging.Location = New System.Drawing.Point(14, 400)
        Me.grpGeotagging.Margin = New System.Windows.Forms.Padding(3, 3, 12, 3)
        Me.grpGeotagging.Name = "grpGeotagging"
        Me.grpGeotagging.Size = New System.Drawing.Size(686, 106)
        Me.grpGeotagging.TabIndex = 8
        Me.grpGeotagging.TabStop = False
        Me.grpGeotagging.Text = "Geotagging"
        '
        'FlowLayoutPanelGeotagging
        '
        Me.FlowLayoutPanelGeotagging.AutoSize = True
        Me.FlowLayoutPanelGeotagging.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanelGeotagging.Controls.Add(Me.tblGeotag)
        Me.FlowLayoutPanelGeotagging.Controls.Add(Me.TableLayoutPanel2)
        Me.FlowLayoutPanelGeotagging.Location = New System.Drawing.Point(12, 20)
        Me.FlowLayoutPanelGeotagging.Name = "FlowLayoutPanelGeotagging"
        Me.FlowLayoutPanelGeotagging.Size = New System.Drawing.Size(552, 75)
        Me.FlowLayoutPanelGeotagging.TabIndex = 9
        '
        'tblGeotag
        '
        Me.tblGeotag.AutoSize = True
        Me.tblGeotag.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblGeotag.ColumnCount = 1
        Me.tblGeotag.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblGeotag.Controls.Add(Me.lblGeotag, 0, 0)
        Me.tblGeotag.Controls.Add(Me.optFilteredLocationsOnly, 0, 2)
        Me.tblGeotag.Controls.Add(Me.optAllMatchedPhotos, 0, 1)
        Me.tblGeotag.Location = New System.Drawing.Point(2, 2)
        Me.tblGeotag.Margin = New System.Windows.Forms.Padding(2, 2, 20, 8)
        Me.tblGeotag.Name = "tblGeotag"
        Me.tblGeotag.RowCount = 3
        Me.tblGeotag.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblGeotag.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblGeotag.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblGeotag.Size = New System.Drawing.Size(290, 65)
        Me.tblGeotag.TabIndex = 7
        '
        'lblGeotag
        '
        Me.lblGeotag.AutoSize = True
        Me.lblGeotag.Location = New System.Drawing.Point(0, 3)
        Me.lblGeotag.Margin = New System.Windows.Forms.Padding(0, 3, 3, 7)
        Me.lblGeotag.Name = "lblGeotag"
        Me.lblGeotag.Size = New System.Drawing.Size(42, 13)
        Me.lblGeotag.TabIndex = 8
        Me.lblGeotag.Text = "Geotag"
        '
        'optFilteredLocationsOnly
        '
        Me.optFilteredLocationsOnly.AutoSize = True
        Me.optFilteredLocationsOnly.Location = New System.Drawing.Point(2, 46)
        Me.optFilteredLocationsOnly.Margin = New System.Windows.Forms.Padding(2)
        Me.optFilteredLocationsOnly.Name = "optFilteredLocationsOnly"
        Me.optFilteredLocationsOnly.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.optFilteredLocationsOnly.Size = New System.Drawing.Size(286, 17)
        Me.optFilteredLocationsOnly.TabIndex = 5
        Me.optFilteredLocationsOnly.Text = "&Only photos matching the currently filtered locations"
        Me.optFilteredLocationsOnly.UseVisualStyleBackColor = True
        '
        'optAllMatchedPhotos
        '
        Me.optAllMatchedPhotos.AutoSize = True
        Me.optAllMatchedPhotos.Checked = True
        Me.optAllMatchedPhotos.Location = New System.Drawing.Point(2, 25)
        Me.optAllMatchedPhotos.Margin = New System.Windows.Forms.Padding(2)
        Me.optAllMatchedPhotos.Name = "optAllMatchedPhotos"
        Me.optAllMatchedPhotos.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.optAllMatchedPhotos.Size = New System.Drawing.Size(126, 17)
        Me.optAllMatchedPhotos.TabIndex = 4
        Me.optAllMatchedPhotos.TabStop = True
        Me.optAllMatchedPhotos.Text = "&All matched photos"
        Me.optAllMatchedPhotos.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.Controls.Add(Me.optWatermarkTop, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.optWatermarkBottom, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkWatermarkPhoto, 0, 0)
        Me.FlowLayoutPanelGeotagging.SetFlowBreak(Me.TableLayoutPanel2, True)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(314, 2)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 8)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(236, 65)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'optWatermarkTop
        '
        Me.optWatermarkTop.AutoSize = True
        Me.optWatermarkTop.Enabled = False
        Me.optWatermarkTop.Location = New System.Drawing.Point(2, 46)
        Me.optWatermarkTop.Margin = New System.Windows.Forms.Padding(2)
        Me.optWatermarkTop.Name = "optWatermarkTop"
        Me.optWatermarkTop.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.optWatermarkTop.Size = New System.Drawing.Size(125, 17)
        Me.optWatermarkTop.TabIndex = 5
        Me.optWatermarkTop.Text = "Watermark &header"
        Me.optWatermarkTop.UseVisualStyleBackColor = True
        '
        'optWatermarkBottom
        '
        Me.optWatermarkBottom.AutoSize = True
        Me.optWatermarkBottom.Checked = True
        Me.optWatermarkBottom.Enabled = False
        Me.optWatermarkBottom.Location = New System.Drawing.Point(2, 25)
        Me.optWatermarkBottom.Margin = New System.Windows.Forms.Padding(2)
        Me.optWatermarkBottom.Name = "optWatermarkBottom"
        Me.optWatermarkBottom.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.optWatermarkBottom.Size = New System.Drawing.Size(121, 17)
        Me.optWatermarkBottom.TabIndex = 4
        Me.optWatermarkBottom.TabStop = True
        Me.optWatermarkBottom.Text = "Watermark &footer"
        Me.optWatermarkBottom.UseVisualStyleBackColor = True
        '
        'chkWatermarkPhoto
        '
        Me.chkWatermarkPhoto.AutoSize = True
        Me.chkWatermarkPhoto.Location = New System.Drawing.Point(3, 3)
        Me.chkWatermarkPhoto.Name = "chkWatermarkPhoto"
        Me.chkWatermarkPhoto.Size = New System.Drawing.Size(230, 17)
        Me.chkWatermarkPhoto.TabIndex = 11
        Me.chkWatermarkPhoto.Text = "&Watermark photo with location information"
        Me.chkWatermarkPhoto.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(556, 514)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "&OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(77, 3)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "&Cancel"
        '
        'bgwLoadPhotoSets
        '
        Me.bgwLoadPhotoSets.WorkerReportsProgress = True
        '
        'bgwLoadFlickrUserDefaults
        '
        Me.bgwLoadFlickrUserDefaults.WorkerReportsProgress = True
        '
        'FormGeotag
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(714, 548)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.grpGeotagging)
        Me.Controls.Add(Me.grpOutputDirectory)
        Me.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGeotag"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Geotag Photos"
        Me.grpOutputDirectory.ResumeLayout(False)
        Me.grpOutputDirectory.PerformLayout()
        Me.FlowLayoutPanelFlickr.ResumeLayout(False)
        Me.FlowLayoutPanelFlickr.PerformLayout()
        Me.FlowLayoutPanelFlickrUserControls.ResumeLayout(False)
        Me.FlowLayoutPanelFlickrUserControls.PerformLayout()
        Me.FlowLayoutPanelFlickrUser.ResumeLayout(False)
        Me.FlowLayoutPanelFlickrUser.PerformLayout()
        Me.FlowLayoutPanelPrivacyAndSafety.ResumeLayout(False)
        Me.FlowLayoutPanelPrivacyAndSafety.PerformLayout()
        Me.FlowLayoutPrivacy.ResumeLayout(False)
        Me.FlowLayoutPrivacy.PerformLayout()
        Me.FlowLayoutPanelSafetyLevel.ResumeLayout(False)
        Me.FlowLayoutPanelSafetyLevel.PerformLayout()
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.ResumeLayout(False)
        Me.FlowLayoutPanelHidePhotosFromPublicSearches.PerformLayout()
        Me.FlowLayoutPanelPhotoSets.ResumeLayout(False)
        Me.FlowLayoutPanelPhotoSets.PerformLayout()
        Me.FlowLayoutPanelPhotoSetControl.ResumeLayout(False)
        Me.FlowLayoutPanelPhotoSetControl.PerformLayout()
        Me.FlowLayoutPanelResizePhoto.ResumeLayout(False)
        Me.FlowLayoutPanelResizePhoto.PerformLayout()
        CType(Me.trackBarPhotoResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblOutput.ResumeLayout(False)
        Me.tblOutput.PerformLayout()
        Me.tblPhotoDirectory.ResumeLayout(False)
        Me.grpGeotagging.ResumeLayout(False)
        Me.grpGeotagging.PerformLayout()
        Me.FlowLayoutPanelGeotagging.ResumeLayout(False)
        Me.FlowLayoutPanelGeotagging.PerformLayout()
        Me.tblGeotag.ResumeLayout(False)
        Me.tblGeotag.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpOutputDirectory As System.Windows.Forms.GroupBox
    Friend WithEvents grpGeotagging As System.Windows.Forms.GroupBox
    Friend WithEvents tblGeotag As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents optFilteredLocationsOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optAllMatchedPhotos As System.Windows.Forms.RadioButton
    Friend WithEvents lblGeotag As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents tblOutput As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents chkUploadToFlickr As System.Windows.Forms.CheckBox
    Friend WithEvents FlowLayoutPanelPrivacyAndSafety As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPrivacy As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblPrivacy As System.Windows.Forms.Label
    Friend WithEvents optPrivacyPrivate As System.Windows.Forms.RadioButton
    Friend WithEvents chkFriends As System.Windows.Forms.CheckBox
    Friend WithEvents chkFamily As System.Windows.Forms.CheckBox
    Friend WithEvents optPrivacyPublic As System.Windows.Forms.RadioButton
    Friend WithEvents FlowLayoutPanelSafetyLevel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblSafetyLevel As System.Windows.Forms.Label
    Friend WithEvents optSafe As System.Windows.Forms.RadioButton
    Friend WithEvents optModerate As System.Windows.Forms.RadioButton
    Friend WithEvents optRestricted As System.Windows.Forms.RadioButton
    Friend WithEvents FlowLayoutPanelFlickr As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanelFlickrUserControls As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanelFlickrUser As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblFlickrUser As System.Windows.Forms.Label
    Friend WithEvents cboFlickrUsr As System.Windows.Forms.ComboBox
    Friend WithEvents btnRemoveUser As System.Windows.Forms.Button
    Friend WithEvents btnAddNewUser As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanelHidePhotosFromPublicSearches As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblHidePhotosFromPublicSearches As System.Windows.Forms.Label
    Friend WithEvents chkHidePhotosFromPublicSearches As System.Windows.Forms.CheckBox
    Friend WithEvents FlowLayoutPanelPhotoSets As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanelPhotoSetControl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblPhotoSet As System.Windows.Forms.Label
    Friend WithEvents cboPhotoSet As System.Windows.Forms.ComboBox
    Friend WithEvents btnCreateSet As System.Windows.Forms.Button
    Friend WithEvents lblAccountStatus As System.Windows.Forms.Label
    Friend WithEvents lblPhotoSetStatus As System.Windows.Forms.Label
    Friend WithEvents bgwLoadPhotoSets As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwLoadFlickrUserDefaults As System.ComponentModel.BackgroundWorker
    Friend WithEvents FlowLayoutPanelResizePhoto As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkResizePhotos As System.Windows.Forms.CheckBox
    Friend WithEvents trackBarPhotoResize As System.Windows.Forms.TrackBar
    Friend WithEvents lblPixels As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanelGeotagging As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents optWatermarkTop As System.Windows.Forms.RadioButton
    Friend WithEvents optWatermarkBottom As System.Windows.Forms.RadioButton
    Friend WithEvents chkWatermarkPhoto As System.Windows.Forms.CheckBox
    Friend WithEvents tblPhotoDirectory As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtOutputDirectory As System.Windows.Forms.LinkLabel

End Class
