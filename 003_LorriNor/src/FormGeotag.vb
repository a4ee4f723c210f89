' Collects the options for writing geotagged photos and, optionally, for uploading them to Flickr:
' the output folder, the Flickr user, the photo set, the privacy and safety levels and the resize
' size. Flickr users come from FormPreferences. Per-user account data is cached in keyed
' Collections guarded by FlickrCacheLock, because two BackgroundWorkers read and fill them off the
' UI thread. Choosing a user while upload is checked starts both workers, one for account defaults
' and one for photo sets. Their completion handlers apply the defaults, enforce the monthly upload
' quota and offer to reauthenticate when a token is refused. The caller reads Result and the
' Flickr properties after the dialog closes.
Imports Trackstick_IO
Imports LorriNor.FlickrMethods
Imports FlickrNet.Flickr
Imports System.ComponentModel

Public Class FormGeotag

    Public frmMain As FormMain
    ''' <summary>
    ''' Backing value for Result; only OK_Button sets it to OK, while Cancel_Button and any other
    ''' close set it to Cancel.
    ''' </summary>
    Private drResult As DialogResult

    Private diPhotoDirectory As IO.DirectoryInfo
    ''' <summary>
    ''' Keyed by username; each value is the text "username&lt;Tab&gt;userid&lt;Tab&gt;token", and
    ''' the workers split it and take field 2 as the token.
    ''' </summary>
    Private FlickrUser_UserIDTokens As Collection
    ''' <summary>
    ''' Keyed by username, holding a FlickrNet.UserStatus; whether a user has an entry here also
    ''' decides whether chkUploadToFlickr_CheckedChanged reloads that user's defaults.
    ''' </summary>
    Private FlickrUser_UploadStatus As Collection
    ''' <summary>
    ''' Keyed by username, holding the account's default FlickrNet.SafetyLevel, which is read when
    ''' the safety options are preset.
    ''' </summary>
    Private FlickrUser_PrefsSafetyLevel As Collection
    ''' <summary>
    ''' Keyed by username, holding the account's FlickrNet.HiddenFromSearch preference.
    ''' </summary>
    Private FlickrUser_PrefsHidden As Collection
    ''' <summary>
    ''' Maps a photoset's index in cboPhotoSet (stored as key text, e.g. "1") to its Flickr photoset
    ''' ID; it only holds sets loaded from Flickr.
    ''' </summary>
    Private FlickrPhotosetListIndex_PhotoSetID As Collection
    ''' <summary>
    ''' Maps the name of a set created in this dialog to the description typed for it; such sets
    ''' have no photoset ID yet.
    ''' </summary>
    Private FlickrPhotosetNewName_Description As Collection
    ''' <summary>
    ''' Written by the defaults worker with the user it loaded, so its completion handler reads the
    ''' caches for that user rather than for whatever the combo shows now.
    ''' </summary>
    Private FlickrUser As String
    Private lAllPhotosBytes As Long
    Private lFilteredPhotosBytes As Long

    ''' <summary>
    ''' Set name, ID and description picked in cboPhotoSet; an empty ID with a non-empty name means
    ''' a set that is to be created.
    ''' </summary>
    Private sFlickrSetName As String
    Private sFlickrSetDescription As String = ""
    Private sFlickrPhotosetID As String

    ''' <summary>
    ''' Zero when resizing is off, otherwise the size chosen on trackBarPhotoResize.
    ''' </summary>
    Private iFlickrResizePixels As Integer
    ''' <summary>
    ''' Taken around the error handling of both workers' completion handlers, so their removal and
    ''' reauthentication steps do not interleave.
    ''' </summary>
    Private FlickrLock As New Object
    ''' <summary>
    ''' Guards the user caches, which the DoWork handlers read and write on worker threads while the
    ''' UI thread clears, adds to and removes from them.
    ''' </summary>
    Private FlickrCacheLock As New Object

    Public Property AllPhotosBytes() As Long
        Get
            Return lAllPhotosBytes
        End Get
        Set(ByVal value As Long)
            lAllPhotosBytes = value
        End Set
    End Property

    Public Property FilteredPhotosBytes() As Long
        Get
            Return lFilteredPhotosBytes
        End Get
        Set(ByVal value As Long)
            lFilteredPhotosBytes = value
        End Set
    End Property

    Public Property OutputDirectory() As IO.DirectoryInfo
        Get
            Return diPhotoDirectory
        End Get
        Set(ByVal value As IO.DirectoryInfo)
            diPhotoDirectory = value
            ' Setting the photo folder also resets the output path to its Geotagged subfolder, so
            ' the value must not be Nothing.
            txtOutputDirectory.Text = IO.Path.Combine(diPhotoDirectory.FullName, "Geotagged")
        End Set
    End Property

    Public ReadOnly Property FlickrSetName() As String
        Get
            Return sFlickrSetName
        End Get
    End Property

    Public ReadOnly Property FlickrSetDescription() As String
        Get
            Return sFlickrSetDescription
        End Get
    End Property

    Public ReadOnly Property FlickrPhotosetID() As String
        Get
            Return sFlickrPhotosetID
        End Get
    End Property

    Public ReadOnly Property FlickrResizePixels() As Integer
        Get
            Return iFlickrResizePixels
        End Get
    End Property

    ''' <summary>
    ''' This constructor leaves diPhotoDirectory unset, so OutputDirectory must be assigned before
    ''' Browse is clicked, because btnBrowse_Click reads its FullName.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        FlickrUser_UserIDTokens = New Collection
        FlickrUser_UploadStatus = New Collection
        FlickrUser_PrefsSafetyLevel = New Collection
        FlickrUser_PrefsHidden = New Collection
        FlickrPhotosetNewName_Description = New Collection
        FlickrPhotosetListIndex_PhotoSetID = New Collection

        lAllPhotosBytes = 0
        lFilteredPhotosBytes = 0

    End Sub

    Public Sub New(ByVal PhotoDirectory As IO.DirectoryInfo, ByVal AllPhotosBytes As Long, ByVal FilteredPhotosBytes As Long)
        InitializeComponent()

        diPhotoDirectory = PhotoDirectory
        txtOutputDirectory.Text = IO.Path.Combine(PhotoDirectory.FullName, "Geotagged")

        FlickrUser_UserIDTokens = New Collection
        FlickrUser_UploadStatus = New Collection
        FlickrUser_PrefsSafetyLevel = New Collection
        FlickrUser_PrefsHidden = New Collection
        FlickrPhotosetNewName_Description = New Collection
        FlickrPhotosetListIndex_PhotoSetID = New Collection

        Me.lAllPhotosBytes = AllPhotosBytes
        Me.lFilteredPhotosBytes = FilteredPhotosBytes
    End Sub

    ''' <summary>
    ''' OK only when the dialog was accepted with OK; callers read this value after the dialog has
    ''' closed.
    ''' </summary>
    Public ReadOnly Property Result() As DialogResult
        Get
            Result = drResult
        End Get
    End Property

    ''' <summary>
    ''' A dialog that closes is only hidden, not destroyed, so the same instance and its cached
    ''' account data can be shown again. Any close but OK counts as Cancel.
    ''' </summary>
    Private Sub FormGeotag_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then
            drResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The user is only validated when uploading; index 0 is the prompt entry. The chosen name
        ' is saved as the default that LoadFlickrUsers selects next time.
        If chkUploadToFlickr.Checked Then
            If cboFlickrUsr.SelectedIndex > 0 Then
                FormPreferences.FlickrUser = cboFlickrUsr.Text
            Else
                MsgBox("You must select a Flickr user", MsgBoxStyle.Exclamation)
                cboFlickrUsr.Select()
                Exit Sub
            End If
        End If

        drResult = Windows.Forms.DialogResult.OK
        ' Setting DialogResult closes a modal dialog; drResult is set first so Result already
        ' reads OK when FormClosing runs.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        drResult = DialogResult.Cancel
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim myDialog As New FolderBrowserDialog
        ' Read before the check below, so diPhotoDirectory has to be set even when the output
        ' folder already exists.
        Dim defaultpath As String = diPhotoDirectory.FullName

        myDialog.Description = "Select the directory where you want to save geotagged photos."

        myDialog.RootFolder = Environment.SpecialFolder.Desktop

        ' The Geotagged folder may not exist yet, so the browser then starts at the photo folder
        ' instead.
        If Not IO.Directory.Exists(txtOutputDirectory.Text) Then
            myDialog.SelectedPath = defaultpath
        Else
            myDialog.SelectedPath = txtOutputDirectory.Text
        End If

        Dim result As DialogResult = myDialog.ShowDialog

        If result = Windows.Forms.DialogResult.OK Then
            txtOutputDirectory.Text = myDialog.SelectedPath
        End If

    End Sub


    Private Sub txtOutputDirectory_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnBrowse.Enabled = txtOutputDirectory.Enabled
    End Sub


    ''' <summary>
    ''' Enabling upload with a real user selected loads that user's defaults, but only when no
    ''' upload status is cached for them. The Refresh repaints the enabled panels before
    ''' LoadFlickrUserDefaults, which may spin until the workers are idle. The last line applies the
    ''' checkbox state to the Flickr panel in every case.
    ''' </summary>
    Private Sub chkUploadToFlickr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUploadToFlickr.CheckedChanged
        If cboFlickrUsr.SelectedIndex > 0 And chkUploadToFlickr.Checked Then
            FlowLayoutPanelFlickr.Enabled = chkUploadToFlickr.Checked
            FlowLayoutPanelPhotoSets.Enabled = True
            Me.Refresh()

            If Not CacheContains(FlickrUser_UploadStatus, cboFlickrUsr.Text) Then
                LoadFlickrUserDefaults(cboFlickrUsr.Text)
            End If
        End If
        FlowLayoutPanelFlickr.Enabled = chkUploadToFlickr.Checked
    End Sub

    ''' <summary>
    ''' Signs in a new user through FormFlickrAuthenticate, saves the user to the preferences and
    ''' seeds the caches. The upload status that the sign-in returns is cached, so the defaults
    ''' worker later skips PeopleGetUploadStatus for this user. Selecting the user at the end raises
    ''' cboFlickrUsr_SelectedIndexChanged, which loads the rest of the defaults when upload is on.
    ''' </summary>
    Private Sub AddNewFlickrUser()
        Dim frmAuth As New FormFlickrAuthenticate

        If Not ConfirmFlickrSignIn() Then Exit Sub
        Me.Refresh()

        frmAuth.ShowDialog(Me)

        If Not frmAuth.FlickrUserAuth Is Nothing Then
            FormPreferences.AddFlickrUser(frmAuth.FlickrUserAuth.User.Username, frmAuth.FlickrUserAuth.User.UserId, frmAuth.FlickrUserAuth.Token)
            ' Collection.Add throws on a duplicate key, so a user who is already listed only gets
            ' selected again.
            If Not FlickrUser_UserIDTokens.Contains(frmAuth.FlickrUserAuth.User.Username) Then
                SyncLock FlickrCacheLock
                    ' Uses the same tab-separated format that LoadFlickrUsers reads from the
                    ' preferences, since the workers take field 2 as the token.
                    FlickrUser_UserIDTokens.Add(frmAuth.FlickrUserAuth.User.Username & vbTab & frmAuth.FlickrUserAuth.User.UserId & _
                        vbTab & frmAuth.FlickrUserAuth.Token, frmAuth.FlickrUserAuth.User.Username)

                    'Load user account status (# of photosets, bandwidth info)
                    FlickrUser_UploadStatus.Add(frmAuth.FlickrUserUploadStatus, frmAuth.FlickrUserAuth.User.Username)
                End SyncLock

                cboFlickrUsr.Items.Add(frmAuth.FlickrUserAuth.User.Username)
            End If

            cboFlickrUsr.SelectedItem = frmAuth.FlickrUserAuth.User.Username
            btnRemoveUser.Enabled = True
        End If

        frmAuth.Close()
        frmAuth.Dispose()
    End Sub

    Private Sub btnAddNewUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNewUser.Click
        AddNewFlickrUser()
    End Sub

    ''' <summary>
    ''' Rebuilds the user list and clears the account caches, so every user's data is fetched again.
    ''' Preference entry i lands at combo index i, because the prompt entry occupies index 0. A
    ''' username that appears twice makes Collection.Add throw, since keys must be unique.
    ''' </summary>
    Private Sub LoadFlickrUsers(ByVal cboComboBox As ComboBox)
        'Load flickr users and their tokens from the preference file

        Dim OldSelection As String = cboComboBox.SelectedItem

        Dim FlickrUser As String
        Dim FlickrUserID As String
        Dim Token As String

        Dim FlickrUsers As Collection = FormPreferences.FlickrUsers
        SyncLock FlickrCacheLock
            FlickrUser_UserIDTokens.Clear()
            FlickrUser_UploadStatus.Clear()
            FlickrUser_PrefsSafetyLevel.Clear()
            FlickrUser_PrefsHidden.Clear()
        End SyncLock

        cboComboBox.Items.Clear()
        cboComboBox.Items.Add("Select a flickr user...")

        For i = 1 To FlickrUsers.Count
            'Add each of the flickr users to the combobox
            FlickrUser = FlickrUsers(i).split(vbTab)(0)
            FlickrUserID = FlickrUsers(i).split(vbTab)(1)
            Token = FlickrUsers(i).split(vbTab)(2)

            cboComboBox.Items.Add(FlickrUser)
            SyncLock FlickrCacheLock
                FlickrUser_UserIDTokens.Add(FlickrUsers(i), FlickrUser)
            End SyncLock

        Next

        ' Restores the previous selection, else the saved default user, else the prompt entry.
        ' Each assignment raises SelectedIndexChanged, which may start loading defaults.
        If OldSelection Is Nothing Then
            If FormPreferences.FlickrUser <> "" Then
                cboFlickrUsr.SelectedItem = FormPreferences.FlickrUser
            Else
                cboFlickrUsr.SelectedItem = cboFlickrUsr.Items(0)
            End If
        Else
            cboFlickrUsr.SelectedItem = OldSelection
        End If

    End Sub

    Private Sub btnRemoveUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveUser.Click
        RemoveFlickrUser(cboFlickrUsr.SelectedItem)
    End Sub

    ''' <summary>
    ''' User must be a key in FlickrUser_UserIDTokens, because the lookup below throws otherwise,
    ''' before anything has been changed. The user is removed from the preferences, the combo and
    ''' all three account caches. Selecting the prompt entry afterwards disables the Flickr panels
    ''' through SelectedIndexChanged.
    ''' </summary>
    Private Sub RemoveFlickrUser(ByVal User As String)
        Dim UserBundle As Object = FlickrUser_UserIDTokens(User)
        FormPreferences.RemoveFlickerUser(User)

        If User = FormPreferences.FlickrUser Then
            FormPreferences.FlickrUser = ""
        End If

        cboFlickrUsr.Items.Remove(User)
        SyncLock FlickrCacheLock
            FlickrUser_UserIDTokens.Remove(User)

            If FlickrUser_UploadStatus.Contains(User) Then
                FlickrUser_UploadStatus.Remove(User)
            End If
            If FlickrUser_PrefsSafetyLevel.Contains(User) Then
                FlickrUser_PrefsSafetyLevel.Remove(User)
            End If
            If FlickrUser_PrefsHidden.Contains(User) Then
                FlickrUser_PrefsHidden.Remove(User)
            End If
        End SyncLock

        cboFlickrUsr.SelectedItem = cboFlickrUsr.Items(0)

    End Sub

    ''' <summary>
    ''' Every cache check and add goes through FlickrCacheLock.
    ''' </summary>
    Private Function CacheContains(ByVal cache As Collection, ByVal key As String) As Boolean
        SyncLock FlickrCacheLock
            Return cache.Contains(key)
        End SyncLock
    End Function

    ''' <summary>
    ''' Adding a key that is already present does nothing, where Collection.Add would throw. This
    ''' covers the case where the UI thread filled the entry while the worker was still fetching.
    ''' </summary>
    Private Sub CacheAdd(ByVal cache As Collection, ByVal item As Object, ByVal key As String)
        SyncLock FlickrCacheLock
            If Not cache.Contains(key) Then cache.Add(item, key)
        End SyncLock
    End Sub

    Private Delegate Function DelegateSharedMessageBox(ByVal owner As System.Windows.Forms.IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult

    ''' <summary>
    ''' Lets code on a worker thread show a message box owned by the UI thread: Invoke runs
    ''' MessageBox.Show, the overload matching the delegate's signature, on this form's thread,
    ''' waits for it, and returns the button pressed.
    ''' </summary>
    Private Function SharedMainThreadMessageBox(ByVal owner As System.Windows.Forms.IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon) As System.Windows.Forms.DialogResult
        Dim action As DelegateSharedMessageBox = AddressOf System.Windows.Forms.MessageBox.Show

        Return Invoke(action, owner, text, caption, buttons, icon)

    End Function

    ''' <summary>
    ''' The Remove button is only enabled for a real user. With upload on, choosing a user enables
    ''' the Flickr panels and reloads both defaults and photo sets; choosing the prompt entry
    ''' disables them.
    ''' </summary>
    Private Sub cboFlickrUsr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFlickrUsr.SelectedIndexChanged
        If cboFlickrUsr.SelectedIndex = 0 Then
            btnRemoveUser.Enabled = False
        Else
            btnRemoveUser.Enabled = True
        End If

        'If Uploading to Flickr has not been selected, we end here
        If Not chkUploadToFlickr.Checked Then Exit Sub

        'If a valid Flickr user is selected, load the user's defaults
        If cboFlickrUsr.SelectedIndex > 0 Then
            FlowLayoutPanelPrivacyAndSafety.Enabled = True
            FlowLayoutPanelPhotoSets.Enabled = True
            FlowLayoutPanelResizePhoto.Enabled = True

            ' Records whether the dialog is visible right now, so the defaults completion handler
            ' only presets the safety and search options when the dialog is actually on screen.
            cboFlickrUsr.Tag = Me.Visible
            LoadFlickrUserDefaults(cboFlickrUsr.Text)
        Else
            'If a valid Flickr user is not selected, disable Flickr options
            FlowLayoutPanelPrivacyAndSafety.Enabled = False
            FlowLayoutPanelPhotoSets.Enabled = False
            FlowLayoutPanelResizePhoto.Enabled = False
        End If


    End Sub


    ''' <summary>
    ''' RunWorkerAsync throws InvalidOperationException on a busy BackgroundWorker, so this spins
    ''' until both workers are idle. DoEvents keeps messages flowing, so their completion handlers
    ''' can run meanwhile. Both loads take the user from cboFlickrUsr.Text.
    ''' </summary>
    Private Sub LoadFlickrUserDefaults(ByVal sFlickrUser As String)
        Do Until Not bgwLoadFlickrUserDefaults.IsBusy And Not bgwLoadPhotoSets.IsBusy
            Application.DoEvents()
        Loop

        LoadFlickrAccountDefaults(cboFlickrUsr.Text)
        LoadPhotoSets(cboPhotoSet, cboFlickrUsr.Text)

    End Sub

    Private Sub btnCreateSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateSet.Click
        CreatePhotoSet(cboFlickrUsr.SelectedItem)
    End Sub


    ''' <summary>
    ''' Clears the photoset ID map and the names of sets created here before the reload, because the
    ''' completion handler rebuilds the combo from scratch. The combo stays disabled until a
    ''' successful load enables it again.
    ''' </summary>
    Private Sub LoadPhotoSets(ByVal cboComboBox As ComboBox, ByVal sFlickrUser As String)
        lblPhotoSetStatus.Text = "Loading photo sets..."
        cboPhotoSet.Enabled = False

        FlickrPhotosetListIndex_PhotoSetID.Clear()
        FlickrPhotosetNewName_Description.Clear()
        bgwLoadPhotoSets.RunWorkerAsync(sFlickrUser)

    End Sub

    ''' <summary>
    ''' Reads the user's cached upload status, so btnCreateSet stays disabled until the defaults
    ''' load has finished. A non-Pro account with a numeric remaining count of 0 is refused. For
    ''' example, SetsCreated 3 and SetsRemaining 0 gives a message allowing 3 sets. A non-numeric
    ''' remaining count skips this check. Any exception, such as a missing cache entry, is shown as
    ''' a message.
    ''' </summary>
    Private Sub CreatePhotoSet(ByVal sFlickrUser As String)

        Dim FlickrAuth As FlickrNet.UserStatus

        Dim frmCreate As FormFlickrCreateSet
        Try

            Dim i As Integer
            Dim bFound As Boolean

            Dim setsCreated As String
            Dim setsRemaining As String
            Dim message As String

            'Check how many sets you can create
            FlickrAuth = FlickrUser_UploadStatus(sFlickrUser)
            If Not FlickrAuth.IsPro Then
                setsCreated = FlickrAuth.SetsCreated
                setsRemaining = FlickrAuth.SetsRemaining

                If IsNumeric(setsRemaining) Then
                    If CInt(setsRemaining) = 0 Then
                        message = "You cannot create any more sets. Your Flickr account only allows " & CInt(setsCreated) + CInt(setsRemaining) & " sets to be created." & vbNewLine & vbNewLine & _
                            "Sign in to your Flickr account online to remove a set or upgrade this Flickr account to a Pro account for unlimited sets."
                        MsgBox(message, MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                End If

            End If

            ' The new set exists only locally: its name goes into the combo and its description
            ' into the new-name map, and no photoset ID is recorded for it.
            frmCreate = New FormFlickrCreateSet
            frmCreate.ShowDialog(Me)

            Select Case frmCreate.Result
                Case Windows.Forms.DialogResult.OK
                    bFound = False
                    For i = 0 To cboPhotoSet.Items.Count - 1
                        ' Case-insensitive, and it also compares against the "Do not add to a set"
                        ' entry at index 0.
                        If UCase(cboPhotoSet.Items(i)) = UCase(frmCreate.txtSetName.Text) Then
                            bFound = True
                            Exit For
                        End If
                    Next i
                    If bFound Then
                        MsgBox("Set already exists.  Enter a different name", MsgBoxStyle.Exclamation)
                        ' Exit Sub inside Try still runs Finally, so the create-set dialog is
                        ' disposed on this path too.
                        Exit Sub
                    End If

                    cboPhotoSet.Items.Add(frmCreate.txtSetName.Text)
                    FlickrPhotosetNewName_Description.Add(frmCreate.txtSetDescription.Text, frmCreate.txtSetName.Text)
                    cboPhotoSet.SelectedItem = frmCreate.txtSetName.Text

                Case Else
            End Select


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If frmCreate IsNot Nothing Then
                frmCreate.Close()
                frmCreate.Dispose()
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Skipped while the defaults worker runs, because its completion handler makes the same quota
    ''' check once the status has arrived.
    ''' </summary>
    Private Sub CheckUploadStatus(ByVal sFlickrUser As String)
        'call by Sub optFilteredLocationsOnly_CheckedChanged and optAllMatchedPhotos_CheckChanged

        If bgwLoadFlickrUserDefaults.IsBusy Then Exit Sub

        Dim FlickrAuth As FlickrNet.UserStatus

        Dim bytesRemaining As Long
        Dim bytesNeeded As Long
        Dim message As String

        'Check whether the monthly upload limit allows these photos
        Try
            FlickrAuth = FlickrUser_UploadStatus(sFlickrUser)
            If Not FlickrAuth.IsPro Then
                ' Pro accounts are not checked. For example, a BandwidthMax of 100 MB with 80 MB
                ' used leaves 20 MB. If the selected photos need 30 MB, the warning is shown and
                ' the user is reset to the prompt entry, which disables the Flickr panels. With
                ' neither option checked, bytesNeeded stays 0.
                bytesRemaining = FlickrAuth.BandwidthMax - FlickrAuth.BandwidthUsed

                If optAllMatchedPhotos.Checked Then
                    bytesNeeded = lAllPhotosBytes
                ElseIf optFilteredLocationsOnly.Checked Then
                    bytesNeeded = lFilteredPhotosBytes
                End If

                message = "Uploading these photos (" & EXIF.GetFileSizeString(bytesNeeded) & _
                    ") will exceed your current monthly upload limit of " & EXIF.GetFileSizeString(FlickrAuth.BandwidthMax) & vbNewLine & vbNewLine & _
                    "You have " & EXIF.GetFileSizeString(bytesRemaining) & " remaining for this month." & vbNewLine & vbNewLine & _
                    "Please select a different Flickr user or upgrade this Flickr account to a Pro account for unlimited uploads."

                If bytesNeeded > bytesRemaining Then
                    MsgBox(message, MsgBoxStyle.Exclamation)
                    cboFlickrUsr.SelectedItem = cboFlickrUsr.Items(0)
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub optFilteredLocationsOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFilteredLocationsOnly.CheckedChanged
        ' Switching the radio options raises both handlers, one for the button being unchecked and
        ' one for the button being checked, so testing Checked here makes the quota check run
        ' once.
        If cboFlickrUsr.SelectedIndex > 0 And chkUploadToFlickr.Checked And optFilteredLocationsOnly.Checked Then
            CheckUploadStatus(cboFlickrUsr.SelectedItem)
        End If
    End Sub

    Private Sub optAllMatchedPhotos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllMatchedPhotos.CheckedChanged
        If cboFlickrUsr.SelectedIndex > 0 And chkUploadToFlickr.Checked And optAllMatchedPhotos.Checked Then
            CheckUploadStatus(cboFlickrUsr.SelectedItem)
        End If
    End Sub

    Private Sub cboPhotoSet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPhotoSet.SelectedIndexChanged
        ' Index 0 is "Do not add to a set" and clears all three values.
        If cboPhotoSet.SelectedIndex > 0 Then
            'If a valid selection is made, populate the sFlickrSetName variable
            sFlickrSetName = cboPhotoSet.SelectedItem

            'Is it an existing set or a newly named set?
            If FlickrPhotosetListIndex_PhotoSetID.Contains(cboPhotoSet.SelectedIndex) Then
                sFlickrPhotosetID = FlickrPhotosetListIndex_PhotoSetID(cboPhotoSet.SelectedIndex)
                sFlickrSetDescription = ""
            Else
                ' A name missing from the ID map is a set created in this dialog, so its ID stays
                ' empty and its description comes from the new-name map.
                sFlickrPhotosetID = ""
                sFlickrSetDescription = FlickrPhotosetNewName_Description(cboPhotoSet.Text)
                If sFlickrSetDescription Is Nothing Then sFlickrSetDescription = ""
            End If
        Else
            'if no photoset is selected show a nullstring
            sFlickrSetName = ""
            sFlickrSetDescription = ""
            sFlickrPhotosetID = ""
        End If

    End Sub

    ''' <summary>
    ''' Runs on a worker thread. The token is the third tab-separated field of the cached entry,
    ''' read under the lock. Any exception is stored in e.Result instead of being thrown, so the
    ''' completion handler tells success from failure by the result's type.
    ''' </summary>
    Private Sub bgwLoadPhotoSets_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwLoadPhotoSets.DoWork
        Dim f As FlickrNet.Flickr
        Dim sFlickrUser As String
        Dim FlickrToken As String
        Try
            sFlickrUser = e.Argument
            SyncLock FlickrCacheLock
                FlickrToken = CStr(FlickrUser_UserIDTokens(sFlickrUser)).Split(vbTab)(2)
            End SyncLock

            f = New FlickrNet.Flickr("YOUR_FLICKR_API_KEY", "YOUR_FLICKR_SHARED_SECRET", FlickrToken)

            e.Result = f.PhotosetsGetList

        Catch ex As Exception
            e.Result = ex

        End Try

    End Sub

    ''' <summary>
    ''' Keeps the set the user had picked, if a set with that title is reloaded. On an error the
    ''' combo holds only "Do not add to a set" and stays disabled.
    ''' </summary>
    Private Sub bgwLoadPhotoSets_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwLoadPhotoSets.RunWorkerCompleted
        Dim sCurrentUserSelection As String = cboPhotoSet.SelectedItem
        cboPhotoSet.Items.Clear()
        cboPhotoSet.Items.Add("Do not add to a set")

        If TypeOf e.Result Is Exception Then
            lblPhotoSetStatus.Text = ""
            SyncLock FlickrLock
                ' Errors are ignored once upload has been switched off. API error code 98 is
                ' handled as a refused token: the user is removed, whatever the answer, and a new
                ' sign-in is offered. Any other error unchecks upload, which disables the Flickr
                ' panel, and shows the error.
                If chkUploadToFlickr.Checked Then
                    If TypeOf e.Result Is FlickrNet.FlickrApiException Then
                        Dim ex As FlickrNet.FlickrApiException = e.Result
                        If ex.Code = 98 Then
                            Dim CurrentFlickrUser As String = cboFlickrUsr.Text

                            'Try reauthenticating
                            Try
                                RemoveFlickrUser(cboFlickrUsr.SelectedItem)

                                'Reauthenticate
                                Dim Result As MsgBoxResult = MsgBox(My.Application.Info.ProductName & " is not authorized for Flickr user """ & CurrentFlickrUser & """" & _
                                    vbNewLine & vbNewLine & "Do you want to reauthenticate?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
                                If Result = MsgBoxResult.Yes Then
                                    AddNewFlickrUser()
                                End If

                            Catch ex2 As Exception
                            End Try

                        Else
                            chkUploadToFlickr.Checked = False
                            FlickrMethods.MessageBox(e.Result, MsgBoxStyle.Exclamation, Nothing)
                        End If
                    Else
                        chkUploadToFlickr.Checked = False
                        FlickrMethods.MessageBox(e.Result, MsgBoxStyle.Exclamation, Nothing)
                    End If
                End If

            End SyncLock
        ElseIf TypeOf e.Result Is FlickrNet.Photosets Then
            Dim photosets As FlickrNet.Photosets = e.Result
            Dim i As Integer
            For i = 0 To photosets.PhotosetCollection.Length - 1

                cboPhotoSet.Items.Add(photosets.PhotosetCollection(i).Title)

                ' Keyed by the combo index of the title just added. The first set lands at index
                ' 1, after the "Do not add" entry, and gets key "1".
                FlickrPhotosetListIndex_PhotoSetID.Add(photosets.PhotosetCollection(i).PhotosetId, _
                    cboPhotoSet.Items.Count - 1)
            Next

            If Not sCurrentUserSelection Is Nothing AndAlso cboPhotoSet.Items.Contains(sCurrentUserSelection) Then
                cboPhotoSet.SelectedItem = sCurrentUserSelection
            Else
                cboPhotoSet.SelectedItem = cboPhotoSet.Items(0)
            End If

            ' Upload may have been switched off, or the user cleared, while the list was loading.
            If chkUploadToFlickr.Checked And cboFlickrUsr.SelectedIndex > 0 Then
                cboPhotoSet.Enabled = True
            End If
            lblPhotoSetStatus.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' Disables OK, the privacy options and set creation until the completion handler has the
    ''' account status. This stops the dialog being accepted, or CreatePhotoSet running, before the
    ''' user's status is cached.
    ''' </summary>
    Private Sub LoadFlickrAccountDefaults(ByVal sFlickrUser As String)

        lblAccountStatus.Text = "Loading user account defaults..."
        OK_Button.Enabled = False
        FlowLayoutPanelPrivacyAndSafety.Enabled = False
        btnCreateSet.Enabled = False
        bgwLoadFlickrUserDefaults.RunWorkerAsync(sFlickrUser)

    End Sub

    ''' <summary>
    ''' Only entries missing from the caches are fetched. The Flickr client is created once, when
    ''' the first entry is needed. Each Flickr call is evaluated as an argument before CacheAdd
    ''' takes the lock, so the lock is never held during a network call. On failure, entries fetched
    ''' so far stay cached and the exception goes to e.Result.
    ''' </summary>
    Private Sub bgwLoadFlickrUserDefaults_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwLoadFlickrUserDefaults.DoWork
        Dim f As FlickrNet.Flickr
        Dim FlickrToken As String

        Dim sFlickrUser As String

        Try
            sFlickrUser = e.Argument
            SyncLock FlickrCacheLock
                FlickrToken = CStr(FlickrUser_UserIDTokens(sFlickrUser)).Split(vbTab)(2)
            End SyncLock
            ' Read by the completion handler to find this user's cached data.
            FlickrUser = sFlickrUser

            'Load the account defaults that are not cached yet
            If Not CacheContains(FlickrUser_UploadStatus, sFlickrUser) Then
                If f Is Nothing Then
                    f = New FlickrNet.Flickr("YOUR_FLICKR_API_KEY", "YOUR_FLICKR_SHARED_SECRET", FlickrToken)
                End If
                CacheAdd(FlickrUser_UploadStatus, f.PeopleGetUploadStatus, sFlickrUser)
            End If

            If Not CacheContains(FlickrUser_PrefsSafetyLevel, sFlickrUser) Then
                If f Is Nothing Then
                    f = New FlickrNet.Flickr("YOUR_FLICKR_API_KEY", "YOUR_FLICKR_SHARED_SECRET", FlickrToken)
                End If
                CacheAdd(FlickrUser_PrefsSafetyLevel, f.PrefsGetSafetyLevel(), sFlickrUser)
            End If

            If Not CacheContains(FlickrUser_PrefsHidden, sFlickrUser) Then
                If f Is Nothing Then
                    f = New FlickrNet.Flickr("YOUR_FLICKR_API_KEY", "YOUR_FLICKR_SHARED_SECRET", FlickrToken)
                End If
                CacheAdd(FlickrUser_PrefsHidden, f.PrefsGetHidden(), sFlickrUser)
            End If

        Catch ex As Exception
            e.Result = ex

        End Try

    End Sub

    Private Sub bgwLoadFlickrUserDefaults_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwLoadFlickrUserDefaults.RunWorkerCompleted
        ' Error handling matches the photoset handler: code 98 removes the user and offers a new
        ' sign-in, and other errors switch upload off.
        If TypeOf e.Result Is Exception Then
            lblAccountStatus.Text = ""

            SyncLock FlickrLock
                If chkUploadToFlickr.Checked Then
                    If TypeOf e.Result Is FlickrNet.FlickrApiException Then
                        Dim ex As FlickrNet.FlickrApiException = e.Result
                        If ex.Code = 98 Then
                            Dim CurrentFlickrUser As String = cboFlickrUsr.Text

                            'Try reauthenticating
                            Try
                                RemoveFlickrUser(cboFlickrUsr.SelectedItem)

                                'Reauthenticate
                                Dim Result As MsgBoxResult = MsgBox(My.Application.Info.ProductName & " is not authorized for Flickr user """ & CurrentFlickrUser & """" & _
                                    vbNewLine & vbNewLine & "Do you want to reauthenticate?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
                                If Result = MsgBoxResult.Yes Then
                                    AddNewFlickrUser()
                                End If

                            Catch ex2 As Exception
                            End Try

                        Else
                            chkUploadToFlickr.Checked = False
                            FlickrMethods.MessageBox(e.Result, MsgBoxStyle.Exclamation, Nothing)
                        End If
                    Else
                        chkUploadToFlickr.Checked = False
                        FlickrMethods.MessageBox(e.Result, MsgBoxStyle.Exclamation, Nothing)
                    End If
                End If

            End SyncLock

        ElseIf chkUploadToFlickr.Checked And cboFlickrUsr.SelectedIndex > 0 Then
            Dim FlickrAuth As FlickrNet.UserStatus
            Dim bytesRemaining As Long
            Dim bytesNeeded As Long
            Dim message As String

            'Check whether the monthly upload limit allows these photos
            FlickrAuth = FlickrUser_UploadStatus(FlickrUser)
            ' Same quota rule as CheckUploadStatus. On refusal the status is cleared and OK
            ' re-enabled before the early exit, so the privacy options and set creation stay
            ' disabled.
            If Not FlickrAuth.IsPro Then
                bytesRemaining = FlickrAuth.BandwidthMax - FlickrAuth.BandwidthUsed

                If optAllMatchedPhotos.Checked Then
                    bytesNeeded = lAllPhotosBytes
                ElseIf optFilteredLocationsOnly.Checked Then
                    bytesNeeded = lFilteredPhotosBytes
                End If

                message = "Uploading these photos (" & EXIF.GetFileSizeString(bytesNeeded) & _
                    ") will exceed your current monthly upload limit of " & EXIF.GetFileSizeString(FlickrAuth.BandwidthMax) & vbNewLine & vbNewLine & _
                    "You have " & EXIF.GetFileSizeString(bytesRemaining) & " remaining for this month." & vbNewLine & vbNewLine & _
                    "Please select a different Flickr user or upgrade this Flickr account to a Pro account for unlimited uploads."

                If bytesNeeded > bytesRemaining Then
                    MsgBox(message, MsgBoxStyle.Exclamation)
                    cboFlickrUsr.SelectedItem = cboFlickrUsr.Items(0)
                    lblAccountStatus.Text = ""
                    OK_Button.Enabled = True
                    Exit Sub
                End If
            End If


            ' Tag is Nothing until the user combo's selection first changes with upload on, and
            ' after that holds the dialog's visibility at that moment.
            If cboFlickrUsr.Tag Is Nothing OrElse CBool(cboFlickrUsr.Tag) Then
                'We show default Flickr user settings the first time a dialog is shown or only if 
                'this dialog is actually being shown now (i.e. as opposed to being opened
                'while something like frmPreferences is open)


                'Set conversion settings based on flickr user defaults
                'Safety Level
                optSafe.Text = "Safe"
                optModerate.Text = "Moderate"
                optRestricted.Text = "Restricted"

                FlowLayoutPanelSafetyLevel.Refresh()

                Select Case FlickrUser_PrefsSafetyLevel(FlickrUser)
                    ' An account level of None checks Restricted without marking it as the
                    ' default.
                    Case FlickrNet.SafetyLevel.None
                        optRestricted.Checked = True
                    Case FlickrNet.SafetyLevel.Safe
                        optSafe.Text &= " (your default)"
                        optSafe.Checked = True
                    Case FlickrNet.SafetyLevel.Moderate
                        optModerate.Text &= " (your default)"
                        optModerate.Checked = True
                    Case FlickrNet.SafetyLevel.Restricted
                        optRestricted.Text &= " (your default)"
                        optRestricted.Checked = True
                End Select

                FlowLayoutPanelSafetyLevel.Refresh()


                'Hide from public searches
                Select Case FlickrUser_PrefsHidden(FlickrUser)
                    ' None is treated like Hidden, so search hiding is only left off for accounts
                    ' set to Visible.
                    Case FlickrNet.HiddenFromSearch.Hidden, FlickrNet.HiddenFromSearch.None
                        chkHidePhotosFromPublicSearches.Checked = True
                    Case FlickrNet.HiddenFromSearch.Visible
                        chkHidePhotosFromPublicSearches.Checked = False
                End Select

            End If

            FlowLayoutPanelPrivacyAndSafety.Enabled = True
            btnCreateSet.Enabled = True

            lblAccountStatus.Text = ""
        End If

        ' OK is re-enabled after errors too. The quota refusal above clears the status and enables
        ' OK before exiting early.
        OK_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' Family and friends sharing only applies to private photos.
    ''' </summary>
    Private Sub optPrivacyPrivate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPrivacyPrivate.CheckedChanged
        chkFamily.Enabled = optPrivacyPrivate.Checked
        chkFriends.Enabled = optPrivacyPrivate.Checked
    End Sub


    ''' <summary>
    ''' Maps trackbar positions 1 to 6 onto sizes from 160 to 1024 pixels. For example, position 4
    ''' gives 640. Any other position falls off the Select Case and returns 0.
    ''' </summary>
    Private Function GetPhotoResizeVal() As Integer
        Select Case trackBarPhotoResize.Value
            Case 1
                Return 160
            Case 2
                Return 320
            Case 3
                Return 480
            Case 4
                Return 640
            Case 5
                Return 800
            Case 6
                Return 1024
        End Select
    End Function

    ''' <summary>
    ''' The label always shows the trackbar size, but the stored size only follows it while resizing
    ''' is on.
    ''' </summary>
    Private Sub trackBarPhotoResize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trackBarPhotoResize.ValueChanged
        lblPixels.Text = GetPhotoResizeVal() & " pixels"
        If chkResizePhotos.Checked Then
            iFlickrResizePixels = GetPhotoResizeVal()
        End If
    End Sub

    ''' <summary>
    ''' Turning resizing on picks up the trackbar's current size, and turning it off stores 0.
    ''' </summary>
    Private Sub chkResizePhotosInKMZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkResizePhotos.CheckedChanged
        lblPixels.Enabled = chkResizePhotos.Checked
        trackBarPhotoResize.Enabled = chkResizePhotos.Checked

        If chkResizePhotos.Checked Then
            iFlickrResizePixels = GetPhotoResizeVal()
        Else
            iFlickrResizePixels = 0
        End If

    End Sub

    Private Sub chkWatermarkPhoto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWatermarkPhoto.CheckedChanged
        optWatermarkBottom.Enabled = chkWatermarkPhoto.Checked
        optWatermarkTop.Enabled = chkWatermarkPhoto.Checked
    End Sub

    Private Sub txtOutputDirectory_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles txtOutputDirectory.LinkClicked
        'Open the directory in a Windows file explorer Window
        Try

            ' The folder is created first if missing, so the link works before any photo has been
            ' written.
            If My.Computer.FileSystem.DirectoryExists(txtOutputDirectory.Text) = False Then
                My.Computer.FileSystem.CreateDirectory(txtOutputDirectory.Text)
            End If

            Process.Start(Chr(34) & txtOutputDirectory.Text & Chr(34))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Filling the user list can select a saved default user, which starts the defaults load if
    ''' upload is already checked.
    ''' </summary>
    Private Sub FormGeotag_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadFlickrUsers(cboFlickrUsr)

    End Sub
End Class
