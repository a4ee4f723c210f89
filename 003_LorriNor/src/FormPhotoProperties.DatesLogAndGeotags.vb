' Runs three jobs for the photo properties form: shifting or setting each photo's taken date,
' importing a GPS track log, and stripping geotags from every photo. The date and geotag jobs each
' loop over tblPhotos on a BackgroundWorker, write to the photo file first and the row second, and
' report the 1-based row number as progress. Importing picks a parser from the dialog's filter,
' asks for a time zone, then hands the parsed log to the LoadLocationsTable worker, whose
' completion binds the Tracks grid and matches photos. All jobs share the statusForm field and
' disable the main form's tray menu until their completion handler re-enables it.
Imports System.ComponentModel
Imports System.Data.DataTableExtensions
Imports System.IO
Imports FlickrNet
Imports Calmeren_Utilities
Imports Trackstick_IO
Imports ElbeVex

Partial Public Class FormPhotoProperties
    Inherits System.Windows.Forms.Form

#Region "Private Variables"

#End Region

#Region " Controls "

#End Region

#Region " Adjust Photo Dates "

    ''' <summary>
    ''' A TimeSpan argument shifts each photo's own DatePictureTaken, so a photo at 10:00 with a
    ''' TimeSpan of -1 hour becomes 09:00; a DateTime argument gives every photo that same date.
    ''' Each row is handled on its own, so one failure shows a message and the loop moves on to the
    ''' next photo.
    ''' </summary>
    Private Sub AdustPhotoDates_DoWork(ByVal sender As Object, _
                    ByVal e As System.ComponentModel.DoWorkEventArgs) Handles AdustPhotoDates.DoWork
        Dim intPhoto As Integer = 0
        Dim intCount As Integer
        Dim dtNewDate As DateTime
        Dim photo As String = ""
        For intCount = 0 To tblPhotos.Rows.Count - 1
            Try
                ' Read before anything that can fail, so both error messages can name the photo.
                photo = CStr(tblPhotos.Rows(intCount)("Photo"))
                If TypeOf e.Argument Is TimeSpan Then
                    ' CDate on a DBNull cell throws InvalidCastException, which lands in the first
                    ' Catch below with its no-date message.
                    dtNewDate = CDate(tblPhotos.Rows(intCount)("DatePictureTaken")).Add(CType(e.Argument, TimeSpan))
                ElseIf TypeOf e.Argument Is DateTime Then
                    dtNewDate = CDate(e.Argument)
                End If
                ' The row's date is changed only after this file write returns, so a photo whose
                ' write throws keeps its old date in the table.
                EXIF.SetDateTime(photo, photo, dtNewDate)
                tblPhotos.Rows(intCount)("DatePictureTaken") = dtNewDate
                ' Progress is the count of rows done, not a percentage, so it fits a bar whose
                ' Maximum is the row count; a failed row skips this call and the bar does not move
                ' for it.
                AdustPhotoDates.ReportProgress(intCount + 1)
            Catch ex As InvalidCastException
                Dim msg As String = "Could not set 'Date Picture Taken' for the " & _
                                    "following photo: " & vbCrLf & vbCrLf & _
                                    photo & vbCrLf & vbCrLf & _
                                    "Photo does not have a date to offset from"
                ' Shown once per failing photo.
                SharedMainThreadMessageBox(Me.Parent, msg, "Adjust Date Picture Taken", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
            Catch ex As Exception
                Dim msg As String = "Could not set 'Date Picture Taken' for the " & _
                                    "following photo: " & vbCrLf & vbCrLf & _
                                    photo & vbCrLf & vbCrLf & _
                                    ex.Message
                SharedMainThreadMessageBox(Me.Parent, msg, "Adjust Date Picture Taken", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
            End Try
        Next
    End Sub

    Private Sub AdustPhotoDates_ProgressChanged(ByVal sender As Object, _
                        ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles AdustPhotoDates.ProgressChanged
        ' Sets the bar to the row count reported by DoWork.
        statusForm.sprgProgress.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs after DoWork ends, whether or not any photo failed; per-photo errors were already shown
    ''' inside DoWork.
    ''' </summary>
    Private Sub AdustPhotoDates_RunWorkerCompleted(ByVal sender As Object, ByVal _
        e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles AdustPhotoDates.RunWorkerCompleted
        Try
            If e.Result IsNot Nothing AndAlso _
                   TypeOf e.Result Is Exception Then
                Dim ex As Exception = CType(e.Result, Exception)
                SharedMainThreadMessageBox(MdiParent, ex.Message, _
                     My.Application.Info.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception

        Finally
            ' In Finally so the status form closes and the cursor and tray menu are restored even
            ' if showing the error throws.
            If statusForm IsNot Nothing AndAlso statusForm.Visible Then
                'Make sure progress bar shows correctly as complete
                If statusForm.sprgProgress.Maximum = 0 Then
                    ' With a Maximum of 0, setting Value to Maximum would leave the bar empty;
                    ' raising it to 1 lets the bar show as full.
                    statusForm.sprgProgress.Maximum = 1
                End If
                statusForm.sprgProgress.Value = statusForm.sprgProgress.Maximum
                statusForm.Refresh()
                statusForm.Close()
            End If
            ' Makes the new dates the table's unchanged baseline, so they are not treated as
            ' pending edits afterwards.
            tblPhotos.AcceptChanges()
            ' A loaded track log means photo locations were matched by time; new dates can make
            ' those matches wrong, so the user may rerun matching.
            If Me.LocationsTable IsNot Nothing Then
                Dim result As MsgBoxResult = _
                    MsgBox("You currently have a GPS track log loaded." & vbCrLf & vbCrLf & _
                           "Do you want to rematch all photos with locations from this log?", _
                           MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Nothing)
                If result = MsgBoxResult.Yes Then
                    InitializePhotoMatch()
                End If
            End If
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' Undoes the disabling done when a job starts.
            frmMain.SystemTrayContextMenuEnabled(True)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Same setup as the overload below, but frmMain is not assigned here, so FormGeotag receives
    ''' whatever the field already holds.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        GeotagErrorPhoto_Photo = New Collection
        ' The error collections start empty for each new form.
        GeotagErrorPhoto_GeotagErrorMessage = New Collection

        UploadErrorPhoto_Photo = New Collection
        UploadErrorPhoto_UploadErrorMessage = New Collection

        InitializeExportDialog(ExportFileDialog1)

        '---------------------------------------------------------------
        ' Setup Geotag Control

        Dim di As DirectoryInfo = New DirectoryInfo( _
            Environment.GetFolderPath(Environment.SpecialFolder.MyPictures))

        ' One FormGeotag per properties form, with its tblGeotag hidden and its output directory
        ' set to the user's My Pictures folder.
        frmGeotag = New FormGeotag
        frmGeotag.frmMain = frmMain
        frmGeotag.tblGeotag.Visible = False
        frmGeotag.OutputDirectory = di

        ' An empty name stands for no GPS log loaded; the import completion clears it again on
        ' failure.
        sGPSLogFileName = ""

        '---------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Assigns frmMain before FormGeotag is built, so the geotag form gets the same main form.
    ''' </summary>
    Public Sub New(ByVal frmMain As FormMain)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Me is needed because the parameter has the same name as the field.
        Me.frmMain = frmMain

        ' Add any initialization after the InitializeComponent() call.
        GeotagErrorPhoto_Photo = New Collection
        GeotagErrorPhoto_GeotagErrorMessage = New Collection

        UploadErrorPhoto_Photo = New Collection
        UploadErrorPhoto_UploadErrorMessage = New Collection

        InitializeExportDialog(ExportFileDialog1)

        '---------------------------------------------------------------
        ' Setup Geotag Control

        Dim di As DirectoryInfo = New DirectoryInfo( _
            Environment.GetFolderPath(Environment.SpecialFolder.MyPictures))

        frmGeotag = New FormGeotag
        frmGeotag.frmMain = Me.frmMain
        frmGeotag.tblGeotag.Visible = False
        frmGeotag.OutputDirectory = di

        sGPSLogFileName = ""

        ' ---------------------------------------------------------------

    End Sub


    ''' <summary>
    ''' Cancelling either the file dialog or the time zone dialog returns without touching the log
    ''' already loaded.
    ''' </summary>
    Private Sub ToolStripBtnImportGPSLogFile_Click(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) Handles ToolStripBtnImportGPSLogFile.Click

        'If OK button used
        If openGPSLogFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            'Get filename
            Dim sTrackPointFileName As String = openGPSLogFileDialog.FileName
            ' FilterIndex is 1-based and follows the filter order in openGPSLogFileDialog; an
            ' index with no case here loads nothing.
            Select Case openGPSLogFileDialog.FilterIndex
                Case Is = 1 'LorriNor *.tsf file
                    'Declare as Calmeren File
                    Dim tsfTrackPoints As New FileFormatTSF(sTrackPointFileName)
                    ' A TSF file carries its own time zone and daylight-saving flag, which preset
                    ' the dialog; the GPX and NMEA cases open the dialog without presetting it.
                    frmTimezone.SetTimeZone(tsfTrackPoints.TimeZone, tsfTrackPoints.AutoAdjustForDaylightSavings)
                    frmTimezone.ShowDialog(Me)
                    'If Ok clicked
                    If frmTimezone.Result = Windows.Forms.DialogResult.OK Then
                        'Update
                        tsfTrackPoints.TimeZone = frmTimezone.TimeZone
                        ' The user's choices are written back into the TSF object before it is
                        ' loaded, so its times use the chosen zone.
                        tsfTrackPoints.AutoAdjustForDaylightSavings = _
                            frmTimezone.chkAutoAdjustDaylightSavings.Checked
                        InitializeAllTab(tsfTrackPoints)
                    Else 'Cancel clicked
                        Exit Sub
                    End If

                Case Is = 2 'GPX *.gpx file
                    ' GPX and NMEA readers take the zone as a TimeSpan offset plus the
                    ' daylight-saving flag in their constructors.
                    frmTimezone.ShowDialog(Me)
                    If frmTimezone.Result = Windows.Forms.DialogResult.OK Then
                        'Update
                        Dim GPSLog As New FileFormatGPX(openGPSLogFileDialog.FileName, _
                                     frmTimezone.TimeZoneTimeSpan, _
                                     frmTimezone.chkAutoAdjustDaylightSavings.Checked)
                        InitializeAllTab(GPSLog)
                    Else
                        Exit Sub
                    End If

                Case Is = 3 'NMEA *.nmea and *.txt files
                    frmTimezone.ShowDialog(Me)
                    If frmTimezone.Result = Windows.Forms.DialogResult.OK Then
                        'Update
                        Dim GPSLog As New FileFormatNMEA(openGPSLogFileDialog.FileName, _
                                 frmTimezone.TimeZoneTimeSpan, _
                                 frmTimezone.chkAutoAdjustDaylightSavings.Checked)
                        InitializeAllTab(GPSLog)
                    Else
                        Exit Sub
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' DataSource is typed as Object because it may be any of the three log readers; it goes
    ''' unchanged to the LoadLocationsTable worker, and this method returns at once while the
    ''' completion handler finishes the load.
    ''' </summary>
    Private Sub InitializeAllTab(ByVal DataSource As Object)
        Me.frmMain.SystemTrayContextMenuEnabled(False)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        'Remove remnants of old Location Summary table from previous log import
        Me.dgvTracks.DataSource = Nothing
        ' Column styles are reapplied after the old data source is cleared.
        SetTracksColumnStyles(Me.dgvTracks)
        Me.dgvTracks.Cursor = Cursors.Default

        Me.UpdateStatus()

        Me.dgvTrackSummary.DataSource = Nothing
        Me.dgvTrackSummary.Visible = False

        ' The cast picks the FormStatus constructor overload that takes a BackgroundWorker; none
        ' is passed.
        statusForm = New FormStatus(Me, CType(Nothing, BackgroundWorker))

        statusForm.lblDescription.Font = _
            New Font(statusForm.Font, FontStyle.Bold)
        ' The bold label marks the current step; the progress handler moves the bold to the second
        ' label once loading begins.
        statusForm.lblDescription.Text = "> Opening file..."
        statusForm.lblDescription2.Text = "    Loading locations..."

        statusForm.sprgProgress.Value = 0
        statusForm.sprgProgress.Maximum = 1
        statusForm.BringToFront()
        statusForm.Show()
        statusForm.Activate()
        statusForm.Refresh()

        ' Starts the load off the UI thread.
        Me.LoadLocationsTable.RunWorkerAsync(DataSource)

    End Sub

    Private Sub LoadLocationsTable_ProgressChanged(ByVal sender As Object, _
                                       ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
                Handles LoadLocationsTable.ProgressChanged
        ' A progress value of 0 marks the move from opening the file to loading locations, so the
        ' bold font moves from the first label to the second.
        If e.ProgressPercentage = 0 Then
            Me.statusForm.sprgProgress.Value = 0
            Me.statusForm.lblDescription.Text = "    Opening file..."
            Me.statusForm.lblDescription.Font = _
                New Font(Me.statusForm.lblDescription.Font, FontStyle.Regular)
            Me.statusForm.lblDescription2.Font = _
                New Font(Me.statusForm.lblDescription2.Font, FontStyle.Bold)
            Me.statusForm.lblDescription2.Text = "> Loading locations..."
        End If
        Me.statusForm.sprgProgress.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Binds the grid to the TrackLocationsDataSet field, not to e.Result itself, whenever the
    ''' result is a DataSet.
    ''' </summary>
    Private Sub LoadLocationsTable_RunWorkerCompleted(ByVal sender As Object, _
                    ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
                    Handles LoadLocationsTable.RunWorkerCompleted
        Dim blnError As Boolean = False
        Try
            If TypeOf e.Result Is DataSet Then
                Me.dgvTracks.DataSource = Me.TrackLocationsDataSet
                Me.dgvTracks.DataMember = "Tracks"
            ElseIf TypeOf e.Result Is Exception Then
                ' Rethrown inside the Try so both kinds of failure share one path: a message, the
                ' error flag, and a cleared log file name.
                Throw CType(e.Result, Exception)
            End If
        Catch ex As Exception
            SharedMainThreadMessageBox(Me.MdiParent, ex.Message, _
                 My.Application.Info.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            blnError = True

            'Clear sGPSLogFileName to prevent progress
            sGPSLogFileName = ""
        Finally
            ' Runs on success and failure alike.
            If statusForm IsNot Nothing AndAlso statusForm.Visible Then
                'Make sure progress bar shows correctly as complete
                statusForm.sprgProgress.Value = statusForm.sprgProgress.Maximum
                statusForm.Refresh()
                statusForm.Close()
            End If
            Me.Cursor = System.Windows.Forms.Cursors.Default
            UpdateStatus()
            frmMain.SystemTrayContextMenuEnabled(True)
            ' On any failure the partly loaded log is removed.
            If TypeOf e.Result Is Exception Or blnError Then
                RemoveGPSLogFile()
            Else
                ' With no locations loaded, no tab is added and no matching runs.
                If Me.LocationsTable.Rows.Count > 0 Then
                    'Set up to include Match tab control
                    If tabPhotoProperties.TabPages.Count = 1 Then
                        tabPhotoProperties.TabPages.Add(tpgTracks)
                    End If

                    ToolStripBtnMatchPhotosWithLogFile.Enabled = True
                    tabPhotoProperties.SelectedTab = tpgTracks
                    ' Matching is started only when there are photos to match.
                    If dgvPhotos.RowCount > 0 Then
                        'Match Photos
                        InitializePhotoMatch()
                    End If
                End If
            End If
        End Try
    End Sub


#Region " Remove Geotags "

    Private Sub ToolStripBtnRemoveGeotags_Click(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) Handles ToolStripBtnRemoveGeotags.Click
        InitializeRemoveGeotags()
    End Sub

    ''' <summary>
    ''' The Remove All button's enabled state acts as the switch for the other photo buttons, so
    ''' they follow it whenever it changes.
    ''' </summary>
    Private Sub ToolStripBtnRemoveAllImages_EnabledChanged(ByVal sender As Object, _
                                                            ByVal e As System.EventArgs) Handles ToolStripBtnRemoveAllImages.EnabledChanged

        'Adjust Date Picture Taken
        Me.ToolStripBtnRemoveImage.Enabled = _
        Me.ToolStripBtnRemoveAllImages.Enabled
        Me.ToolStripBtnAdjustDates.Enabled = _
        Me.ToolStripBtnRemoveAllImages.Enabled

        'Remove Geotag
        Me.ToolStripBtnRemoveGeotags.Enabled = _
        Me.ToolStripBtnRemoveAllImages.Enabled

        'Export
        Me.ToolStripBtnBrowsePhotos.Enabled = _
        Me.ToolStripBtnRemoveAllImages.Enabled

        ' Google Earth export also stays enabled while matching with a log is possible, even with
        ' the photo buttons off.
        Me.ToolStripBtnExportGoogleEarth.Enabled = _
            Me.ToolStripBtnRemoveAllImages.Enabled Or _
            Me.ToolStripBtnMatchPhotosWithLogFile.Enabled
    End Sub

    Private Sub InitializeRemoveGeotags()
        Try
            ' The cast works because MsgBoxResult.Yes and DialogResult.Yes both have the value 6.
            Dim DR As DialogResult = _
            CType(MsgBox("This will remove geotags from all photos. Do you wish to continue?", _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing), DialogResult)

            If DR = Windows.Forms.DialogResult.Yes Then
                statusForm = New FormStatus(Me, "Removing all geotags...", Nothing)
                statusForm.sprgProgress.Value = 0
                Dim intPhotos As Integer = tblPhotos.Rows.Count
                ' With no photos the Maximum is set to 1, so the completion handler can still show
                ' a full bar.
                If intPhotos = 0 Then
                    statusForm.sprgProgress.Maximum = 1
                Else
                    statusForm.sprgProgress.Maximum = intPhotos
                End If
                statusForm.BringToFront()
                statusForm.Show()
                statusForm.Activate()
                statusForm.Refresh()
                Me.frmMain.SystemTrayContextMenuEnabled(False)
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                ' Setup ends here; the worker's handlers do the rest and re-enable the tray menu
                ' and cursor.
                Me.RemoveGeotags.RunWorkerAsync()
            End If
        Catch ex As Exception
            SharedMainThreadMessageBox(Me.MdiParent, ex.Message, _
                 My.Application.Info.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Same per-row pattern as the date job: the file is changed first, the row only if that
    ''' succeeds, and a failed photo shows a message and does not advance the bar.
    ''' </summary>
    Private Sub RemoveGeotags_DoWork(ByVal sender As Object, _
                    ByVal e As System.ComponentModel.DoWorkEventArgs) Handles RemoveGeotags.DoWork
        Dim intPhoto As Integer = 0
        Dim intCount As Integer
        Dim photo As String = ""
        For intCount = 0 To tblPhotos.Rows.Count - 1
            Try
                photo = CStr(tblPhotos.Rows(intCount)("Photo"))
                ' If stripping the file throws, the row keeps its coordinates, so the table still
                ' matches the file.
                EXIF.RemoveGPSAttributes(photo, photo)
                tblPhotos.Rows(intCount)("Latitude") = System.DBNull.Value
                tblPhotos.Rows(intCount)("Longitude") = System.DBNull.Value
                tblPhotos.Rows(intCount)("Altitude") = System.DBNull.Value
                tblPhotos.Rows(intCount)("Course") = System.DBNull.Value
                tblPhotos.Rows(intCount)("MapLinkURL") = System.DBNull.Value
                ' So is the photo's location, which the viewer and the Google Earth export read: it
                ' is read again from the stripped file (element 8 of GetObjectArray), as for a photo
                ' added without tags, and no matched location is left waiting to be geotagged.
                tblPhotos.Rows(intCount)("TrackstickLocation") = tblPhotos.GetObjectArray(New FileInfo(photo))(8)
                ' The row is marked as having no pending geotag write.
                tblPhotos.Rows(intCount)("Dirty") = False
                ' The 1-based row count fits the Maximum set to the photo count in
                ' InitializeRemoveGeotags.
                RemoveGeotags.ReportProgress(intCount + 1)
            Catch ex As Exception
                Dim msg As String = "Could not remove geotag for the " & _
                                    "following photo: " & vbCrLf & vbCrLf & _
                                    photo & vbCrLf & vbCrLf & _
                                    ex.Message
                SharedMainThreadMessageBox(Me.Parent, msg, "Remove All Geotags", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
            End Try
        Next

    End Sub

    Private Sub RemoveGeotags_ProgressChanged(ByVal sender As Object, _
                        ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles RemoveGeotags.ProgressChanged
        statusForm.sprgProgress.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Same cleanup as the date job, without the rematch prompt.
    ''' </summary>
    Private Sub RemoveGeotags_RunWorkerCompleted(ByVal sender As Object, ByVal _
        e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles RemoveGeotags.RunWorkerCompleted
        Try
            If e.Result IsNot Nothing AndAlso _
                   TypeOf e.Result Is Exception Then
                Dim ex As Exception = CType(e.Result, Exception)
                SharedMainThreadMessageBox(MdiParent, ex.Message, _
                     My.Application.Info.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception

        Finally
            If statusForm IsNot Nothing AndAlso statusForm.Visible Then
                'Make sure progress bar shows correctly as complete
                If statusForm.sprgProgress.Maximum = 0 Then
                    statusForm.sprgProgress.Maximum = 1
                End If
                statusForm.sprgProgress.Value = statusForm.sprgProgress.Maximum
                statusForm.Refresh()
                statusForm.Close()
            End If
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' Makes the cleared geotag columns the table's unchanged baseline.
            tblPhotos.AcceptChanges()
            Me.frmMain.SystemTrayContextMenuEnabled(True)
        End Try
    End Sub

#End Region

End Class
