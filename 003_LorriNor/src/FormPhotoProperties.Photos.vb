' Runs the photo side of the photo properties form: dialogs, the bound photo grid, adding and
' removing photos, and starting date adjustments. Photos live in the PhotosTable tblPhotos, and
' the grid dgvPhotos is bound to it, so grid rows follow table rows. Hidden grid columns carry
' each photo's path, map URL and dirty flag to the grid event handlers. Folder loads and date
' adjustments run on BackgroundWorkers while a FormStatus progress window shows, with the tray
' menu disabled and a wait cursor set; the LoadPhotos completed handler restores both. Form_Load
' must run before any handler here, since it creates the dialogs, the table and the date and time
' zone forms they use.
Imports System.IO
Imports Trackstick_IO
Imports System.ComponentModel
Partial Public Class FormPhotoProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once at form load and builds every object the other handlers assume exists; removing
    ''' the page at index 1 means the form starts without its second tab.
    ''' </summary>
    Private Sub FormPhotoProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tabPhotoProperties.TabPages.Remove(tabPhotoProperties.TabPages(1))

        frmAdjPhotoDates = New FormPhotoAdjustDate()

        '--- Photo Selection
        folderBrowserDialog1 = New FolderBrowserDialog
        ' Rooting the browser at the Desktop while preselecting the Pictures folder lets the user
        ' start in Pictures but still move to any folder below the Desktop.
        folderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop
        Dim PhotosDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        ' My Computer has no file system path, so its shell class identifier is used instead.
        Dim TracksDirectory As String = "::{20D04FE0-3AEA-1069-A2D8-08002B30309D}"
        folderBrowserDialog1.Description = "Select a directory containing photos you wish to add for adjustment."
        folderBrowserDialog1.SelectedPath = PhotosDirectory

        openFileDialog1 = New OpenFileDialog()
        openFileDialog1.InitialDirectory = PhotosDirectory
        ' Only .JPG files are offered; Windows filter matching ignores case, so .jpg files appear
        ' too.
        openFileDialog1.Filter = "JPEG (*.JPG)|*.JPG"
        openFileDialog1.FilterIndex = 1

        '--- Track Log Selection
        openGPSLogFileDialog = New OpenFileDialog()
        openGPSLogFileDialog.InitialDirectory = TracksDirectory
        Dim FilterStr As String = ""
        FilterStr = "Trackstick File (*.tsf)|*.tsf|"
        FilterStr = FilterStr & "GPS Exchange Format (*.gpx)|*.gpx|"
        FilterStr = FilterStr & "NMEA Log (*.nmea; *.nma; *.log; *.gps)|*.nmea;*.nma;*.log;*.gps"
        openGPSLogFileDialog.Filter = FilterStr
        ' FilterIndex is one-based, so 2 makes GPX the default among the three filters built
        ' above.
        openGPSLogFileDialog.FilterIndex = 2

        ' The table is created before the column setup because its UseFullPhotoPath value is
        ' passed in.
        tblPhotos = New PhotosTable("Photos", True)
        ' Set the column styles and properties of the datagrid.
        SetPhotosColumnStyles(dgvPhotos, tblPhotos.UseFullPhotoPath)

        Dim c As DataGridViewColumn
        c = dgvPhotos.Columns("Photo")
        ' Overrides the Fill mode SetPhotosColumnStyles gave the Photo column, so it no longer
        ' stretches to take leftover grid width.
        c.AutoSizeMode = DataGridViewAutoSizeColumnMode.None

        SetTracksColumnStyles(dgvTracks)
        ' The track grids show only the columns the Set*ColumnStyles routines add: bound, Mono's
        ' grids would make their own instead.
        dgvTracks.AutoGenerateColumns = False
        dgvTrackSummary.AutoGenerateColumns = False

        ' Initialize the datagrid's data source to the DataTable.
        dgvPhotos.DataSource = tblPhotos

        frmTimezone = New FormTimeZone()

    End Sub

    ''' <summary>
    ''' Rebuilds all photo grid columns from scratch after clearing them. Each DataPropertyName must
    ''' match a PhotosTable column name for binding to fill the cells. After each Add, the new
    ''' column's DisplayIndex is set to its position, so on-screen order is the order they are added
    ''' here.
    ''' </summary>
    Public Sub SetPhotosColumnStyles(ByVal dgvDataGridView As DataGridView, ByVal HasFullPhotoPath As Boolean)

        dgvDataGridView.Columns.Clear()

        With dgvDataGridView
            ' Add some new columns to the DataGrid.

            ' Add a text box column for the "Photo" column.
            Dim clmColumn1 As New DataGridViewTextBoxColumn
            clmColumn1.HeaderText = "Photo"
            clmColumn1.DataPropertyName = "Photo"
            clmColumn1.Name = "Photo"
            clmColumn1.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            clmColumn1.Resizable = DataGridViewTriState.True
            clmColumn1.SortMode = DataGridViewColumnSortMode.NotSortable
            clmColumn1.HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomLeft


            ' Set format properties by setting the DataGridViewColumn object's
            ' DefaultCellStyle property.
            With clmColumn1.DefaultCellStyle
                .Alignment = DataGridViewContentAlignment.MiddleLeft

            End With

            ' Add the text box column to the DataGrid control's column collection.
            .Columns.Add(clmColumn1)
            .Columns(.Columns.Count - 1).DisplayIndex = .Columns.Count - 1
            ' Add a Date column.
            Dim clmColumn2 As New DataGridViewTextBoxColumn
            clmColumn2.HeaderText = "Date Picture Taken"
            clmColumn2.DataPropertyName = "DatePictureTaken"
            clmColumn2.Name = "DatePictureTaken"
            ' Worked example: a preference date width of 120 gives 130, which is at most 134, so
            ' the column sizes to its header; a width of 140 gives 150, so the column is fixed at
            ' 150 pixels.
            If FormPreferences.GetDateWidth + 10 <= 134 Then
                clmColumn2.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            Else
                clmColumn2.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                clmColumn2.Width = FormPreferences.GetDateWidth + 10
            End If
            clmColumn2.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Set format properties by setting the DataGridViewColumn object's
            ' DefaultCellStyle property.
            With clmColumn2.DefaultCellStyle
                .Alignment = DataGridViewContentAlignment.MiddleLeft
                .NullValue = ""
                ' The format is the preferred date pattern, a space, then time to the second on a
                ' 12- or 24-hour clock chosen by TimeFormat: with DateFormat "dd/MM/yyyy" and a
                ' TimeFormat containing "tt" the result is "dd/MM/yyyy hh:mm:ss tt", otherwise
                ' "dd/MM/yyyy HH:mm:ss".
                .Format = FormPreferences.DateFormat & " "
                If FormPreferences.TimeFormat.Contains("tt") Then
                    .Format = .Format & "hh:mm:ss tt"
                Else
                    .Format = .Format & "HH:mm:ss"
                End If
            End With

            ' Add the date column to the DataGrid control's column collection.
            .Columns.Add(clmColumn2)
            .Columns(.Columns.Count - 1).DisplayIndex = .Columns.Count - 1
            ' Add a Latitude column.
            Dim clmColumn3 As New DataGridViewTextBoxColumn
            clmColumn3.HeaderText = "Latitude"
            clmColumn3.DataPropertyName = "Latitude"
            clmColumn3.Name = "Latitude"
            clmColumn3.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            clmColumn3.Width = 70
            clmColumn3.Resizable = DataGridViewTriState.True
            clmColumn3.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Latitude and Longitude both read LatLongVisible, so they are shown or hidden
            ' together.
            clmColumn3.Visible = FormPreferences.LatLongVisible
            With clmColumn3.DefaultCellStyle
                .NullValue = ""
            End With
            ' Add the Latitude column to the DataGridView control's column collection.
            .Columns.Add(clmColumn3)
            .Columns(.Columns.Count - 1).DisplayIndex = .Columns.Count - 1
            ' Add a Longitude column.
            Dim clmColumn4 As New DataGridViewTextBoxColumn
            clmColumn4.HeaderText = "Longitude"
            clmColumn4.DataPropertyName = "Longitude"
            clmColumn4.Name = "Longitude"
            clmColumn4.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            clmColumn4.Width = 75
            clmColumn4.Resizable = DataGridViewTriState.True
            clmColumn4.SortMode = DataGridViewColumnSortMode.NotSortable
            clmColumn4.Visible = FormPreferences.LatLongVisible
            With clmColumn4.DefaultCellStyle
                .NullValue = ""
            End With
            ' Add the Longitude column to the DataGridView control's column collection.
            .Columns.Add(clmColumn4)
            .Columns(.Columns.Count - 1).DisplayIndex = .Columns.Count - 1
            ' Add a Altitude column.
            Dim clmColumn7 As New DataGridViewTextBoxColumn
            clmColumn7.HeaderText = "Altitude"
            clmColumn7.DataPropertyName = "Altitude"
            clmColumn7.Name = "Altitude"
            clmColumn7.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            clmColumn7.SortMode = DataGridViewColumnSortMode.NotSortable
            clmColumn7.Visible = FormPreferences.AltitudeVisible
            With clmColumn7.DefaultCellStyle
                .NullValue = ""
            End With
            ' Add the Altitude column to the DataGridView control's column collection.
            .Columns.Add(clmColumn7)
            .Columns(.Columns.Count - 1).DisplayIndex = .Columns.Count - 1
            ' Add a Course column.
            Dim clmColumn8 As New DataGridViewTextBoxColumn
            clmColumn8.HeaderText = "Course"
            clmColumn8.DataPropertyName = "Course"
            clmColumn8.Name = "Course"
            clmColumn8.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            clmColumn8.DefaultCellStyle = New DataGridViewCellStyle
            clmColumn8.SortMode = DataGridViewColumnSortMode.NotSortable
            clmColumn8.Visible = FormPreferences.CourseVisible
            With clmColumn8.DefaultCellStyle
                .Alignment = DataGridViewContentAlignment.MiddleCenter
                .NullValue = ""
            End With
            ' Add the Course column to the DataGridView control's column collection.
            .Columns.Add(clmColumn8)
            .Columns(.Columns.Count - 1).DisplayIndex = .Columns.Count - 1
            ' Add a map link column.
            Dim clmColumn11 As New DataGridViewLinkColumn
            clmColumn11.HeaderText = "Map Link"
            ' This link column binds MapLinkURL, but with UseColumnTextForLinkValue set below each
            ' cell shows the preference label instead of the URL; the click handler reads the real
            ' URL from the hidden MapLinkURL column.
            clmColumn11.DataPropertyName = "MapLinkURL"
            clmColumn11.Name = "MapLink"
            clmColumn11.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            clmColumn11.Width = 87
            clmColumn11.DefaultCellStyle = New DataGridViewCellStyle
            clmColumn11.SortMode = DataGridViewColumnSortMode.NotSortable
            clmColumn11.Name = "MapLink"
            With clmColumn11.DefaultCellStyle
                .Alignment = DataGridViewContentAlignment.MiddleCenter
                .NullValue = ""
            End With
            .Columns.Add(clmColumn11)
            clmColumn11.UseColumnTextForLinkValue = True
            clmColumn11.Text = FormPreferences.GetMapLinkLabel
            .Columns(.Columns.Count - 1).DisplayIndex = .Columns.Count - 1
            ' Add a hidden map link URL column.
            Dim clmColumn12 As New DataGridViewTextBoxColumn
            clmColumn12.HeaderText = "MapLinkURL"
            clmColumn12.DataPropertyName = "MapLinkURL"
            ' CellContentClick and CellFormatting look this column up by name, so its Name must
            ' stay "MapLinkURL".
            clmColumn12.Name = "MapLinkURL"
            clmColumn12.Visible = False
            clmColumn12.Name = "MapLinkURL"
            .Columns.Add(clmColumn12)
            .Columns(.Columns.Count - 1).DisplayIndex = .Columns.Count - 1

            ' Add a hidden photo path column.
            Dim clmColumn5 As New DataGridViewTextBoxColumn
            clmColumn5.HeaderText = "Photo Path"
            clmColumn5.DataPropertyName = "PhotoPath"
            clmColumn5.Name = "PhotoPath"
            clmColumn5.Visible = False
            ' Add the photo path column to the DataGridView control's column collection.
            .Columns.Add(clmColumn5)
            .Columns(.Columns.Count - 1).DisplayIndex = .Columns.Count - 1

            ' Add a hidden TS URL column.
            Dim clmColumn6 As New DataGridViewTextBoxColumn
            clmColumn6.HeaderText = "TrackstickLocation"
            clmColumn6.DataPropertyName = "TrackstickLocation"
            clmColumn6.Name = "TrackstickLocation"
            clmColumn6.Visible = False
            ' Add the hidden TS URL column to the DataGridView control's column collection.
            .Columns.Add(clmColumn6)
            .Columns(.Columns.Count - 1).DisplayIndex = .Columns.Count - 1

            ' Add a hidden track number column.
            Dim clmColumn10 As New DataGridViewTextBoxColumn
            clmColumn10.HeaderText = "Track #"
            clmColumn10.DataPropertyName = "TrackNumber"
            clmColumn10.Name = "TrackNumber"
            clmColumn10.Visible = False
            ' Add the hidden track number column to the DataGridView control's column collection.
            .Columns.Add(clmColumn10)
            .Columns(.Columns.Count - 1).DisplayIndex = .Columns.Count - 1

            ' Add a hidden dirty flag column.
            Dim clmColumn13 As New DataGridViewCheckBoxColumn
            clmColumn13.HeaderText = "Dirty"
            ' CellFormatting converts this value with CBool for every painted cell, so each row's
            ' Dirty value must be convertible to Boolean.
            clmColumn13.DataPropertyName = "Dirty"
            clmColumn13.Name = "Dirty"
            clmColumn13.Visible = False
            ' Add the hidden dirty flag column to the DataGridView control's column collection.
            .Columns.Add(clmColumn13)
            .Columns(.Columns.Count - 1).DisplayIndex = .Columns.Count - 1

            Dim defaultHeaderCellStyle As New DataGridViewCellStyle
            defaultHeaderCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter
            ' Headers use a bold copy of the grid's own cell font, aligned bottom-centre,
            ' replacing any header style set before.
            defaultHeaderCellStyle.Font = New System.Drawing.Font(.DefaultCellStyle.Font, FontStyle.Bold)
            .ColumnHeadersDefaultCellStyle = defaultHeaderCellStyle

        End With

    End Sub


    Private Sub ToolStripBtnAddSpecificPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnAddImage.Click

        AddImage()

    End Sub

    ''' <summary>
    ''' Adds one chosen JPEG, then, if a track log is loaded, offers to match its location. The
    ''' photo is added without a locations table; matching is a separate, optional step run on the
    ''' MatchPhotos worker.
    ''' </summary>
    Private Sub AddImage()

        If openFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim strPhotoFullPath As String = openFileDialog1.FileName
            Dim PhotoFileInfo As FileInfo = New System.IO.FileInfo(strPhotoFullPath)
            tabPhotoProperties.SelectedTab = tpgPhotos
            tblPhotos.AddPhoto(PhotoFileInfo, CType(Nothing, LocationsTable))
            ' A file that is not a picture was not added (see PhotosTable.AddPhoto): nothing changes.
            If tblPhotos.Select("PhotoPath = '" & Replace(PhotoFileInfo.FullName, "'", "''") & "'").Length = 0 Then Exit Sub
            ' Makes the last grid row current, which is where the newly added photo is expected in
            ' the bound view.
            dgvPhotos.CurrentCell = dgvPhotos.Rows(dgvPhotos.Rows.Count - 1).Cells(0)
            ToolStripBtnRemoveAllImages.Enabled = True
            UpdateStatus()
            ' DoEvents lets the grid and status repaint before the modal question below blocks the
            ' thread.
            System.Windows.Forms.Application.DoEvents()

            ' If the user has already loaded GPS tracks, automatically try to recalculate the GPS location of the newly
            ' picked photos
            If Not LocationsTable Is Nothing Then
                Dim result As MsgBoxResult = MsgBox(("You currently have a GPS track log loaded." & ControlChars.CrLf & ControlChars.CrLf & "Do you want to match this photo with locations from this log?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
                ' On Yes, MatchPhotos is started with only this photo's FileInfo as its argument,
                ' not the whole table.
                If result = MsgBoxResult.Yes Then

                    'Process the photos
                    MatchPhotos.RunWorkerAsync(PhotoFileInfo)
                End If
            End If

        End If
    End Sub


    ''' <summary>
    ''' Opens a photo's map location when its link cell is clicked; header clicks (row -1) and
    ''' non-link columns are ignored. The URL comes from the hidden MapLinkURL column and is quoted
    ''' for the shell; if the shell launch throws, the same quoted URL is passed to iexplore.exe.
    ''' MultiSelect is turned off around the launch and back on, then the clicked row is selected
    ''' again.
    ''' </summary>
    Private Sub dgvPhotos_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPhotos.CellContentClick
        Try
            If TypeOf sender Is DataGridView Then
                Dim dgv As DataGridView = DirectCast(sender, DataGridView)

                If TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewLinkColumn Then
                    If e.RowIndex <> -1 Then
                        dgv.MultiSelect = False
                        If dgv.Columns(e.ColumnIndex).Name = "MapLink" Then
                            Dim url As String
                            url = dgv.Rows(e.RowIndex).Cells("MapLinkURL").Value
                            Try
                                System.Diagnostics.Process.Start("""" & url & """")
                            Catch ex As Exception
                                System.Diagnostics.Process.Start("iexplore.exe", """" & url & """")
                            End Try
                        End If
                        dgv.MultiSelect = True
                        dgv.Rows(e.RowIndex).Selected = True
                    End If

                End If
            End If
        Catch ex As Exception
            ' Any failure, including one from the fallback launch, ends in a warning box instead
            ' of an unhandled exception.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Double-clicking a data row opens the photo file in its associated program; the path is
    ''' quoted so spaces in it survive.
    ''' </summary>
    Private Sub dgvPhotos_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPhotos.CellDoubleClick
        If e.RowIndex < 0 Then
            Return
        End If
        If TypeOf sender Is DataGridView Then


            Dim dgv As DataGridView = DirectCast(sender, DataGridView)

            Try

                System.Diagnostics.Process.Start("""" & dgv("Photo", e.RowIndex).Value & """")

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs each time a cell is painted and only changes display values and styles, never the
    ''' table. Red marks the location cells of rows whose Dirty flag is set; the count of such rows
    ''' also decides whether the geotag button stays enabled after a removal.
    ''' </summary>
    Private Sub dgvPhotos_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvPhotos.CellFormatting

        If TypeOf sender Is DataGridView Then

            Dim dgv As DataGridView = DirectCast(sender, DataGridView)

            If dgv.Columns(e.ColumnIndex).Name = "MapLink" Then
                If dgv("MapLinkURL", e.RowIndex).Value Is DBNull.Value Then
                    e.Value = "" ' Show no link text, since there is no map location for this photo
                End If
            End If

            If CBool(dgv("Dirty", e.RowIndex).Value) Then
                If dgv.Columns(e.ColumnIndex).Name = "Latitude" Or dgv.Columns(e.ColumnIndex).Name = "Longitude" Or dgv.Columns(e.ColumnIndex).Name = "Altitude" Or dgv.Columns(e.ColumnIndex).Name = "Course" Then
                    e.CellStyle.ForeColor = Color.Red
                End If
            End If

            ' Catches DBNull in any visible column, including ones without a NullValue set, such
            ' as Photo.
            If e.Value Is DBNull.Value And dgv.Columns(e.ColumnIndex).Visible Then
                e.Value = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each time a row becomes current, the preview loads that photo asynchronously, so moving
    ''' through the grid does not wait for the image, and the preview tooltip is rebuilt by
    ''' Trackstick_IO.EXIF.GetImageToolTip for the same path.
    ''' </summary>
    Private Sub dgvPhotos_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPhotos.RowEnter
        Try

            If e.RowIndex < 0 Then
                Return
            End If
            If TypeOf sender Is DataGridView Then

                Dim dgv As DataGridView = DirectCast(sender, DataGridView)

                Dim strPhotoFullPath As String = dgv("Photo", e.RowIndex).Value
                picPhotoPreview.LoadAsync(strPhotoFullPath)
                ToolTip1.SetToolTip(picPhotoPreview, Trackstick_IO.EXIF.GetImageToolTip(strPhotoFullPath, ""))


            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally


        End Try


    End Sub


    ''' <summary>
    ''' Starts a folder load: the user picks a folder, the progress bar is sized by the number of
    ''' .jpg files in it, and the LoadPhotos worker does the loading. Cancelling the folder dialog
    ''' returns before any state changes. BeginLoadData must come before the worker starts;
    ''' LoadPhotos_RunWorkerCompleted calls the matching EndLoadData and re-enables the tray menu
    ''' disabled here.
    ''' </summary>
    Private Sub InitializePhotos()

        Try

            Dim result As DialogResult = folderBrowserDialog1.ShowDialog()
            If result <> Windows.Forms.DialogResult.OK Then

                Exit Sub
            End If
            statusForm = New FormStatus(Me, "Loading photos...", Me.LoadPhotos)



            statusForm.sprgProgress.Value = 0
            Dim dirPhotos As System.IO.DirectoryInfo
            dirPhotos = New System.IO.DirectoryInfo(folderBrowserDialog1.SelectedPath)
            Dim PhotosArray As System.Array
            PhotosArray = dirPhotos.GetFiles("*.jpg")
            Dim PhotoCount As Integer = PhotosArray.Length
            ' An empty folder still gets a Maximum of 1, so the bar has a valid range.
            If PhotoCount = 0 Then
                statusForm.sprgProgress.Maximum = 1
            Else
                statusForm.sprgProgress.Maximum = PhotoCount
            End If

            statusForm.BringToFront()
            statusForm.Show()
            statusForm.Activate()
            statusForm.Refresh()

            frmMain.SystemTrayContextMenuEnabled(False)

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Suspend table, grid and bindingsource until loading is complete
            tblPhotos.BeginLoadData()

            'Process the photos
            LoadPhotos.RunWorkerAsync()

        Catch ex As Exception
            SharedMainThreadMessageBox(MdiParent, ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Shows a MessageBox on the form's UI thread through Invoke, so worker-thread code can call it
    ''' too; Invoke waits until the box closes and returns the button pressed. The delegate must
    ''' match MessageBox.Show's owner, text, caption, buttons, icon overload, and the arguments are
    ''' packed in that order.
    ''' </summary>
    Private Function SharedMainThreadMessageBox(ByVal owner As System.Windows.Forms.IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon) As System.Windows.Forms.DialogResult
        'Alias Delegate to reduce verbosity
        Dim MainThreadMessageBox As DelegateSharedMessageBox = New DelegateSharedMessageBox(AddressOf System.Windows.Forms.MessageBox.Show)
        Return Me.Invoke(MainThreadMessageBox, New Object() {owner, text, caption, buttons, icon})

    End Function

    ''' <summary>
    ''' Cancellation is checked on each progress report: once the user cancels, the window is closed
    ''' instead of updated. Otherwise the reported value goes straight into a bar whose Maximum is
    ''' the file count, so it is read as a number of photos, not a percentage, and must stay between
    ''' 0 and Maximum.
    ''' </summary>
    Private Sub LoadPhotos_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles LoadPhotos.ProgressChanged

        If statusForm.Cancelled Then

            If statusForm.Visible Then
                statusForm.Close()
            End If
        Else
            statusForm.sprgProgress.Value = e.ProgressPercentage
        End If

    End Sub


    ''' <summary>
    ''' Handles the end of a folder load. A Result that is an Exception is reported; an Integer
    ''' Result is taken as the number of photos added. The Finally block closes the progress window
    ''' if still open and not cancelled, restores the cursor, calls EndLoadData to pair with
    ''' InitializePhotos, and re-enables the tray menu, so cleanup runs even when reporting throws.
    ''' </summary>
    Private Sub LoadPhotos_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles LoadPhotos.RunWorkerCompleted
        Try
            If Not e.Result Is Nothing Then
                If TypeOf e.Result Is Exception Then
                    Dim ex As Exception = DirectCast(e.Result, Exception)
                    SharedMainThreadMessageBox(MdiParent, ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

        Catch ex As Exception


        Finally
            If Not statusForm Is Nothing AndAlso (statusForm.Visible And Not statusForm.Cancelled) Then
                ' Done. Close the progress window.
                If statusForm.sprgProgress.Maximum = 0 Then
                    statusForm.sprgProgress.Maximum = 1
                End If
                ' Value is set to Maximum (raised to 1 if it was 0) so the bar shows full before
                ' the window closes.
                statusForm.sprgProgress.Value = statusForm.sprgProgress.Maximum
                statusForm.Refresh()
                statusForm.Close()
            End If
            ' Set the cursor back to its original state.
            Me.Cursor = System.Windows.Forms.Cursors.Default

            ' Resume table notifications now that loading is complete.
            tblPhotos.EndLoadData()
            If TypeOf e.Result Is Integer Then
                If e.Result > 0 Then
                    ' AcceptChanges marks the loaded rows as unchanged, so the load itself does
                    ' not count as an edit.
                    tblPhotos.AcceptChanges()
                    tabPhotoProperties.SelectedTab = tpgPhotos
                    ' This index picks the first newly added row when the new rows sit at the end:
                    ' with 5 existing rows and 3 added, the grid has 8 rows and row 5 becomes
                    ' current.
                    dgvPhotos.CurrentCell = dgvPhotos.Rows(dgvPhotos.Rows.Count - e.Result).Cells(0)
                    ToolStripBtnRemoveAllImages.Enabled = True
                    UpdateStatus()

                    ' If the user has already loaded GPS tracks, automatically try to recalculate the GPS location of the newly
                    ' picked photos
                    If Not LocationsTable Is Nothing Then
                        Dim result As MsgBoxResult = MsgBox(("You currently have a GPS track log loaded." & ControlChars.CrLf & ControlChars.CrLf & "Do you want to match all photos with locations from this log?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
                        If result = MsgBoxResult.Yes Then

                            'Process the photos
                            Dim PhotoDir As DirectoryInfo = New DirectoryInfo(folderBrowserDialog1.SelectedPath)
                            ' The folder is listed again, top level only, and every .jpg in it
                            ' goes to InitializePhotoMatch, not just the rows this load added.
                            InitializePhotoMatch(PhotoDir.GetFiles("*.jpg", SearchOption.TopDirectoryOnly))
                        End If
                    End If
                End If
            End If


            frmMain.SystemTrayContextMenuEnabled(True)
        End Try
    End Sub

    ''' <summary>
    ''' Clears by replacing the table with a new empty PhotosTable and rebinding the grid instead of
    ''' deleting rows; the preview and the remove-all and geotag buttons are reset to match an empty
    ''' list.
    ''' </summary>
    Private Sub ToolStripBtnRemoveAllImages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnRemoveAllImages.Click

        tblPhotos = New PhotosTable("Photos", True)
        dgvPhotos.DataSource = tblPhotos
        picPhotoPreview.Image = Nothing
        ToolStripBtnRemoveAllImages.Enabled = False
        ToolStripBtnGeotag.Enabled = False
        UpdateStatus()

    End Sub

    ''' <summary>
    ''' Removes the photo in the current row, found by its Photo path; with no current cell nothing
    ''' happens.
    ''' </summary>
    Private Sub ToolStripBtnRemoveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnRemoveImage.Click
        If dgvPhotos.CurrentCell Is Nothing Then
            Return
        End If
        If dgvPhotos.CurrentCell.RowIndex < 0 Then
            Return
        End If
        Dim strPhotoFullPath As String
        strPhotoFullPath = dgvPhotos("Photo", dgvPhotos.CurrentCell.RowIndex).Value
        tblPhotos.RemovePhoto(New FileInfo(strPhotoFullPath))
        ' Once the grid is empty the preview is cleared and remove-all is disabled; geotag is
        ' disabled separately when no dirty photos remain, even if others are still listed.
        If dgvPhotos.Rows.Count = 0 Then
            picPhotoPreview.Image = Nothing
            ToolStripBtnRemoveAllImages.Enabled = False
        End If

        If tblPhotos.DirtyPhotoCount = 0 Then
            ToolStripBtnGeotag.Enabled = False
        End If
        UpdateStatus()
    End Sub

    Private Sub ToolStripBtnAdjustDates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnAdjustDates.Click
        InitializePhotoDateAdjustments()

    End Sub

    ''' <summary>
    ''' Shows the adjust-dates dialog and, on OK, starts the AdustPhotoDates worker with either a
    ''' TimeSpan offset for every date or a DateTime to set, which is why ChangeDates is typed
    ''' Object.
    ''' </summary>
    Private Sub InitializePhotoDateAdjustments()
        Try

            frmAdjPhotoDates.ShowDialog(Me)
            If frmAdjPhotoDates.Result <> DialogResult.OK Then
                Return
            End If
            Dim ChangeDates As Object
            If frmAdjPhotoDates.optOffSetAllDates.Checked Then
                ' One sign is applied to hours, minutes and seconds: with optAdd unchecked and 2 h
                ' 30 min 0 s entered, the offset is TimeSpan(-2, -30, 0), minus two and a half
                ' hours.
                ChangeDates = New TimeSpan(CInt((IIf(frmAdjPhotoDates.optAdd.Checked, 1, -1) * frmAdjPhotoDates.nudHours.Value)), CInt((IIf(frmAdjPhotoDates.optAdd.Checked, 1, -1) * frmAdjPhotoDates.nudMinutes.Value)), CInt((IIf(frmAdjPhotoDates.optAdd.Checked, 1, -1) * frmAdjPhotoDates.nudSeconds.Value)))

            Else
                ' The absolute value takes its date from the date picker and its time from the
                ' time picker, to whole seconds.
                ChangeDates = New DateTime(frmAdjPhotoDates.DateTimePickerDate.Value.Year, frmAdjPhotoDates.DateTimePickerDate.Value.Month, frmAdjPhotoDates.DateTimePickerDate.Value.Day, frmAdjPhotoDates.DateTimePickerTime.Value.Hour, frmAdjPhotoDates.DateTimePickerTime.Value.Minute, frmAdjPhotoDates.DateTimePickerTime.Value.Second)

            End If


            statusForm = New FormStatus(Me, "Adjusting all photo dates...", Nothing)


            statusForm.sprgProgress.Value = 0
            Dim PhotoCount As Integer = tblPhotos.Rows.Count
            ' An empty table still gets a Maximum of 1, as in InitializePhotos.
            If PhotoCount = 0 Then
                statusForm.sprgProgress.Maximum = 1
            Else
                statusForm.sprgProgress.Maximum = PhotoCount
            End If

            statusForm.BringToFront()
            statusForm.Show()
            statusForm.Activate()
            statusForm.Refresh()

            frmMain.SystemTrayContextMenuEnabled(False)

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' The chosen TimeSpan or DateTime is the worker's only argument; the wait cursor and
            ' disabled tray menu stay in place after this method returns, while the worker runs.
            AdustPhotoDates.RunWorkerAsync(ChangeDates)

        Catch ex As Exception
            SharedMainThreadMessageBox(MdiParent, ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub


End Class 'FormPhotoProperties
