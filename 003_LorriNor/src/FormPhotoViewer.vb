' Shows the photos attached to a set of track locations in four tabbed views: a single picture, a
' filmstrip, a thumbnail grid and a data-grid list. It also exports the chosen set to a KMZ file.
' The constructor flattens each location's photo paths into a path list and a Collection keyed by
' path, for both the full and the filtered set, and preloads each set's first photo on background
' workers. Choosing a set swaps the Curr* references and calls InitializeForm, whose worker
' completion calls InitializePhotos; that waits for the set's first photo and then restarts every
' view's loader. All views share iCurrPictureIndex and iCurrImage, and each selection handler
' updates the index first, so the updates it pushes into the other views find nothing changed.
Imports ElbeVex
Imports Trackstick_IO
Imports ZalreRia

Public Class FormPhotoViewer
    ''' <summary>
    ''' Step in percent used by ZoomIn and ZoomOut, which clamp the result to 12..800, the same
    ''' range ValidateZoomPct enforces on typed values.
    ''' </summary>
    Private Const ZOOM_INCREMENT_PCT As Integer = 15
    ''' <summary>
    ''' Closed and disposed when the form closes if it was set; the first-photo workers use their
    ''' own local FileStream variables of the same name.
    ''' </summary>
    Private fs As System.IO.FileStream
    ''' <summary>
    ''' Location sets passed to the constructor; export uses whichever one matches the selected
    ''' option button.
    ''' </summary>
    Private AllLocations, FilteredLocations As TrackstickLocations
    ''' <summary>
    ''' Paths in location order, one entry per photo, so a location with three photos contributes
    ''' three consecutive entries.
    ''' </summary>
    Private AllPhotoPaths, FilteredPhotoPaths As List(Of String)
    ''' <summary>
    ''' Collections keyed by photo path whose items are the TrackstickLocation owning that photo;
    ''' SetToolStripPictureNav and the list loader look a location up by path here.
    ''' </summary>
    Private AllPhotoLocations, FilteredPhotoLocations As Collection
    ''' <summary>
    ''' First photo of the full set, read on a worker so the single view can show it without reading
    ''' the file on the UI thread; LoadPicture never disposes it.
    ''' </summary>
    Private imgAllPhotosFirst As Image
    Private sAllPhotosFirstToolTip As String
    Private imgFilteredPhotosFirst As Image
    Private sFilteredPhotosFirstToolTip As String
    ''' <summary>
    ''' The Curr* fields alias either the All or the Filtered members; every view, loader and
    ''' navigation step reads only these.
    ''' </summary>
    Private CurrPhotoLocations As Collection
    Private CurrPhotoPaths As List(Of String)
    Private imgCurrPhotosFirst As Image
    Private sCurrPhotosFirstToolTip As String
    Private tblPhotos As PhotosTable
    ''' <summary>
    ''' iCurrPictureIndex is the selection shared by all views, an index into CurrPhotoPaths and
    ''' into the list rows; -1 before any photo is chosen.
    ''' </summary>
    Private iCurrPictureIndex, iSingleViewPictureIndex As Integer
    ''' <summary>
    ''' Image in the active picture box; the same object is handed to the other two boxes, and
    ''' LoadPicture disposes it when the next photo is read from file.
    ''' </summary>
    Private iCurrImage As Image
    ''' <summary>
    ''' Each event is signalled when its first-photo worker finishes, whether or not the load
    ''' succeeded; InitializePhotos blocks on it.
    ''' </summary>
    Private AllPhotosFirstLoaded, FilteredPhotosFirstLoaded As Threading.ManualResetEvent
    Public statusForm As FormStatus
    Private KMLFile As ExportKMZPhoto
    ''' <summary>
    ''' Supplied by the caller; when False the course label and course column stay hidden even if
    ''' the preference allows them.
    ''' </summary>
    Private bCourseVisible As Boolean
    ''' <summary>
    ''' Stops every loader, detaches and disposes the images and closes the stream. CancelAsync only
    ''' requests a stop; each loader loop sees CancellationPending on its next pass.
    ''' </summary>
    Private Sub FormPhotoViewer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer

        If FilmstripViewLoader.IsBusy Then
            FilmstripViewLoader.CancelAsync()
        End If

        ' Each filmstrip PictureBox drops its image before RemoveAllPictures, so no box keeps a
        ' reference to it.
        For i = 0 To FilmStrip1.Controls.Count - 1
            If TypeOf FilmStrip1.Controls(i) Is PictureBox Then
                DirectCast(FilmStrip1.Controls(i), PictureBox).Image = Nothing
            End If
        Next

        'Not only removes the pictures, but it calls garbage collection:
        FilmStrip1.RemoveAllPictures()

        ' The thumbnail panel gets the same treatment as the filmstrip.
        If ThumbnailViewLoader.IsBusy Then
            ThumbnailViewLoader.CancelAsync()
        End If

        For i = 0 To ThumbnailPanel1.Controls.Count - 1
            If TypeOf ThumbnailPanel1.Controls(i) Is PictureBox Then
                DirectCast(ThumbnailPanel1.Controls(i), PictureBox).Image = Nothing
            End If
        Next

        'Not only removes the pictures, but it calls garbage collection:
        ThumbnailPanel1.RemoveAllPictures()

        If ListViewLoader.IsBusy Then
            ListViewLoader.CancelAsync()
        End If
        If InitiliazeSingleViewAll.IsBusy Then
            InitiliazeSingleViewAll.CancelAsync()
        End If
        If InitializeSingleViewFiltered.IsBusy Then
            InitializeSingleViewFiltered.CancelAsync()
        End If

        ' imgCurrPhotosFirst aliases one of the other two first-photo fields, so the same object
        ' can be reached here twice.
        If imgAllPhotosFirst IsNot Nothing Then imgAllPhotosFirst.Dispose()
        If imgFilteredPhotosFirst IsNot Nothing Then imgFilteredPhotosFirst.Dispose()
        If imgCurrPhotosFirst IsNot Nothing Then imgCurrPhotosFirst.Dispose()

        If iCurrImage IsNot Nothing Then iCurrImage.Dispose()

        ' The main boxes are cleared because the image they may show, iCurrImage, has just been
        ' disposed.
        If picSingleView IsNot Nothing Then picSingleView.Image = Nothing
        If picFilmstripView IsNot Nothing Then picFilmstripView.Image = Nothing
        If picListView IsNot Nothing Then picListView.Image = Nothing

        If fs IsNot Nothing Then
            fs.Close()
            fs.Dispose()
        End If
    End Sub
    Private Sub FormPhotoViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The date label width follows the preferred date width so the formatted date is not cut
        ' off.
        lblDatePictureTaken.Width = 75 + FormPreferences.GetDateWidth + ZOOM_INCREMENT_PCT

        ' The full set is current at start; the option-button handlers ignore changes made before
        ' the form is visible.
        CurrPhotoPaths = AllPhotoPaths
        CurrPhotoLocations = AllPhotoLocations
        imgCurrPhotosFirst = imgAllPhotosFirst
        sCurrPhotosFirstToolTip = sAllPhotosFirstToolTip

        lblMapLink.Text = FormPreferences.GetMapLinkLabel()
        lblPhotoName.Width = ToolStripPictureNav.Width - (btnSingleViewPrev.Width + btnSingleViewNext.Width + ToolStripSeparator1.Width + ToolStripButtonFit.Width + ToolStripButtonActualSize.Width + ToolStripButtonZoomIn.Width + ToolStripButtonZoomOut.Width + ToolStripComboBoxZoom.Width) - 5
        ' ":mm" becomes ":mm:ss" so seconds are shown; for example "h:mm tt" becomes "h:mm:ss tt",
        ' and a format without ":mm" is left as it is.
        FilmStrip1.DateTimeFormat = FormPreferences.GetDateFormat + " " + FormPreferences.GetTimeFormat().Replace(":mm", ":mm:ss")
        ThumbnailPanel1.DateTimeFormat = FormPreferences.GetDateFormat + " " + FormPreferences.GetTimeFormat().Replace(":mm", ":mm:ss")
        ' Starts the chain InitializeFormWorker, then its completion, then InitializePhotos, which
        ' fills all four views.
        InitializeForm()
    End Sub
    ''' <summary>
    ''' Runs on the UI thread from InitializeFormWorker's completion. If the selected set's
    ''' first-photo worker is still busy it blocks until that worker sets its event, so the first
    ''' image and tooltip fields are filled before the views restart. Each view's loader is then
    ''' restarted on CurrPhotoPaths.
    ''' </summary>
    Private Sub InitializePhotos(ByVal PhotoPaths As List(Of String), ByVal PhotoLocations As Collection)
        If optAllPhotos.Checked And InitiliazeSingleViewAll.IsBusy Then
            AllPhotosFirstLoaded.WaitOne()
        ElseIf optFilteredPhotos.Checked And InitializeSingleViewFiltered.IsBusy Then
            FilteredPhotosFirstLoaded.WaitOne()
        Else
        End If

        SingleViewInitialize()
        FilmstripViewInitialize()
        ThumbnailViewInitialize()
        ListViewInitialize()
    End Sub
    Private Sub SingleViewInitialize()
        ' The tabs stay disabled until InitializeSingleView completes; its completion handler
        ' shows the set's preloaded first photo and is where the tabs are enabled again.
        tabImageView.Enabled = False

        If InitializeSingleView.IsBusy Then
            InitializeSingleView.CancelAsync()
        End If

        ' RunWorkerAsync throws while a worker is busy, so this waits for the cancelled run to end
        ' before restarting, pumping messages: a worker is busy until its completion has run on
        ' this thread. The other view initializers do the same.
        Do While InitializeSingleView.IsBusy
            Application.DoEvents()
        Loop

        ' A new set always starts at its first photo; with no photos the name label is cleared and
        ' no worker is started.
        If CurrPhotoPaths.Count > 0 Then
            iCurrPictureIndex = 0
            InitializeSingleView.RunWorkerAsync()
        Else
            lblPhotoName.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the filmstrip from CurrPhotoPaths. It is hidden while the loader adds one entry per
    ''' photo and shown again by the loader's completion.
    ''' </summary>
    Private Sub FilmstripViewInitialize()
        If FilmstripViewLoader.IsBusy Then
            FilmstripViewLoader.CancelAsync()
        End If

        Do While FilmstripViewLoader.IsBusy
            Application.DoEvents()
        Loop

        'removes the connection between the pics and the PictureBoxes:
        FilmStrip1.RemoveAllPictures()

        If CurrPhotoPaths.Count > 0 Then
            ' Hidden so the entries do not repaint one by one as they are added.
            FilmStrip1.Visible = False
            Me.Refresh()
            'start the thumbnail load:
            FilmstripViewLoader.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' Reads a photo from file into iCurrImage and sizes the box to fit its parent when the photo
    ''' is larger, otherwise to actual size. It then updates the zoom text and fit buttons and
    ''' queues LoadAllOtherPictureBoxes, which shows the same image in the other tabs' boxes after
    ''' this call's pending messages run.
    ''' </summary>
    Private Sub LoadPicture(ByVal pb As ZoomPictureBox, ByVal ImagePath As String, Optional ByVal SetToolTip As Boolean = True)
        ' The toolbar is locked while the box is resized and is enabled again once the image is
        ' set.
        ToolStripComboBoxZoom.Enabled = False
        ToolStripPictureNav.Enabled = False

        ' Image.FromFile keeps the file open until the Image is disposed. The photo shown before is
        ' disposed here, unless it is a set's first photo, which is shown again on a set change.
        If iCurrImage IsNot Nothing AndAlso iCurrImage IsNot imgAllPhotosFirst AndAlso iCurrImage IsNot imgFilteredPhotosFirst Then iCurrImage.Dispose()
        iCurrImage = Image.FromFile(ImagePath)

        Dim iBmpSize As Size = iCurrImage.Size
        Dim iNewHeight, iNewWidth As Integer
        Dim fi As New System.IO.FileInfo(ImagePath)

        ' The box is hidden and emptied before its size changes, so the old photo is never drawn
        ' at the new size.
        pb.Visible = False
        pb.Image = Nothing
        pb.Visible = True
        ' The path in Tag lets tabImageView_SelectedIndexChanged skip reloading a box that already
        ' shows the current photo.
        pb.Tag = ImagePath

        ' The tooltip is built from the photo's EXIF data and its file length, with the time
        ' format extended to seconds.
        If SetToolTip Then ToolTip1.SetToolTip(pb, Trackstick_IO.EXIF.GetImageToolTip(iCurrImage, fi.Length, FormPreferences.GetDateFormat() + " " + FormPreferences.GetTimeFormat.Replace(":mm", ":mm:ss")))

        ' Fit rule, worked: a 4000x3000 photo in an 800x700 parent is too large on both sides.
        ' Fitting the width gives zoom 0.2 and height 600, which is within 700, so the box becomes
        ' 800x600 and the combo shows "20%".
        If iBmpSize.Width > pb.Parent.Width Or iBmpSize.Height > pb.Parent.Height Then
            Dim iNewZoom As Double
            ' Only the height is too large, so the height fills the parent and the width scales by
            ' the same ratio.
            If iBmpSize.Height > pb.Parent.Height And iBmpSize.Width <= pb.Parent.Width Then
                pb.Height = pb.Parent.Height
                iNewZoom = pb.Height / iBmpSize.Height
                pb.Width = iNewZoom * iBmpSize.Width
            ElseIf iBmpSize.Width > pb.Parent.Width And iBmpSize.Height <= pb.Parent.Height Then
                pb.Width = pb.Parent.Width
                iNewZoom = pb.Width / iBmpSize.Width
                pb.Height = iNewZoom * iBmpSize.Height
            Else
                iNewWidth = pb.Parent.Width
                iNewZoom = iNewWidth / iBmpSize.Width
                iNewHeight = iNewZoom * iBmpSize.Height
                If iNewHeight > pb.Parent.Height Then
                    pb.Height = pb.Parent.Height
                    iNewZoom = pb.Height / iBmpSize.Height
                    pb.Width = iNewZoom * iBmpSize.Width
                Else
                    pb.Height = iNewHeight
                    pb.Width = iNewWidth
                End If
            End If
            ' pb.Zoom records the scale; SetPictureBoxZoom divides by it to keep the scroll
            ' position.
            pb.Zoom = iNewZoom
            ' CInt rounds the percentage, so a zoom of 0.2667 is shown as "27%".
            ToolStripComboBoxZoom.Text = CInt(iNewZoom * 100) & "%"
            If ToolStripButtonFit.Checked = False Then
                ToolStripButtonFit.Checked = True
                ToolStripButtonActualSize.Checked = False
            End If
        Else
            ' A photo that fits is shown at its own size with zoom 1.
            pb.Size = iBmpSize
            pb.Zoom = 1
            ToolStripComboBoxZoom.Text = "100%"
            If ToolStripButtonActualSize.Checked = False Then
                ToolStripButtonFit.Checked = False
                ToolStripButtonActualSize.Checked = True
            End If
        End If

        pb.Image = iCurrImage
        Me.Refresh()

        ToolStripPictureNav.Enabled = True
        ToolStripComboBoxZoom.Enabled = True

        ' The file size and tooltip flag travel through the worker to its completion, which passes
        ' them to the image overload for the other boxes.
        Dim args(1) As Object
        args(0) = fi.Length
        args(1) = SetToolTip
        ' A second photo may be loaded while the copy for the first is still pending.
        Do While LoadAllOtherPictureBoxes.IsBusy
            Application.DoEvents()
        Loop
        LoadAllOtherPictureBoxes.RunWorkerAsync(args)
    End Sub
    ''' <summary>
    ''' Shows an image that is already loaded. Unlike the path overload, it does not set pb.Tag or
    ''' start LoadAllOtherPictureBoxes.
    ''' </summary>
    Private Sub LoadPicture(ByVal pb As ZoomPictureBox, ByVal img As Image, ByVal fileSizeBytes As Long, Optional ByVal SetToolTip As Boolean = True)
        ' The toolbar is locked only when the target box is visible, so filling the hidden boxes
        ' of other tabs leaves it usable; the zoom box and the fit buttons follow only the visible box.
        If pb.Visible Then
            ToolStripComboBoxZoom.Enabled = False
            ToolStripPictureNav.Enabled = False
        End If

        ' Refresh lets the disabled toolbar paint before the resize work.
        Me.Refresh()

        Dim iBmpSize As Size = img.Size

        Try
            pb.Visible = False
            pb.Image = Nothing
            pb.Visible = True

            ' InitializeSingleView's completion passes a size of 0 with SetToolTip False and then
            ' sets its precomputed tooltip itself.
            If SetToolTip Then ToolTip1.SetToolTip(pb, Trackstick_IO.EXIF.GetImageToolTip(img, fileSizeBytes, FormPreferences.GetDateFormat() + " " + FormPreferences.GetTimeFormat.Replace(":mm", ":mm:ss")))

            ' Same fit rule as the path overload, worked through there.
            If iBmpSize.Width > pb.Parent.Width Or iBmpSize.Height > pb.Parent.Height Then
                Dim iNewZoom As Double
                Dim iNewHeight, iNewWidth As Integer
                If iBmpSize.Height > pb.Parent.Height And iBmpSize.Width <= pb.Parent.Width Then
                    pb.Height = pb.Parent.Height
                    iNewZoom = pb.Height / iBmpSize.Height
                    pb.Width = iNewZoom * iBmpSize.Width
                ElseIf iBmpSize.Width > pb.Parent.Width And iBmpSize.Height <= pb.Parent.Height Then
                    pb.Width = pb.Parent.Width
                    iNewZoom = pb.Width / iBmpSize.Width
                    pb.Height = iNewZoom * iBmpSize.Height
                Else
                    iNewWidth = pb.Parent.Width
                    iNewZoom = iNewWidth / iBmpSize.Width
                    iNewHeight = iNewZoom * iBmpSize.Height
                    If iNewHeight > pb.Parent.Height Then
                        pb.Height = pb.Parent.Height
                        iNewZoom = pb.Height / iBmpSize.Height
                        pb.Width = iNewZoom * iBmpSize.Width
                    Else
                        pb.Height = iNewHeight
                        pb.Width = iNewWidth
                    End If
                End If
                pb.Zoom = iNewZoom
                If pb.Visible Then ToolStripComboBoxZoom.Text = CInt(iNewZoom * 100) & "%"
                If pb.Visible And ToolStripButtonFit.Checked = False Then
                    ToolStripButtonFit.Checked = True
                    ToolStripButtonActualSize.Checked = False
                End If
            Else
                pb.Size = iBmpSize
                pb.Zoom = 1
                If pb.Visible Then ToolStripComboBoxZoom.Text = "100%"
                If pb.Visible And ToolStripButtonActualSize.Checked = False Then
                    ToolStripButtonFit.Checked = False
                    ToolStripButtonActualSize.Checked = True
                End If
            End If

            pb.Image = img
            Me.Refresh()

            If pb.Visible Then
                ToolStripPictureNav.Enabled = True
                ToolStripComboBoxZoom.Enabled = True
            End If
        Catch ex As Exception
            ' Failures are shown in a message box instead of reaching the caller, which may be a
            ' worker completion handler.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Looks the path up in CurrPhotoPaths, so index must lie within 0 to Count - 1.
    ''' </summary>
    Private Sub LoadPicture(ByVal pb As ZoomPictureBox, ByVal index As Integer, Optional ByVal SetToolTip As Boolean = True)
        LoadPicture(pb, CurrPhotoPaths(index), SetToolTip)
    End Sub

#Region "Constructor"
    ''' <summary>
    ''' Parameterless form: empty sets, no photo table and no first-photo workers. Its events start
    ''' unsignaled, but InitializePhotos waits only on a busy worker, so it does not block here.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' With all painting done in WM_PAINT and double buffering, the many Refresh calls draw
        ' with less flicker.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                      ControlStyles.UserPaint Or _
                      ControlStyles.OptimizedDoubleBuffer, True)
        FilmStrip1.DateTimeFormat = FormPreferences.GetDateFormat() + " " + FormPreferences.GetTimeFormat
        ' -1 means no photo is selected yet.
        iCurrPictureIndex = -1
        AllLocations = New TrackstickLocations
        FilteredLocations = New TrackstickLocations
        AllPhotoPaths = New List(Of String)
        AllPhotoLocations = New Collection
        FilteredPhotoPaths = New List(Of String)
        FilteredPhotoLocations = New Collection
        FilmStrip1.DateTimeFormat = FormPreferences.GetDateFormat + " " + FormPreferences.GetTimeFormat()
        AllPhotosFirstLoaded = New Threading.ManualResetEvent(False)
        FilteredPhotosFirstLoaded = New Threading.ManualResetEvent(False)
        InitializeExportDialog(ExportFileDialog1)
        bCourseVisible = False
    End Sub
    ''' <summary>
    ''' Main constructor: builds the path lists and location Collections for both sets and starts
    ''' loading both sets' first photos before the form is shown.
    ''' </summary>
    Public Sub New(ByVal locationsAll As TrackstickLocations, ByVal locationsFiltered As TrackstickLocations, ByVal CourseVisible As Boolean)

        ' This call is required by the designer.
        InitializeComponent()
        bCourseVisible = CourseVisible
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                      ControlStyles.UserPaint Or _
                      ControlStyles.OptimizedDoubleBuffer, True)
        FilmStrip1.DateTimeFormat = FormPreferences.GetDateFormat() + " " + FormPreferences.GetTimeFormat
        ' The photo table and column layout exist before the first list load rebinds them.
        tblPhotos = New PhotosTable("Photos", False)
        SetPhotosColumnStyles(dgvPhotos, tblPhotos.UseFullPhotoPath)

        AllLocations = locationsAll
        FilteredLocations = locationsFiltered

        AllPhotoPaths = New List(Of String)
        AllPhotoLocations = New Collection

        Dim i, j As Integer
        ' Flattening: for each location with photos, every path goes into the list and into the
        ' Collection under the path as key. Collection keys must be unique and are compared
        ' case-insensitively, so a path attached to two locations makes Add throw and the
        ' constructor fail.
        For i = 0 To locationsAll.Count - 1
            If locationsAll.Item(i).PhotoPaths.Count > 0 Then
                For j = 0 To locationsAll.Item(i).PhotoPaths.Count - 1
                    AllPhotoPaths.Add(locationsAll.Item(i).PhotoPaths(j))
                    AllPhotoLocations.Add(locationsAll.Item(i), locationsAll.Item(i).PhotoPaths(j))
                Next
            End If
        Next

        FilteredPhotoPaths = New List(Of String)
        FilteredPhotoLocations = New Collection

        ' The filtered set is flattened the same way and kept separately, so switching sets needs
        ' no rebuild.
        For i = 0 To locationsFiltered.Count - 1
            If locationsFiltered.Item(i).PhotoPaths.Count > 0 Then
                For j = 0 To locationsFiltered.Item(i).PhotoPaths.Count - 1
                    FilteredPhotoPaths.Add(locationsFiltered.Item(i).PhotoPaths(j))
                    FilteredPhotoLocations.Add(locationsFiltered.Item(i), locationsFiltered.Item(i).PhotoPaths(j))
                Next
            End If
        Next
        ' Created signalled and then Reset, so both start unsignaled; each first-photo worker sets
        ' its own event when it ends.
        AllPhotosFirstLoaded = New Threading.ManualResetEvent(True)
        FilteredPhotosFirstLoaded = New Threading.ManualResetEvent(True)
        AllPhotosFirstLoaded.Reset()
        FilteredPhotosFirstLoaded.Reset()
        ' Both sets' first photos load in parallel now, so either set can appear quickly when
        ' chosen.
        Me.InitiliazeSingleViewAll.RunWorkerAsync()
        Me.InitializeSingleViewFiltered.RunWorkerAsync()
        InitializeExportDialog(ExportFileDialog1)
    End Sub
    Private Sub tabImageView_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabImageView.GotFocus
        ' Focus moves to the form so arrow keys are handled by ProcessCmdKey rather than by the
        ' tab strip.
        Me.Focus()
    End Sub
    Private Sub tabImageView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tabImageView.KeyDown
        ' Left and Right are marked handled while the tab strip has focus, so they navigate photos
        ' instead of switching tabs.
        If (e.KeyCode = Keys.Right Or e.KeyCode = Keys.Left) And tabImageView.Focused Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' On a picture tab, the box's Tag is compared with the current path and the photo is loaded
    ''' only when they differ. iCurrImage is reused when set and read from file only after a
    ''' thumbnail selection has cleared it.
    ''' </summary>
    Private Sub tabImageView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabImageView.SelectedIndexChanged
        Select Case UCase(tabImageView.SelectedTab.Text)
            Case UCase("Single View")
                ThumbnailPanel1.Visible = False
                FilmStrip1.Visible = False
                ToolStripPictureNav.Visible = True
                StatusStripPhotoProperties.Visible = True
                SetPictureBoxSizeMode(picSingleView)
                ' Because the box is hidden here, the image overload skips locking the toolbar on
                ' entry; it makes the box visible again before setting the zoom text.
                picSingleView.Visible = False

                If picSingleView.Tag <> CurrPhotoPaths(iCurrPictureIndex) Then
                    ' Records which photo the single view now shows.
                    iSingleViewPictureIndex = iCurrPictureIndex
                    picSingleView.Image = Nothing
                    If iCurrImage Is Nothing Then iCurrImage = Image.FromFile(CurrPhotoPaths(iCurrPictureIndex))
                    LoadPicture(picSingleView, iCurrImage, (New System.IO.FileInfo(CurrPhotoPaths(iCurrPictureIndex))).Length)
                End If
                picSingleView.Visible = True
            Case UCase("Filmstrip View")
                FilmStrip1.Visible = True
                FilmStrip1.SelectedIndex = iCurrPictureIndex
                ToolStripPictureNav.Visible = True
                StatusStripPhotoProperties.Visible = True
                SetPictureBoxSizeMode(picFilmstripView)
                ThumbnailPanel1.Visible = False
                ' The filmstrip's box is updated only once its loader has finished and an entry is
                ' selected; while loading, the loader's completion restores the selection.
                If FilmstripViewLoader.IsBusy = False And FilmStrip1.SelectedIndex >= 0 Then
                    picFilmstripView.Visible = False
                    If picFilmstripView.Tag <> CurrPhotoPaths(iCurrPictureIndex) Then
                        If iCurrImage Is Nothing Then iCurrImage = Image.FromFile(CurrPhotoPaths(iCurrPictureIndex))
                        LoadPicture(picFilmstripView, iCurrImage, (New System.IO.FileInfo(CurrPhotoPaths(iCurrPictureIndex))).Length)
                    End If
                    picFilmstripView.Visible = True
                End If
            ' The thumbnail tab has no large picture box; only the grid is shown.
            Case UCase("Thumbnail View")
                picSingleView.Visible = False
                FilmStrip1.Visible = False
                ToolStripPictureNav.Visible = True
                StatusStripPhotoProperties.Visible = True
                ThumbnailPanel1.Visible = True
            Case UCase("List View")
                ThumbnailPanel1.Visible = False
                FilmStrip1.Visible = False
                ToolStripPictureNav.Visible = True
                ' The list tab hides the photo-properties strip, since its columns show the same
                ' data.
                StatusStripPhotoProperties.Visible = False
                SetPictureBoxSizeMode(picListView)
                ' Skipped while the list is still filling or has no rows.
                If Me.ListViewLoader.IsBusy = False And dgvPhotos.Rows.Count > 0 Then
                    If picListView.Tag <> CurrPhotoPaths(iCurrPictureIndex) Then
                        picListView.Image = Nothing
                        If iCurrImage Is Nothing Then iCurrImage = Image.FromFile(CurrPhotoPaths(iCurrPictureIndex))
                        LoadPicture(picListView, iCurrImage, (New System.IO.FileInfo(CurrPhotoPaths(iCurrPictureIndex))).Length)
                    End If
                End If
        End Select
    End Sub
    Private Sub btnSingleViewNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSingleViewNext.Click
        NavigateNext()
    End Sub
    Private Sub btnSingleViewPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSingleViewPrev.Click
        NavigatePrevious()
    End Sub
    Private Sub FormPhotoViewer_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Picks the active tab's box; the thumbnail grid just repaints.
        Dim pb As ZoomPictureBox

        Select Case UCase(tabImageView.SelectedTab.Text)
            Case UCase("Single View")
                pb = picSingleView
            Case UCase("Filmstrip View")
                pb = picFilmstripView
            Case UCase("List View")
                pb = picListView
            Case UCase("Thumbnail View")
                pb = Nothing
                ThumbnailPanel1.Refresh()
            Case Else
                pb = Nothing
        End Select

        If Not pb Is Nothing Then
            ' With Fit checked the photo is refitted to the new parent size; otherwise the current
            ' zoom is applied again so the box follows the new size.
            If ToolStripButtonFit.Checked Then
                SetPictureBoxSizeMode(pb)
            Else
                SetPictureBoxZoom(pb, pb.Zoom * 100)
            End If
        End If

        ' The name label takes the toolbar width left over after the other items, minus 5 pixels.
        lblPhotoName.Width = ToolStripPictureNav.Width - (btnSingleViewPrev.Width + btnSingleViewNext.Width + ToolStripSeparator1.Width + ToolStripButtonFit.Width + ToolStripButtonActualSize.Width + ToolStripButtonZoomIn.Width + ToolStripButtonZoomOut.Width + ToolStripComboBoxZoom.Width) - 5
    End Sub
    ''' <summary>
    ''' Refits the shown image with the same rule as LoadPicture. The box receives a clone, so
    ''' afterwards it no longer shows the same object as iCurrImage; a box without an image is left
    ''' alone.
    ''' </summary>
    Private Sub SetPictureBoxSizeMode(ByVal pb As ZoomPictureBox)
        If pb.Image Is Nothing Then Exit Sub

        Dim img As Image
        Try
            Dim tlp As TableLayoutPanel = pb.Parent
            ' If Clone throws, img stays Nothing, the message box appears and the box ends up
            ' empty.
            img = pb.Image.Clone()
            pb.Image = Nothing
            If img.Width > pb.Parent.Width Or img.Height > pb.Parent.Height Then
                '1. One image side is bigger then pictureboxo parent
                Dim iNewHeight, iNewWidth As Integer
                Dim iNewZoom As Double

                If img.Height > pb.Parent.Height And img.Width <= pb.Parent.Width Then
                    pb.Height = pb.Parent.Height
                    iNewZoom = pb.Height / img.Height
                    pb.Width = iNewZoom * img.Width
                ElseIf img.Width > pb.Parent.Width And img.Height <= pb.Parent.Height Then
                    pb.Width = pb.Parent.Width
                    iNewZoom = pb.Width / img.Width
                    pb.Height = iNewZoom * img.Height
                Else
                    '* Both image size are bigger then Pinciure box size
                    iNewWidth = pb.Parent.Width
                    iNewZoom = iNewWidth / img.Width
                    iNewHeight = iNewZoom * img.Height
                    If iNewHeight > pb.Parent.Height Then
                        pb.Height = pb.Parent.Height
                        iNewZoom = pb.Height / img.Height
                        pb.Width = iNewZoom * img.Width
                    Else
                        pb.Height = iNewHeight
                        pb.Width = iNewWidth
                    End If
                End If
                pb.Zoom = iNewZoom
                ' Same rounding as in LoadPicture, e.g. 0.2 shows as "20%".
                ToolStripComboBoxZoom.Text = CInt(iNewZoom * 100) & "%"
                If Not ToolStripButtonFit.Checked Then
                    ToolStripButtonFit.Checked = True
                    ToolStripButtonActualSize.Checked = False
                End If
            Else
                If img.Width <= pb.Parent.Width And img.Height <= pb.Parent.Height Then
                    pb.Size = img.Size
                    pb.Zoom = 1
                    ToolStripComboBoxZoom.Text = "100%"
                    If Not ToolStripButtonActualSize.Checked Then
                        ToolStripButtonFit.Checked = False
                        ToolStripButtonActualSize.Checked = True
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
        pb.Image = img
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Fills the name, date and position labels for CurrPhotoPaths(iCurrPictureIndex) and enables
    ''' Prev and Next at the ends. With 5 photos, index 0 disables Prev and index 4 disables Next.
    ''' An empty list leaves every label unchanged.
    ''' </summary>
    Private Sub SetToolStripPictureNav(ByVal PhotoPaths As List(Of String), ByVal PhotoLocations As Collection)
        If PhotoPaths.Count < 1 Then Exit Sub
        Dim fi As System.IO.FileInfo
        Dim dtPhotoDate As Date
        Dim pl As TrackstickLocation
        Try
            fi = New System.IO.FileInfo(PhotoPaths(iCurrPictureIndex))
            btnSingleViewPrev.Enabled = iCurrPictureIndex > 0
            btnSingleViewNext.Enabled = iCurrPictureIndex < PhotoPaths.Count - 1
            If Not fi Is Nothing Then
                ' FileInfo.FullName is the lookup key, so the key stored for the photo must be the
                ' same full path.
                pl = CType(PhotoLocations(fi.FullName), TrackstickLocation)
                lblPhotoName.Text = fi.Name
                dtPhotoDate = EXIF.GetDateTime(fi.FullName)
                ' A missing file hides the date label instead of showing a date.
                If Not System.IO.File.Exists(fi.FullName) Then
                    lblDatePictureTaken.Visible = False
                Else
                    lblDatePictureTaken.Text = "Date Taken: " + Format(Trackstick_IO.EXIF.GetDateTime(fi.FullName), FormPreferences.GetDateFormat() + " " + FormPreferences.GetTimeFormat.Replace(":mm", ":mm:ss"))
                    lblDatePictureTaken.Visible = True
                End If

                ' Coordinates, altitude and the map link appear only for a valid location; the
                ' course value is appended only when a course was recorded.
                If pl.IsValid Then
                    lblLatitude.Text = "Lat: " & pl.GetLatitude()
                    lblLongitude.Text = "Lon: " & pl.GetLongitude()
                    lblAltitude.Text = "Alt: " & pl.GetAltitude
                    lblCourse.Text = "Course: "
                    If pl.Course <> TrackstickLocation.INVALID_COURSE Then
                        lblCourse.Text &= pl.GetCourse()
                    End If
                    lblMapLink.Text = FormPreferences.GetMapLinkLabel()
                    ' The URL kept in Tag is what lblMapLink_Click opens.
                    lblMapLink.Tag = pl.GetMapLinkURL()
                    lblMapLink.ToolTipText = "View this photo's location in " & FormPreferences.GetMapLinkLabel()

                    lblLatitude.Visible = True
                    lblLongitude.Visible = True
                    lblAltitude.Visible = True
                    lblMapLink.Visible = True
                    lblCourse.Visible = bCourseVisible

                Else
                    lblLatitude.Visible = False
                    lblLongitude.Visible = False
                    lblAltitude.Visible = False
                    lblCourse.Visible = False
                    lblMapLink.Visible = False
                End If

            End If

        Catch ex As Exception
            ' Errors are shown only once the form is visible, so failures during startup pass
            ' silently.
            If Me.Visible Then
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End If
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Shortcuts act only while the navigation toolbar is visible and only for WM_KEYDOWN
    ''' (&amp;H100). Ctrl+B fits, Ctrl+A shows actual size, Shift+= and - zoom; these cases end
    ''' without a Return, so the function returns False and the key is processed further.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If ToolStripPictureNav.Visible Then
            If msg.Msg = &H100 Then
                Select Case keyData
                    Case Keys.Control Or Keys.B
                        If ToolStripButtonFit.Enabled Then BestFit()
                    Case Keys.Control Or Keys.A
                        If ToolStripButtonActualSize.Enabled Then ActualSize()
                    Case Keys.Shift Or Keys.Oemplus
                        If ToolStripButtonZoomIn.Enabled Then ZoomIn()
                    Case Keys.OemMinus
                        If ToolStripButtonZoomOut.Enabled Then ZoomOut()
                    Case Keys.Right
                        ' Returning True consumes the arrow so no other control also reacts to it.
                        If btnSingleViewNext.Enabled Then
                            NavigateNext()
                            Return True
                        End If
                    Case Keys.Left
                        If btnSingleViewPrev.Enabled Then
                            NavigatePrevious()
                            Return True
                        End If
                    ' Up and Down move a whole row in the thumbnail grid: with 4 columns, index 6
                    ' goes to 10 on Down or 2 on Up. A move past the start is ignored, but the key
                    ' is still consumed.
                    Case Keys.Down, Keys.Up
                        If tabImageView.SelectedTab.Text = "Thumbnail View" Then
                            Dim iNumCol As Integer = ThumbnailPanel1.GetColumnCount()

                            If keyData = Keys.Down Then
                                If (ThumbnailPanel1.SelectedIndex + iNumCol) <= ThumbnailPanel1.PictureCount() Then
                                    ThumbnailPanel1.SelectedIndex += iNumCol
                                End If
                            Else
                                If (ThumbnailPanel1.SelectedIndex - iNumCol) >= 0 Then
                                    ThumbnailPanel1.SelectedIndex -= iNumCol
                                End If
                            End If
                            Return True
                        End If
                    Case Else
                        ' Every other key gets the default processing.
                        Return MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Else
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function
    ''' <summary>
    ''' While the filmstrip loader is adding entries only the index is recorded. Otherwise a new
    ''' selection shows the photo and moves the list and thumbnail selections; by then
    ''' iCurrPictureIndex already equals their new index, so their handlers do nothing.
    ''' </summary>
    Private Sub FilmStrip1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilmStrip1.SelectedIndexChanged
        If FilmstripViewLoader.IsBusy Then
            iCurrPictureIndex = FilmStrip1.SelectedIndex
        ElseIf FilmStrip1.SelectedIndex < 0 Then
            Exit Sub
        Else
            If FilmStrip1.SelectedIndex <> iCurrPictureIndex Then
                FilmStrip1.Refresh()
                iCurrPictureIndex = FilmStrip1.SelectedIndex
                SetToolStripPictureNav(CurrPhotoPaths, CurrPhotoLocations)
                LoadPicture(picFilmstripView, FilmStrip1.SelectedImageLocation)
                ' The new photo is refitted to the box, replacing the zoom set by LoadPicture.
                SetPictureBoxSizeMode(picFilmstripView)
                If (dgvPhotos.CurrentCell IsNot Nothing) Then
                    If dgvPhotos.CurrentCell.RowIndex <> iCurrPictureIndex Then dgvPhotos.CurrentCell = dgvPhotos.Rows(iCurrPictureIndex).Cells(0)
                End If
                ThumbnailPanel1.SelectedIndex = iCurrPictureIndex
            End If

        End If
    End Sub
    ''' <summary>
    ''' Moves the shared index back one and moves the three selectors after the index changes, so
    ''' their own handlers do nothing. The photo is loaded only into the active tab's box; the
    ''' thumbnail tab only refreshes the labels.
    ''' </summary>
    Private Sub NavigatePrevious()
        If iCurrPictureIndex > 0 Then
            iCurrPictureIndex -= 1
            iSingleViewPictureIndex = iCurrPictureIndex
            dgvPhotos.CurrentCell = dgvPhotos.Rows(iCurrPictureIndex).Cells(0)
            FilmStrip1.SelectedIndex = iCurrPictureIndex
            ThumbnailPanel1.SelectedIndex = iCurrPictureIndex

            Select Case UCase(tabImageView.SelectedTab.Text)
                Case UCase("Single View")
                    SetToolStripPictureNav(CurrPhotoPaths, CurrPhotoLocations)
                    LoadPicture(picSingleView, iCurrPictureIndex)
                    SetPictureBoxSizeMode(picSingleView)
                Case UCase("Filmstrip View")
                    SetToolStripPictureNav(CurrPhotoPaths, CurrPhotoLocations)
                    LoadPicture(picFilmstripView, iCurrPictureIndex)
                    SetPictureBoxSizeMode(picFilmstripView)
                Case UCase("List View")
                    SetToolStripPictureNav(CurrPhotoPaths, CurrPhotoLocations)
                    LoadPicture(picListView, iCurrPictureIndex)
                    SetPictureBoxSizeMode(picListView)
                Case UCase("Thumbnail View")
                    SetToolStripPictureNav(CurrPhotoPaths, CurrPhotoLocations)
            End Select
        End If
    End Sub
    Private Sub NavigateNext()
        ' Stops at the last photo: with 5 photos, index 4 makes this a no-op.
        If iCurrPictureIndex <> CurrPhotoPaths.Count - 1 Then
            iCurrPictureIndex += 1
            iSingleViewPictureIndex = iCurrPictureIndex
            dgvPhotos.CurrentCell = dgvPhotos.Rows(iCurrPictureIndex).Cells(0)
            FilmStrip1.SelectedIndex = iCurrPictureIndex
            ThumbnailPanel1.SelectedIndex = iCurrPictureIndex

            Select Case UCase(tabImageView.SelectedTab.Text)
                Case UCase("Single View")
                    SetToolStripPictureNav(CurrPhotoPaths, CurrPhotoLocations)
                    LoadPicture(picSingleView, iCurrPictureIndex)
                    SetPictureBoxSizeMode(picSingleView)
                Case UCase("Filmstrip View")
                    SetToolStripPictureNav(CurrPhotoPaths, CurrPhotoLocations)
                    LoadPicture(picFilmstripView, iCurrPictureIndex)
                    SetPictureBoxSizeMode(picFilmstripView)
                Case UCase("List View")
                    SetToolStripPictureNav(CurrPhotoPaths, CurrPhotoLocations)
                    LoadPicture(picListView, iCurrPictureIndex)
                    SetPictureBoxSizeMode(picListView)
                Case UCase("Thumbnail View")
                    SetToolStripPictureNav(CurrPhotoPaths, CurrPhotoLocations)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Adds nothing itself: it reports each index so ProgressChanged adds the entry on the UI
    ''' thread, where controls may be touched. It stops on the next pass when this loader or
    ''' InitializeFormWorker is being cancelled.
    ''' </summary>
    Private Sub FilmstripViewLoader_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles FilmstripViewLoader.DoWork
        Dim i As Integer
        For i = 0 To CurrPhotoPaths.Count - 1
            If FilmstripViewLoader.CancellationPending Or InitializeFormWorker.CancellationPending Then
                Exit Sub
            End If
            FilmstripViewLoader.ReportProgress(i)
            ' Sleep(0) gives up the rest of the time slice so the UI thread can handle queued
            ' reports.
            System.Threading.Thread.Sleep(0)
        Next

    End Sub
    Private Sub FilmstripViewLoader_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles FilmstripViewLoader.ProgressChanged
        ' ProgressPercentage carries a list index, not a percentage, so values above 100 occur
        ' with large sets.
        FilmStrip1.AddPicture(CurrPhotoPaths(e.ProgressPercentage), False)
        System.Threading.Thread.Sleep(0)
    End Sub
    Private Sub FilmstripViewLoader_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles FilmstripViewLoader.RunWorkerCompleted
        ' A cancelled run leaves the filmstrip hidden; the run that replaces it shows it.
        If FilmstripViewLoader.CancellationPending Or InitializeFormWorker.CancellationPending Then Exit Sub

        If UCase(tabImageView.SelectedTab.Text) = UCase("Filmstrip View") Then FilmStrip1.Visible = True
        ' Restores the selection recorded during loading, then starts filling the entries' images
        ' asynchronously.
        FilmStrip1.SelectedIndex = iCurrPictureIndex

        FilmStrip1.LoadThumbnailsAsync()
    End Sub
    ''' <summary>
    ''' Opens the stored URL with the shell's default handler, falling back to iexplore.exe; if both
    ''' fail the second error is shown.
    ''' </summary>
    Private Sub lblMapLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMapLink.Click
        Try
            System.Diagnostics.Process.Start("""" + lblMapLink.Tag.ToString() + """")
        Catch ex As Exception
            Try
                System.Diagnostics.Process.Start("iexplore.exe", """" + lblMapLink.Tag.ToString + """")
            Catch newex As Exception
                MsgBox(newex.Message, MsgBoxStyle.Exclamation)
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' A fresh, empty table is bound before the loader restarts, so the previous set's rows
    ''' disappear at once and the new rows arrive one per progress report.
    ''' </summary>
    Private Sub ListViewInitialize()
        dgvPhotos.DataSource = Nothing
        tblPhotos = New PhotosTable("Photos", False)
        dgvPhotos.DataSource = tblPhotos
        SetPhotosColumnStyles(dgvPhotos, False)

        If ListViewLoader.IsBusy Then
            ListViewLoader.CancelAsync()
        End If

        Do While ListViewLoader.IsBusy
            Application.DoEvents()
        Loop

        If CurrPhotoPaths.Count > 0 Then
            Me.Refresh()
            ListViewLoader.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the grid's columns, each bound by DataPropertyName to a PhotosTable column, shown
    ''' in the order added. The hidden columns carry data for the handlers: PhotoPath for
    ''' double-click and row entry, MapLinkURL for link clicks.
    ''' </summary>
    Public Sub SetPhotosColumnStyles(ByVal dgvDataGridView As DataGridView, ByVal HasFullPhotoPath As Boolean)
        dgvDataGridView.Columns.Clear()

        'Photo:
        Dim clm As DataGridViewTextBoxColumn
        Dim clmNew As New DataGridViewTextBoxColumn
        With clmNew
            .HeaderText = "Photo"
            .DataPropertyName = "Photo"
            .Name = "Photo"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            ' The photo column is wider when it shows full paths instead of file names.
            .Width = IIf(HasFullPhotoPath, 500, 175)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomLeft
        End With
        With clmNew.DefaultCellStyle
            .Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        dgvDataGridView.Columns.Add(clmNew)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'Date Taken:
        Dim clmDate As New DataGridViewTextBoxColumn
        With clmDate
            .HeaderText = "Date Picture Taken"
            .DataPropertyName = "DatePictureTaken"
            .Name = "DatePictureTaken"
            ' A preferred date width of 100 gives 110, within 134, so the column sizes to its
            ' header; a width of 150 fixes the column at 160.
            If FormPreferences.GetDateWidth + 10 <= 134 Then
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            Else
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Width = FormPreferences.GetDateWidth + 10
            End If

            .SortMode = DataGridViewColumnSortMode.NotSortable
        End With
        With clmDate.DefaultCellStyle
            .Alignment = DataGridViewContentAlignment.MiddleLeft
            .NullValue = ""
            ' Same seconds extension as the other date displays.
            .Format = FormPreferences.DateFormat + " " + FormPreferences.TimeFormat.Replace(":mm", ":mm:ss")
        End With
        dgvDataGridView.Columns.Add(clmDate)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'Latitude:
        Dim clmLat As New DataGridViewTextBoxColumn
        With clmLat
            .HeaderText = "Latitude"
            .DataPropertyName = "Latitude"
            .Name = "Latitude"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 70
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = FormPreferences.LatLongVisible
        End With
        clmLat.DefaultCellStyle.NullValue = ""
        dgvDataGridView.Columns.Add(clmLat)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'Longitude:
        Dim clmLong As New DataGridViewTextBoxColumn
        With clmLong
            .HeaderText = "Longitude"
            .DataPropertyName = "Longitude"
            .Name = "Longitude"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 75
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = FormPreferences.LatLongVisible
        End With
        clmLong.DefaultCellStyle.NullValue = ""
        dgvDataGridView.Columns.Add(clmLong)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'Altitude:
        Dim clmAlt As New DataGridViewTextBoxColumn
        With clmAlt
            .HeaderText = "Altitude"
            .DataPropertyName = "Altitude"
            .Name = "Altitude"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Visible = FormPreferences.AltitudeVisible
        End With
        clmAlt.DefaultCellStyle.NullValue = ""
        dgvDataGridView.Columns.Add(clmAlt)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'Course:
        Dim clmCrs As New DataGridViewTextBoxColumn
        With clmCrs
            .HeaderText = "Course"
            .DataPropertyName = "Course"
            .Name = "Course"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .DefaultCellStyle = New DataGridViewCellStyle
            .SortMode = DataGridViewColumnSortMode.NotSortable
            ' The course column needs both the preference and the constructor's flag.
            .Visible = FormPreferences.CourseVisible And bCourseVisible
        End With
        clmCrs.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        clmCrs.DefaultCellStyle.NullValue = ""
        dgvDataGridView.Columns.Add(clmCrs)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'Map Link:
        Dim clmLink As New DataGridViewLinkColumn
        With clmLink
            .HeaderText = "Map Link"
            .DataPropertyName = "MapLinkURL"
            .Name = "MapLink"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .Width = 87
            .DefaultCellStyle = New DataGridViewCellStyle
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Name = "MapLink"
        End With
        clmLink.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        clmLink.DefaultCellStyle.NullValue = ""
        dgvDataGridView.Columns.Add(clmLink)
        ' Every link cell shows the same label instead of its URL; the click handler reads the URL
        ' from the hidden MapLinkURL column.
        clmLink.UseColumnTextForLinkValue = True
        clmLink.Text = FormPreferences.GetMapLinkLabel
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'MapLinkURL (hidden):
        Dim clmMapLinkURL As New DataGridViewTextBoxColumn
        With clmMapLinkURL
            .HeaderText = "MapLinkURL"
            .DataPropertyName = "MapLinkURL"
            .Name = "MapLinkURL"
            .Visible = False
            .Name = "MapLinkURL"
        End With
        dgvDataGridView.Columns.Add(clmMapLinkURL)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'PhotoPath (hidden):
        Dim clmPhotoPath As New DataGridViewTextBoxColumn
        With clmPhotoPath
            .HeaderText = "Photo Path"
            .DataPropertyName = "PhotoPath"
            .Name = "PhotoPath"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(clmPhotoPath)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'TrackstickLocation (hidden):
        Dim clmLocation As New DataGridViewTextBoxColumn
        With clmLocation
            .HeaderText = "TrackstickLocation"
            .DataPropertyName = "TrackstickLocation"
            .Name = "TrackstickLocation"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(clmLocation)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'TrackNumber (hidden):
        Dim clmTrack As New DataGridViewTextBoxColumn
        With clmTrack
            .HeaderText = "Track #"
            .DataPropertyName = "TrackNumber"
            .Name = "TrackNumber"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(clmTrack)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        'Dirty (hidden):
        Dim clmDirty As New DataGridViewCheckBoxColumn
        With clmDirty
            .HeaderText = "Dirty"
            .DataPropertyName = "Dirty"
            .Name = "Dirty"
            .Visible = False
        End With
        dgvDataGridView.Columns.Add(clmDirty)
        dgvDataGridView.Columns(dgvDataGridView.Columns.Count - 1).DisplayIndex = dgvDataGridView.Columns.Count - 1

        ' Column headers are bold and bottom-centred.
        Dim DefaultColumnHeaderStyle As New DataGridViewCellStyle()
        DefaultColumnHeaderStyle.Alignment = DataGridViewContentAlignment.BottomCenter
        DefaultColumnHeaderStyle.Font = New Font(dgvDataGridView.DefaultCellStyle.Font, FontStyle.Bold)
        dgvDataGridView.ColumnHeadersDefaultCellStyle = DefaultColumnHeaderStyle

    End Sub
    ''' <summary>
    ''' Reacts only to link cells in data rows. MultiSelect is off while the URL opens and on again
    ''' afterwards, then the clicked row is selected. If both the shell and iexplore.exe fail, the
    ''' outer Catch shows the message.
    ''' </summary>
    Private Sub dgvPhotos_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPhotos.CellContentClick
        Try
            If TypeOf sender Is DataGridView Then
                Dim dgvList As DataGridView = CType(sender, DataGridView)
                If TypeOf dgvList.Columns(e.ColumnIndex) Is DataGridViewLinkColumn Then
                    If e.RowIndex <> -1 Then
                        dgvList.MultiSelect = False
                        If dgvList.Columns(e.ColumnIndex).Name = "MapLink" Then
                            Dim URL As String = dgvList.Rows(e.RowIndex).Cells("MapLinkURL").Value
                            Try
                                System.Diagnostics.Process.Start("""" + URL + """")
                            Catch ex As Exception
                                System.Diagnostics.Process.Start("iexplore.exe", """" + URL + """")
                            End Try
                        End If
                        dgvList.MultiSelect = True
                        dgvList.Rows(e.RowIndex).Selected = True
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the row's photo, from the hidden PhotoPath column, in its associated application; a
    ''' header double-click (row -1) is ignored.
    ''' </summary>
    Private Sub dgvPhotos_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPhotos.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub

        If TypeOf sender Is DataGridView Then
            Dim dgvList As DataGridView = CType(sender, DataGridView)
            Try
                System.Diagnostics.Process.Start("""" & dgvList.Item("PhotoPath", e.RowIndex).Value & """")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Ignored while the loader is adding rows, since added rows can raise RowEnter. A photo loads
    ''' only when the row differs from the shared index, so CurrentCell changes made by other
    ''' handlers after they set that index do nothing here.
    ''' </summary>
    Private Sub dgvPhotos_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPhotos.RowEnter
        If ListViewLoader.IsBusy Then Exit Sub
        Try
            If e.RowIndex < 0 Then Exit Sub
            If TypeOf sender Is DataGridView Then
                Dim dgvList As DataGridView = CType(sender, DataGridView)
                If iCurrPictureIndex <> e.RowIndex Then
                    If dgvPhotos.CurrentCell IsNot Nothing Then
                        iCurrPictureIndex = e.RowIndex
                        SetToolStripPictureNav(CurrPhotoPaths, CurrPhotoLocations)
                        LoadPicture(picListView, CStr(dgvPhotos.Item("PhotoPath", e.RowIndex).Value))
                        SetPictureBoxSizeMode(picListView)
                        FilmStrip1.SelectedIndex = e.RowIndex
                        ThumbnailPanel1.SelectedIndex = e.RowIndex
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
        End Try

    End Sub
    Private Sub SplitContainerListView_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainerListView.SplitterMoved
        ' A moved splitter changes the picture's parent size, so the list picture is refitted or
        ' re-zoomed.
        If SplitContainerListView.Visible Then
            If ToolStripButtonFit.Checked Then
                SetPictureBoxSizeMode(picListView)
            Else
                SetPictureBoxZoom(picListView, picListView.Zoom * 100)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reports each index so rows are added on the UI thread, stopping on cancellation like the
    ''' other loaders.
    ''' </summary>
    Private Sub ListViewLoader_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ListViewLoader.DoWork
        Dim i As Integer

        For i = 0 To CurrPhotoPaths.Count - 1
            If ListViewLoader.CancellationPending Or InitializeFormWorker.CancellationPending Then Exit Sub
            ListViewLoader.ReportProgress(i)
        Next
    End Sub
    Private Sub ListViewLoader_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ListViewLoader.ProgressChanged
        Try
            ' A photo whose row cannot be built, for example one whose path is not a key in the
            ' location Collection, is skipped without a message.
            tblPhotos.AddPhoto(New System.IO.FileInfo(CurrPhotoPaths(e.ProgressPercentage)), CType(CurrPhotoLocations(CurrPhotoPaths(e.ProgressPercentage)), TrackstickLocation))
        Catch ex As Exception
        End Try

        ' AcceptChanges leaves every row in the unchanged state.
        tblPhotos.AcceptChanges()
        System.Threading.Thread.Sleep(0)
    End Sub
    Private Sub optAllPhotos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAllPhotos.CheckedChanged
        ' Acts only after the form is visible; checking the button makes the full set current and
        ' restarts every view.
        If Me.Visible Then
            If optAllPhotos.Checked = True Then
                CurrPhotoLocations = AllPhotoLocations
                CurrPhotoPaths = AllPhotoPaths
                imgCurrPhotosFirst = imgAllPhotosFirst
                sCurrPhotosFirstToolTip = sAllPhotosFirstToolTip
                InitializeForm()
            End If
        End If
    End Sub
    Private Sub optFilteredPhotos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFilteredPhotos.CheckedChanged
        ' Same as the full-set button, for the filtered set.
        If Me.Visible Then
            If optFilteredPhotos.Checked = True Then
                CurrPhotoLocations = FilteredPhotoLocations
                CurrPhotoPaths = FilteredPhotoPaths
                imgCurrPhotosFirst = imgFilteredPhotosFirst
                sCurrPhotosFirstToolTip = sFilteredPhotosFirstToolTip
                InitializeForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the full set's first photo and its tooltip off the UI thread. The stream is opened
    ''' only to read the file length; Image.FromFile opens the file separately and keeps it open
    ''' while the image lives. The event is set in Finally, so a wait in InitializePhotos ends even
    ''' when loading fails.
    ''' </summary>
    Private Sub InitiliazeSingleViewAll_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles InitiliazeSingleViewAll.DoWork
        Dim fs As System.IO.FileStream = Nothing

        If InitiliazeSingleViewAll.CancellationPending Or InitializeFormWorker.CancellationPending Then Exit Sub

        If AllPhotoPaths Is Nothing Then Exit Sub
        If AllPhotoPaths.Count = 0 Then Exit Sub
        Try
            fs = New System.IO.FileStream(AllPhotoPaths(0), IO.FileMode.Open, IO.FileAccess.Read)
            imgAllPhotosFirst = Image.FromFile(AllPhotoPaths(0))
            sAllPhotosFirstToolTip = EXIF.GetImageToolTip(imgAllPhotosFirst, fs.Length, FormPreferences.GetDateFormat() + " " + FormPreferences.GetTimeFormat.Replace(":mm", ":mm:ss"))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If fs IsNot Nothing Then
                fs.Close()
                fs.Dispose()
            End If
            AllPhotosFirstLoaded.Set()

        End Try
        InitiliazeSingleViewAll.ReportProgress(iCurrPictureIndex)
    End Sub
    Private Sub InitializeForm()
        ' The filtered option stays disabled until the restart finishes, so the set cannot change
        ' midway.
        optFilteredPhotos.Enabled = False
        If InitializeFormWorker.IsBusy Then
            InitializeFormWorker.CancelAsync()
        End If
        ' Same cancel-then-wait pattern as the view initializers, because RunWorkerAsync throws
        ' while the worker is busy.
        Do While InitializeFormWorker.IsBusy
            Application.DoEvents()
        Loop
        InitializeFormWorker.RunWorkerAsync()
    End Sub
    Private Sub InitializeForm_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles InitializeFormWorker.RunWorkerCompleted
        optFilteredPhotos.Enabled = True
        ' Runs on the UI thread after the worker ends, so InitializePhotos can restart the views
        ' there.
        InitializePhotos(CurrPhotoPaths, CurrPhotoLocations)
    End Sub
    Private Sub ListViewLoader_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ListViewLoader.RunWorkerCompleted
        If ListViewLoader.CancellationPending Or InitializeFormWorker.CancellationPending Then Exit Sub
        ' Shows "1 photo" for one row and "12 photos" for twelve.
        ToolStripStatusLabelNumPhotos.Text = tblPhotos.Rows.Count & " photo" & IIf(tblPhotos.Rows.Count = 1, "", "s")
        ' The current row is selected only while the list tab is showing.
        If iCurrPictureIndex < dgvPhotos.Rows.Count - 1 Then
            If tabImageView.SelectedTab.Text = "List View" Then
                dgvPhotos.CurrentCell = dgvPhotos.Rows(iCurrPictureIndex).Cells(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Filtered counterpart of the full-set loader; here load errors are dropped without a message.
    ''' </summary>
    Private Sub InitializeSingleViewFiltered_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles InitializeSingleViewFiltered.DoWork
        If FilteredPhotoPaths Is Nothing Then Exit Sub
        If FilteredPhotoPaths.Count = 0 Then Exit Sub
        Dim fs As IO.FileStream = Nothing
        Try
            fs = New IO.FileStream(FilteredPhotoPaths(0), IO.FileMode.Open, IO.FileAccess.Read)
            imgFilteredPhotosFirst = Image.FromFile(FilteredPhotoPaths(0))
            sFilteredPhotosFirstToolTip = EXIF.GetImageToolTip(imgFilteredPhotosFirst, fs.Length, FormPreferences.GetDateFormat() + " " + FormPreferences.GetTimeFormat.Replace(":mm", ":mm:ss"))
        Catch ex As Exception
        Finally
            If fs IsNot Nothing Then
                fs.Close()
                fs.Dispose()
            End If
            ' Set here as for the whole set: InitializePhotos may be waiting on the UI thread,
            ' where RunWorkerCompleted could not run.
            FilteredPhotosFirstLoaded.Set()
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing; the worker's completion, run on the UI thread, shows the preloaded first
    ''' photo.
    ''' </summary>
    Private Sub InitializeSingleView_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles InitializeSingleView.DoWork
    End Sub
    Private Sub InitializeSingleView_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles InitializeSingleView.ProgressChanged
    End Sub
    ''' <summary>
    ''' Chooses the selected set's first image and makes it iCurrImage, which LoadPicture never
    ''' disposes. It is shown only on the single-view tab while the form is visible, with size 0 and
    ''' no tooltip, and the precomputed tooltip is then set directly.
    ''' </summary>
    Private Sub InitializeSingleView_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles InitializeSingleView.RunWorkerCompleted
        tabImageView.Enabled = True
        If optAllPhotos.Checked Then
            imgCurrPhotosFirst = imgAllPhotosFirst
            sCurrPhotosFirstToolTip = sAllPhotosFirstToolTip
        ElseIf optFilteredPhotos.Checked Then
            imgCurrPhotosFirst = imgFilteredPhotosFirst
            sCurrPhotosFirstToolTip = sFilteredPhotosFirstToolTip
        End If
        Try
            If tabImageView.SelectedTab.Text = "Single View" And Me.Visible Then
                iCurrImage = imgCurrPhotosFirst
                LoadPicture(picSingleView, imgCurrPhotosFirst, 0, False)

                ToolTip1.SetToolTip(picSingleView, sCurrPhotosFirstToolTip)
                SetToolStripPictureNav(CurrPhotoPaths, CurrPhotoLocations)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    Private Sub InitiliazeSingleViewAll_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles InitiliazeSingleViewAll.RunWorkerCompleted
        ' Keeps the current alias in step when the full set is selected, since Load may have
        ' copied the field before this preload finished.
        If optAllPhotos.Checked Then
            imgCurrPhotosFirst = imgAllPhotosFirst
            sCurrPhotosFirstToolTip = sAllPhotosFirstToolTip
        End If
    End Sub
    Private Sub InitializeSingleViewFiltered_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles InitializeSingleViewFiltered.RunWorkerCompleted
        If optFilteredPhotos.Checked Then
            imgCurrPhotosFirst = imgFilteredPhotosFirst
            sCurrPhotosFirstToolTip = sFilteredPhotosFirstToolTip
        End If
        ' A ManualResetEvent stays signalled, so setting it again leaves it unchanged.
        FilteredPhotosFirstLoaded.Set()
    End Sub

    ''' <summary>
    ''' Rebuilds the thumbnail grid with the same cancel, wait, clear and reload pattern as the
    ''' filmstrip.
    ''' </summary>
    Private Sub ThumbnailViewInitialize()
        If ThumbnailViewLoader.IsBusy Then
            ThumbnailViewLoader.CancelAsync()
        End If

        Do While ThumbnailViewLoader.IsBusy
            Application.DoEvents()
        Loop

        ThumbnailPanel1.RemoveAllPictures()

        If CurrPhotoPaths.Count > 0 Then
            ThumbnailPanel1.Visible = False
            Me.Refresh()
            ThumbnailViewLoader.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' Reports each index so ProgressChanged adds the thumbnail entry on the UI thread.
    ''' </summary>
    Private Sub ThumbnailViewLoader_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThumbnailViewLoader.DoWork
        Dim i As Integer
        For i = 0 To CurrPhotoPaths.Count - 1
            If ThumbnailViewLoader.CancellationPending Or InitializeFormWorker.CancellationPending Then Exit Sub
            ThumbnailViewLoader.ReportProgress(i)
            System.Threading.Thread.Sleep(0)
        Next
    End Sub
    Private Sub ThumbnailViewLoader_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ThumbnailViewLoader.ProgressChanged
        ThumbnailPanel1.AddPicture(CurrPhotoPaths(e.ProgressPercentage), False)
        System.Threading.Thread.Sleep(0)
    End Sub
    Private Sub ThumbnailViewLoader_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ThumbnailViewLoader.RunWorkerCompleted
        ' A cancelled run leaves the grid hidden for its replacement; otherwise the grid is shown,
        ' the recorded selection restored and the images loaded asynchronously.
        If ThumbnailViewLoader.CancellationPending Or InitializeFormWorker.CancellationPending Then Exit Sub
        ThumbnailPanel1.Visible = True
        ThumbnailPanel1.SelectedIndex = iCurrPictureIndex
        ThumbnailPanel1.LoadThumbnailsAsync()
    End Sub
    ''' <summary>
    ''' While the loader runs only the index is recorded; otherwise the labels, list row and
    ''' filmstrip follow the new selection. On the thumbnail tab iCurrImage is cleared so the next
    ''' picture tab reads the photo from file.
    ''' </summary>
    Private Sub ThumbnailPanel1_SelectedIndexChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ThumbnailPanel1.SelectedIndexChanged
        If ThumbnailViewLoader.IsBusy Then
            iCurrPictureIndex = ThumbnailPanel1.SelectedIndex
        ElseIf ThumbnailPanel1.SelectedIndex < 0 Then
            Exit Sub
        Else
            If ThumbnailPanel1.SelectedIndex <> iCurrPictureIndex Then
                iCurrPictureIndex = ThumbnailPanel1.SelectedIndex
                SetToolStripPictureNav(CurrPhotoPaths, CurrPhotoLocations)
                If dgvPhotos.CurrentCell IsNot Nothing Then
                    If dgvPhotos.CurrentCell.RowIndex <> iCurrPictureIndex Then dgvPhotos.CurrentCell = dgvPhotos.Rows(iCurrPictureIndex).Cells(0)
                End If
                FilmStrip1.SelectedIndex = iCurrPictureIndex
                If UCase(tabImageView.SelectedTab.Text) = UCase("Thumbnail View") Then iCurrImage = Nothing
            End If

        End If
    End Sub
    ''' <summary>
    ''' Sets the export dialog to a single KMZ filter with an empty file name.
    ''' </summary>
    Private Sub InitializeExportDialog(ByVal fSaveFileDialog As SaveFileDialog)
        fSaveFileDialog.Title = "Export to Google Earth"
        fSaveFileDialog.FileName = ""
        fSaveFileDialog.SupportMultiDottedExtensions = True
        Dim sFilters As String = ""
        sFilters &= "Google Earth (*.kmz)|*.kmz"
        fSaveFileDialog.Filter = sFilters
        fSaveFileDialog.FilterIndex = 0
    End Sub
    Private Sub ExportFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ExportFileDialog1.FileOk
        SaveFileDialog_FileOk(sender, e)
    End Sub
    Private Sub btnExportToGoogleEarth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportToGoogleEarth.Click
        Export()
    End Sub
    ''' <summary>
    ''' A cancelled dialog or empty name ends quietly. After a successful export, and when the
    ''' preference asks, the file is opened with its associated application. On Win32 error 1155, no
    ''' application associated with the file type, the user is asked whether to open the download
    ''' page. The cursor is reset in Finally.
    ''' </summary>
    Public Sub Export()
        Dim dgr1 As DialogResult = ExportFileDialog1.ShowDialog

        If Not dgr1 = DialogResult.OK Or (dgr1 = DialogResult.OK And ExportFileDialog1.FileName = "") Then
            Exit Sub
        End If

        Try
            If ExportToGoogleEarth(ExportFileDialog1.FileName) Then

                If FormPreferences.LaunchAppAfterExport Then
                    Try
                        Process.Start("""" + ExportFileDialog1.FileName + """")
                    Catch ex As Exception
                        If ex.GetType().Name = "Win32Exception" Then
                            Dim win32ex As ComponentModel.Win32Exception = CType(ex, ComponentModel.Win32Exception)
                            If win32ex.NativeErrorCode = 1155 Then
                                Dim qp As New FormQuestionPrompt
                                Dim strQuestion As String = "Google Earth is required to view your recorded data." + vbNewLine + vbNewLine + _
                                   "Would you like to visit the Google Earth website to download Google Earth now?" + vbNewLine
                                dgr1 = qp.ShowDialog(strQuestion)
                                If dgr1 = System.Windows.Forms.DialogResult.Yes Then
                                    Try
                                        Process.Start("http://earth.google.com/download-earth.html")
                                    Catch newex As Exception
                                        MsgBox(newex.Message, MsgBoxStyle.Exclamation)
                                    End Try
                                End If
                            End If
                        Else
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                        End If
                    End Try
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Builds the exporter for the selected set, using resize pixels 0 when resizing is off and ""
    ''' for missing device or product names. A status form with a Cancel button and one bar step per
    ''' photo appears only when there are photos, and Finally closes it whether Save succeeds, fails
    ''' or throws. Exceptions are shown and return False.
    ''' </summary>
    Private Function ExportToGoogleEarth(ByVal FileName As String) As Boolean
        Dim iPhotoResizePixels As Integer

        Try

            If FormPreferences.PhotoSaveAndResize Then
                iPhotoResizePixels = FormPreferences.GetPhotoResizePixels
            Else
                iPhotoResizePixels = 0
            End If

            Dim iLocations As TrackstickLocations
            If optAllPhotos.Checked Then
                iLocations = AllLocations
            ElseIf optFilteredPhotos.Checked Then
                iLocations = FilteredLocations
            Else
                iLocations = AllLocations
            End If

            KMLFile = New ExportKMZPhoto(iLocations, iPhotoResizePixels, bCourseVisible, Nothing, False, "", "")

            KMLFile.DeviceName = IIf(iLocations.DeviceName Is Nothing, "", iLocations.DeviceName)
            KMLFile.FirmwareVersion = iLocations.FirmwareVersion
            KMLFile.ProductName = IIf(iLocations.ProductName Is Nothing, "", iLocations.ProductName)
            KMLFile.SoftwareVersion = My.Application.Info.Version()
            KMLFile.SoftwareName = My.Application.Info.ProductName
            KMLFile.DownloadDate = iLocations.DownloadDate

            If KMLFile.PhotoCount > 0 Then
                Dim pm As New FileFormat.UpdateProgressMethod(AddressOf UpdatePhotoCompressionProgress)
                KMLFile.UpdateProgressDelegate = pm
                statusForm = New FormStatus(Me, "Processing photos...", Nothing)
                statusForm.btnCancel.Visible = True

                statusForm.sprgProgress.Value = 0
                statusForm.sprgProgress.Maximum = KMLFile.PhotoCount
                statusForm.BringToFront()
                statusForm.Show()
                statusForm.Activate()
                statusForm.Refresh()
            End If

            If KMLFile.Save(FileName) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return False
        Finally
            If statusForm IsNot Nothing AndAlso statusForm.Visible Then statusForm.Close()
        End Try
    End Function
    ''' <summary>
    ''' Called by the exporter through the delegate for each photo. It passes the Cancel state to
    ''' the exporter and advances the bar one step; DoEvents lets the Cancel click be processed
    ''' while the export runs on the UI thread.
    ''' </summary>
    Private Sub UpdatePhotoCompressionProgress(ByVal value As Integer)
        If statusForm.Visible Then
            KMLFile.LoadCancelled = statusForm.Cancelled

            statusForm.sprgProgress.Value += 1
            statusForm.Refresh()
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Enter applies the typed zoom: "250" becomes "250%" and is applied as 250. Text that fails
    ''' validation is replaced by the current zoom, and focus returns to the toolbar.
    ''' </summary>
    Private Sub ToolStripComboBoxZoom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripComboBoxZoom.KeyPress
        If e.KeyChar = vbCr Then
            Dim zpb As ZoomPictureBox
            Select Case UCase(tabImageView.SelectedTab.Text)
                Case UCase("Single View")
                    zpb = picSingleView
                Case UCase("List View")
                    zpb = picListView
                Case UCase("Filmstrip View")
                    zpb = picFilmstripView
                Case Else
                    zpb = Nothing
            End Select
            ' Thumbnail View has no picture box to zoom.
            If zpb Is Nothing Then Exit Sub

            Dim sNewText As String
            sNewText = ValidateZoomPct(ToolStripComboBoxZoom.Text)
            If sNewText = "" Then
                sNewText = ValidateZoomPct((zpb.Zoom * 100))
            Else
                SetPictureBoxZoom(zpb, CInt(sNewText.Substring(0, sNewText.Length - 1)))
            End If
            ToolStripComboBoxZoom.Text = sNewText
            ToolStripPictureNav.Select()
        End If
    End Sub
    ''' <summary>
    ''' Trims, drops one trailing "%", and clamps a numeric value to 12..800: " 250 % " gives
    ''' "250%", "900" gives "800%", "5" gives "12%", and "abc" or blank gives "".
    ''' </summary>
    Private Function ValidateZoomPct(ByVal zoom As String) As String
        Dim iperc As Integer
        Dim sreturn As String = zoom
        sreturn = sreturn.Trim

        If sreturn.Length = 0 Then Return ""

        If sreturn(sreturn.Length - 1) = "%" Then
            sreturn = sreturn.Substring(0, sreturn.Length - 1)
        End If

        sreturn = sreturn.Trim

        If IsNumeric(sreturn) Then
            iperc = CType(sreturn, Integer)

            If iperc > 800 Then
                iperc = 800
            ElseIf iperc < 12 Then
                iperc = 12
            End If
            sreturn = iperc.ToString
        Else
            sreturn = ""
        End If

        If sreturn <> "" Then sreturn &= "%"

        Return sreturn
    End Function
    ''' <summary>
    ''' Shows the active tab's photo at 100%.
    ''' </summary>
    Private Sub ActualSize()
        Dim zpb As ZoomPictureBox
        Select Case UCase(tabImageView.SelectedTab.Text)
            Case UCase("Single View")
                zpb = picSingleView
            Case UCase("List View")
                zpb = picListView
            Case UCase("Filmstrip View")
                zpb = picFilmstripView
            Case Else
                zpb = Nothing
        End Select

        If Not zpb Is Nothing Then SetPictureBoxZoom(zpb, 100)
    End Sub
    Private Sub ToolStripButtonActualSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonActualSize.Click
        ActualSize()
    End Sub
    ''' <summary>
    ''' Refits the active tab's photo; the thumbnail tab has nothing to fit.
    ''' </summary>
    Private Sub BestFit()
        Dim zpb As ZoomPictureBox

        Select Case UCase(tabImageView.SelectedTab.Text)
            Case UCase("Single View")
                zpb = picSingleView
            Case UCase("List View")
                zpb = picListView
            Case UCase("Filmstrip View")
                zpb = picFilmstripView
            Case Else
                zpb = Nothing
        End Select

        If Not zpb Is Nothing Then SetPictureBoxSizeMode(zpb)
    End Sub
    Private Sub ToolStripButtonFit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonFit.Click
        BestFit()
    End Sub
    ''' <summary>
    ''' Sizes the box to the zoom percentage of the image, limited to the parent on a side that
    ''' overflows (that side then scrolls), and keeps the visible centre at the same point of the
    ''' image.
    ''' </summary>
    Private Sub SetPictureBoxZoom(ByVal pb As ZoomPictureBox, ByVal ZoomPercentage As Integer)
        If pb.Image Is Nothing Then Exit Sub

        Dim img As Image
        Dim tlp As TableLayoutPanel = pb.Parent

        'Trying to maintain the zoom position (within reason) to keep the picture on screen:
        Dim iCurrH, iCurrV, iOffX, iOffY, iNewH, iNewV As Integer
        iOffX = pb.AutoScrollPosition.X
        iOffY = pb.AutoScrollPosition.Y
        ' AutoScrollPosition reads as negative offsets, so iCurrH and iCurrV are the view's centre
        ' in the current zoomed image.
        iCurrH = Math.Abs(iOffX) + pb.Parent.Width / 2
        iCurrV = Math.Abs(iOffY) + pb.Parent.Height / 2

        Try
            img = pb.Image.Clone()
            pb.Image = Nothing

            If pb.Parent.Width >= pb.Width And pb.Parent.Height >= pb.Height Then
                pb.Height = ZoomPercentage / 100 * img.Height
                pb.Width = ZoomPercentage / 100 * img.Width
            ElseIf pb.Parent.Width < pb.Width And pb.Parent.Height > pb.Height Then
                pb.Width = pb.Parent.Width
                pb.Height = ZoomPercentage / 100 * img.Height
            ElseIf pb.Parent.Height < pb.Height And pb.Parent.Width > pb.Width Then
                pb.Height = pb.Parent.Height
                pb.Width = ZoomPercentage / 100 * img.Width
            Else
                If pb.Width <> pb.Parent.Width Then pb.Width = pb.Parent.Width
                If pb.Height <> pb.Parent.Height Then pb.Height = pb.Parent.Height
            End If

            If iOffX < 0 Then
                'Offset is to the LEFT, so set iNewH accordingly:
                iNewH = (iCurrH * (ZoomPercentage / 100 / pb.Zoom)) - pb.Parent.Width / 2
            Else
                'Center the picture:
                iNewH = (img.Width * (ZoomPercentage / 100) / 2) - (pb.Parent.Width / 2)
            End If


            If iOffY < 0 Then
                'Offset is to the LEFT, so set iNewH accordingly:
                iNewV = (iCurrV * (ZoomPercentage / 100 / pb.Zoom)) - pb.Parent.Height / 2
            Else
                'Center the picture:
                iNewV = (img.Height * (ZoomPercentage / 100) / 2) - (pb.Parent.Height / 2)
            End If

            ' Zoom changes only after both scroll targets have used the old value.
            pb.Zoom = ZoomPercentage / 100
            pb.Image = img

            'Scroll to that point, if the zoomed picture does not fit:
            If Not ((pb.Image.Width * (ZoomPercentage / 100)) <= pb.Parent.Width And (pb.Image.Height * (ZoomPercentage / 100)) <= pb.Parent.Height) Then
                ' AutoScrollPosition is set with positive values even though it reads back
                ' negative.
                pb.AutoScrollPosition = New Point(iNewH, iNewV)
            End If

            ToolStripComboBoxZoom.Text = ZoomPercentage & "%"
            If pb.Zoom = 1 Then
                ToolStripButtonActualSize.Checked = True
                ToolStripButtonFit.Checked = False
            Else
                ToolStripButtonFit.Checked = False
                ToolStripButtonActualSize.Checked = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' Reads the current percentage from the combo text without its "%": 100 becomes 115, 790
    ''' becomes 800, and 800 stays unchanged. On the thumbnail tab zpb is Nothing, so nothing is
    ''' applied.
    ''' </summary>
    Private Sub ZoomIn()
        Dim zpb As ZoomPictureBox
        Dim ZoomPOS As Integer

        Select Case UCase(tabImageView.SelectedTab.Text)
            Case UCase("Single View")
                zpb = picSingleView
            Case UCase("List View")
                zpb = picListView
            Case UCase("Filmstrip View")
                zpb = picFilmstripView
        End Select

        ZoomPOS = CInt(Strings.Left(ToolStripComboBoxZoom.Text, ToolStripComboBoxZoom.Text.Length - 1))
        If (ZoomPOS + ZOOM_INCREMENT_PCT) >= 800 And ZoomPOS < 800 Then
            ZoomPOS = 800
        ElseIf (ZoomPOS + ZOOM_INCREMENT_PCT) < 800 Then
            ZoomPOS += ZOOM_INCREMENT_PCT
        Else
            Exit Sub
        End If
        If Not zpb Is Nothing Then SetPictureBoxZoom(zpb, ZoomPOS)
    End Sub
    Private Sub ToolStripButtonZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonZoomIn.Click
        ZoomIn()
    End Sub
    ''' <summary>
    ''' Mirror of ZoomIn: 100 becomes 85, 20 becomes 12, and 12 stays unchanged.
    ''' </summary>
    Private Sub ZoomOut()
        Dim zpb As ZoomPictureBox
        Dim ZoomPOS As Integer

        Select Case UCase(tabImageView.SelectedTab.Text)
            Case UCase("Single View")
                zpb = picSingleView
            Case UCase("List View")
                zpb = picListView
            Case UCase("Filmstrip View")
                zpb = picFilmstripView
        End Select

        ZoomPOS = CInt(Strings.Left(ToolStripComboBoxZoom.Text, ToolStripComboBoxZoom.Text.Length - 1))

        If (ZoomPOS - ZOOM_INCREMENT_PCT) <= 12 And ZoomPOS > 12 Then
            ZoomPOS = 12
        ElseIf (ZoomPOS - ZOOM_INCREMENT_PCT) > 12 Then
            ZoomPOS -= ZOOM_INCREMENT_PCT
        Else
            Exit Sub
        End If

        If Not zpb Is Nothing Then SetPictureBoxZoom(zpb, ZoomPOS)
    End Sub

    Private Sub ToolStripButtonZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonZoomOut.Click
        ZoomOut()
    End Sub
    ''' <summary>
    ''' Leaving the combo without pressing Enter puts back the zoom actually in use.
    ''' </summary>
    Private Sub ToolStripComboBoxZoom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBoxZoom.LostFocus
        Dim zpb As ZoomPictureBox

        Select Case UCase(tabImageView.SelectedTab.Text)
            Case UCase("Single View")
                zpb = picSingleView
            Case UCase("List View")
                zpb = picListView
            Case UCase("Filmstrip View")
                zpb = picFilmstripView

        End Select
        If Not zpb Is Nothing Then
            If (CInt(zpb.Zoom * 100) & "%") <> ToolStripComboBoxZoom.Text Then
                ToolStripComboBoxZoom.Text = (CInt(zpb.Zoom * 100) & "%")
            End If
        End If


    End Sub
    ''' <summary>
    ''' "Best Fit" refits; any other item is a percentage such as "200%", with its last character
    ''' dropped before it is applied.
    ''' </summary>
    Private Sub ToolStripComboBoxZoom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBoxZoom.SelectedIndexChanged
        Dim zpb As ZoomPictureBox

        Select Case UCase(tabImageView.SelectedTab.Text)
            Case UCase("Single View")
                zpb = picSingleView
            Case UCase("List View")
                zpb = picListView
            Case UCase("Filmstrip View")
                zpb = picFilmstripView
        End Select
        Select Case UCase(ToolStripComboBoxZoom.SelectedItem)
            Case UCase("Best Fit")
                If Not zpb Is Nothing AndAlso zpb.Image IsNot Nothing Then SetPictureBoxSizeMode(zpb)
            Case Else
                If Not zpb Is Nothing AndAlso zpb.Image IsNot Nothing Then SetPictureBoxZoom(zpb, CInt(Strings.Left(ToolStripComboBoxZoom.SelectedItem, CStr(ToolStripComboBoxZoom.SelectedItem).Length - 1)))
        End Select
    End Sub

    ''' <summary>
    ''' Passes its argument straight through, so the completion, on the UI thread, receives the file
    ''' size and tooltip flag.
    ''' </summary>
    Private Sub LoadAllOtherPictureBoxes_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles LoadAllOtherPictureBoxes.DoWork
        LoadAllOtherPictureBoxes.ReportProgress(0)
        e.Result = e.Argument
    End Sub

    Private Sub LoadAllOtherPictureBoxes_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles LoadAllOtherPictureBoxes.ProgressChanged
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Fills the other two tabs' boxes with iCurrImage so all three show the same photo; on the
    ''' thumbnail tab none is filled. Those boxes are hidden, so the image overload leaves the
    ''' toolbar alone, and DoEvents between them lets queued input and painting run.
    ''' </summary>
    Private Sub LoadAllOtherPictureBoxes_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles LoadAllOtherPictureBoxes.RunWorkerCompleted
        Dim args() As Object
        Dim fileSizeBYtes As Long
        Dim bSetToolTip As Boolean

        args = DirectCast(e.Result, Object())
        fileSizeBYtes = CLng(args(0))
        bSetToolTip = CBool(args(1))

        Select Case UCase(tabImageView.SelectedTab.Text)
            Case UCase("Single View")
                LoadPicture(picListView, iCurrImage, fileSizeBYtes, bSetToolTip)
                Application.DoEvents()
                LoadPicture(picFilmstripView, iCurrImage, fileSizeBYtes, bSetToolTip)
            Case UCase("Filmstrip View")
                LoadPicture(picSingleView, iCurrImage, fileSizeBYtes, bSetToolTip)
                Application.DoEvents()
                LoadPicture(picListView, iCurrImage, fileSizeBYtes, bSetToolTip)
            Case UCase("List View")
                LoadPicture(picSingleView, iCurrImage, fileSizeBYtes, bSetToolTip)
                Application.DoEvents()
                LoadPicture(picFilmstripView, iCurrImage, fileSizeBYtes, bSetToolTip)
        End Select
    End Sub
End Class
