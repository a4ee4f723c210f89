''' <summary>
''' A WINFORMS control used for demonstrating Images.
''' </summary>
Partial Public Class PictureFilmstrip

    ''' <summary>
    ''' Signature for a one-argument sub; LoadThumbnailsAsyncHelper builds one that points at
    ''' LoadPictureBox.
    ''' </summary>
    Private Delegate Sub DelegateSub(ByVal param As Object)
    Public Delegate Sub SetToolTipDelegate(ByVal control As Control, ByVal caption As String)
    Delegate Sub PictureBoxImageMethod(ByVal pb As PictureBox, ByVal img As Image)
    Public Event OnImageClicked(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised by SelectedIndexChange only after iSelectedIndex and sSelectedImageLocation are
    ''' updated, so handlers can read SelectedIndex and SelectedImageLocation.
    ''' </summary>
    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Count of tiles added since the last clear, and also the index of the next tile. Tile n has a
    ''' picture box named "n", a panel named "Panel" &amp; n and a label named "Label" &amp; n. The
    ''' GetLabel, GetPanel and GetPictureBox lookups depend on these names.
    ''' </summary>
    Private pictureBoxNumber As Integer = 0
    ''' <summary>
    ''' X position for the next tile's panel and label. It starts at the strip's right padding and
    ''' grows by each tile's width plus the panel's 1-pixel right margin.
    ''' </summary>
    Private pictureBoxOffset As Integer
    Private iPictureBoxWidth As Integer = 0
    Private iPictureBoxHeight As Integer = 0
    Private folderparts() As String
    ''' <summary>
    ''' -1 means no tile is selected.
    ''' </summary>
    Private iSelectedIndex As Integer
    Private sSelectedImageLocation As String
    Private sDateTimeFormat As String
    Private thrdLoadThumbNails As Threading.Thread
    ''' <summary>
    ''' Worker threads started by AddPicture and LoadThumbnailsAsync. It is a 1-based VB Collection,
    ''' so the loops that abort and join them run from 1 to Count.
    ''' </summary>
    Private thrdCollection As Collection
    Private LoadThumbNailsLock As New Object
    ''' <summary>
    ''' Created signalled, so it works as a one-at-a-time gate between the bulk loader and
    ''' RemoveAllPictures. The first caller of WaitOne passes and the other blocks until Set runs in
    ''' that caller's Finally. AddPicture's per-picture threads never wait on it.
    ''' </summary>
    Private LoadThumbnails As New Threading.AutoResetEvent(True)

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        iSelectedIndex = -1
        sSelectedImageLocation = String.Empty
        pictureBoxOffset = FilmstripPanel.Padding.Right
        sDateTimeFormat = String.Empty
        thrdCollection = New Collection
    End Sub

    Public Property DateTimeFormat() As String
        Get
            Return sDateTimeFormat
        End Get
        Set(ByVal value As String)
            sDateTimeFormat = value
        End Set
    End Property

    Public Property SelectedIndex() As Integer
        Get
            Return iSelectedIndex
        End Get
        Set(ByVal Value As Integer)
            ' A non-negative value goes through the same path as a click: the tile is scrolled
            ' into view, the fields are updated and the event is raised. An index with no tile
            ' gives Nothing, which SelectedIndexChange ignores. A negative value only clears the
            ' highlight; the stored index and location stay as they were and no event is raised.
            If Value > -1 Then
                SelectedIndexChange(Me.GetPictureBox(Value), Nothing)
            ElseIf iSelectedIndex > -1 Then
                SetPictureBoxSelected(Me.GetPictureBox(iSelectedIndex), False)
            End If
        End Set
    End Property

    Public ReadOnly Property SelectedImageLocation() As String
        Get
            Return sSelectedImageLocation
        End Get
    End Property

    ''' <summary>
    ''' Highlights or clears one tile. When selecting, it first scrolls the strip so the tile is
    ''' fully visible. Child locations are relative to the visible area, so a negative X means the
    ''' tile is scrolled off the left edge.
    ''' </summary>
    Private Sub SetPictureBoxSelected(ByVal pb As PictureBox, ByVal Selected As Boolean)
        Dim thisPanel As Panel
        Dim thisLabel As Label

        thisPanel = GetPanel(pb)
        thisLabel = GetLabel(pb)
        ' If pb is Nothing, GetPanel returns Nothing and the first member access throws. The empty
        ' Catch then turns the whole call into a no-op.
        Try
            If Selected Then
                ' AutoScrollPosition reads back negative, so Math.Abs gives the current scroll
                ' amount. Example: scrolled 300, tile at X = -50, left padding 4, gives 300 - 50 -
                ' 4 = 246, which puts the tile at X = 4.
                If thisPanel.Location.X < Me.FilmstripPanel.Padding.Left Then
                    FilmstripPanel.AutoScrollPosition = New Point(Math.Abs(Me.FilmstripPanel.AutoScrollPosition.X) + thisPanel.Location.X - Me.FilmstripPanel.Padding.Left, Me.FilmstripPanel.AutoScrollPosition.Y)
                ElseIf thisPanel.Location.X + thisPanel.Width > Me.FilmstripPanel.Width - Me.FilmstripPanel.Padding.Right Then
                    ' Example: scroll 0, tile X = 500, width 100, strip width 560, right padding
                    ' 4. Then 0 + 100 - (560 - 504) = 44, so the tile moves to X = 456 and its
                    ' right edge lands at 556, which is the width minus the padding.
                    FilmstripPanel.AutoScrollPosition = New Point(Math.Abs(Me.FilmstripPanel.AutoScrollPosition.X) + thisPanel.Width - (Me.FilmstripPanel.Width - (thisPanel.Location.X + Me.FilmstripPanel.Padding.Right)), Me.FilmstripPanel.AutoScrollPosition.Y)
                End If
            End If
            ' Panel and caption get identical colour and border, so the tile reads as one selected
            ' unit.
            thisPanel.BackColor = IIf(Selected, Color.SandyBrown, Color.White)
            thisPanel.BorderStyle = IIf(Selected, BorderStyle.FixedSingle, BorderStyle.None)

            thisLabel.BackColor = IIf(Selected, Color.SandyBrown, Color.White)
            thisLabel.BorderStyle = IIf(Selected, BorderStyle.FixedSingle, BorderStyle.None)

            thisLabel.Refresh()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Selection is updated and SelectedIndexChanged raised before OnImageClicked. Both events pass
    ''' the control itself as sender.
    ''' </summary>
    Protected Sub Image_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedIndexChange(sender, e)
        RaiseEvent OnImageClicked(Me, e)
    End Sub

    ''' <summary>
    ''' Clicks on a caption are mapped to the picture box with the same number, so the whole tile is
    ''' clickable.
    ''' </summary>
    Protected Sub Label_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is Label Then
            Dim thisLabel As Label = CType(sender, Label)
            Image_Click(GetPictureBox(thisLabel), e)
        End If
    End Sub

    Protected Sub Panel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is Panel Then
            Dim thisPanel As Panel = CType(sender, Panel)
            Image_Click(GetPictureBox(thisPanel), e)
        End If
    End Sub

    Protected Sub SelectedIndexChange(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is PictureBox Then
            If iSelectedIndex > -1 Then
                Me.SetPictureBoxSelected(Me.GetPictureBox(iSelectedIndex), False)
            End If
            Dim pb As PictureBox = CType(sender, PictureBox)
            Me.SetPictureBoxSelected(pb, True)
            ' The picture box name is its index, assigned in AddPicture.
            iSelectedIndex = CType(pb.Name, Integer)
            ' The label's Tag holds the full image path given to AddPicture.
            sSelectedImageLocation = CType(Me.GetLabel(pb).Tag, String)
            RaiseEvent SelectedIndexChanged(Me, e)
        End If
    End Sub


    ''' <summary>
    ''' Workers are aborted and then joined before any control is touched, so no thread can assign
    ''' an image to a box being disposed. Waiting on the event then keeps the bulk loader from
    ''' walking the controls while they are removed.
    ''' </summary>
    Public Sub RemoveAllPictures()

        Dim i As Integer
        For i = 1 To thrdCollection.Count Step 1
            If thrdCollection.Item(i) IsNot Nothing Then
                If TypeOf thrdCollection.Item(i) Is Threading.Thread Then
                    CType(thrdCollection.Item(i), Threading.Thread).Abort()
                End If
            End If
        Next
        For i = 1 To thrdCollection.Count Step 1
            If thrdCollection.Item(i) IsNot Nothing Then
                If TypeOf thrdCollection.Item(i) Is Threading.Thread Then
                    CType(thrdCollection.Item(i), Threading.Thread).Join()
                End If
            End If
        Next
        thrdCollection.Clear()

        Try
            LoadThumbnails.WaitOne()
            ' Copied into an array first because the collection is cleared before the loop
            ' disposes each control. With no controls, the bound is -1 and the array is empty.
            Dim oldControls(Me.FilmstripPanel.Controls.Count - 1) As Control
            Me.FilmstripPanel.Controls.CopyTo(oldControls, 0)
            Me.FilmstripPanel.Controls.Clear()
            For Each oldControl As Control In oldControls
                ' Only panels have children. Each picture box's Image is disposed explicitly,
                ' because disposing a PictureBox does not dispose its Image.
                For Each child As Control In oldControl.Controls
                    If TypeOf child Is PictureBox AndAlso CType(child, PictureBox).Image IsNot Nothing Then
                        CType(child, PictureBox).Image.Dispose()
                    End If
                Next
                oldControl.Dispose()
            Next
            ' Resets numbering and position so the next AddPicture starts again at index 0 on the
            ' left.
            pictureBoxNumber = 0
            pictureBoxOffset = Me.FilmstripPanel.Padding.Right
            iSelectedIndex = -1
            sSelectedImageLocation = String.Empty
        Catch ex As Exception

        Finally
            ' Signals even after a failure, so later loads are not blocked forever.
            LoadThumbnails.Set()
        End Try
    End Sub

    ''' <summary>
    ''' Abort callback required by GetThumbnailImage. Returning False means generation is never
    ''' cancelled.
    ''' </summary>
    Private Function ThumbnailCallback() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Builds one tile: a panel holding a docked picture box, with a caption label beneath it. The
    ''' tile is placed at pictureBoxOffset and numbered with pictureBoxNumber. It returns True
    ''' whenever it completes.
    ''' </summary>
    Public Function AddPicture(ByVal ImagePath As String, ByVal LoadThumbNail As Boolean) As Boolean
        Dim NewFilmstripPanel As New Panel
        Dim NewFilmStripPictureBox As New PictureBox
        Dim NewFilmStripLabel As New Label
        Dim newthreadInstance As Threading.Thread
        ' The caption is the last backslash-separated segment. "C:\pics\a.jpg" gives "a.jpg", and
        ' a path with no backslash is used whole.
        folderparts = ImagePath.Split("\"c)

        NewFilmstripPanel.Name = "Panel" & pictureBoxNumber
        NewFilmstripPanel.BackColor = Color.White
        NewFilmstripPanel.Padding = New Padding(4)
        NewFilmstripPanel.Margin = New Padding(0, 0, 1, 0)
        NewFilmstripPanel.Controls.Add(NewFilmStripPictureBox)

        NewFilmStripPictureBox.Name = pictureBoxNumber.ToString()
        NewFilmStripPictureBox.Dock = DockStyle.Fill
        NewFilmStripPictureBox.BackColor = Color.White
        NewFilmStripPictureBox.SizeMode = PictureBoxSizeMode.CenterImage
        NewFilmStripPictureBox.WaitOnLoad = False


        NewFilmStripLabel.Text = folderparts(folderparts.GetLength(0) - 1)
        NewFilmStripLabel.Margin = New Padding(0, 1, 0, 0)
        NewFilmStripLabel.TextAlign = ContentAlignment.MiddleCenter
        NewFilmStripLabel.Padding = New Padding(0, 0, 0, 2)
        NewFilmStripLabel.Font = New Font("Tahoma", NewFilmStripLabel.Font.Size)
        NewFilmStripLabel.Name = "Label" & pictureBoxNumber

        NewFilmStripLabel.Tag = ImagePath
        NewFilmStripLabel.AutoEllipsis = True

        iPictureBoxWidth = 0
        iPictureBoxHeight = 0

        ' Square tiles sized from the control's height. Example: height 150, label height 23,
        ' scroll bar 17, top padding 4 gives 106 x 106. The label height used here is taken before
        ' the label is resized below.
        iPictureBoxHeight = Me.Height - (NewFilmStripLabel.Height + SystemInformation.HorizontalScrollBarHeight + Me.FilmstripPanel.Padding.Top)
        iPictureBoxWidth = iPictureBoxHeight
        NewFilmstripPanel.Size = New Size(iPictureBoxWidth, iPictureBoxHeight)

        NewFilmstripPanel.Location = New Point(pictureBoxOffset, Me.FilmstripPanel.Padding.Top)
        ' The caption sits directly under the panel, separated by its 1-pixel top margin.
        NewFilmStripLabel.Location = New Point(pictureBoxOffset, NewFilmstripPanel.Location.Y + NewFilmstripPanel.Height + NewFilmStripLabel.Margin.Top)
        NewFilmStripLabel.Size = New Size(iPictureBoxWidth, NewFilmStripLabel.Font.Height + NewFilmStripLabel.Padding.Bottom + 1)

        ' Example: offset 4 with width 106 becomes 4 + 106 + 1 = 111 for the next tile.
        pictureBoxOffset = pictureBoxOffset + iPictureBoxWidth + NewFilmstripPanel.Margin.Right

        AddHandler NewFilmstripPanel.Click, AddressOf Panel_Click
        AddHandler NewFilmStripPictureBox.Click, AddressOf Image_Click
        AddHandler NewFilmStripLabel.Click, AddressOf Label_Click

        ' Panel and label are both direct children of FilmstripPanel, while the picture box lives
        ' inside the panel. The lookups search accordingly.
        FilmstripPanel.Controls.Add(NewFilmstripPanel)
        FilmstripPanel.Controls.Add(NewFilmStripLabel)

        ' Incremented only after every name has used the current value.
        pictureBoxNumber += 1

        ' When True, each picture gets its own background thread running LoadPictureBox with the
        ' new picture box as argument. The thread is tracked so a later removal or bulk load can
        ' abort and join it. When False, the box stays empty until LoadThumbnailsAsync fills it.
        If LoadThumbNail Then
            newthreadInstance = New Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf LoadPictureBox))
            thrdCollection.Add(newthreadInstance)
            newthreadInstance.IsBackground = True
            newthreadInstance.Start(NewFilmStripPictureBox)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Any failure, including a Nothing argument, yields Nothing.
    ''' </summary>
    Private Function GetLabel(ByVal pb As PictureBox) As Label
        Try
            Return CType(Me.FilmstripPanel.Controls.Item("Label" + pb.Name), Label)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function GetPanel(ByVal pb As PictureBox) As Panel
        Try
            Return CType(Me.FilmstripPanel.Controls.Item("Panel" + pb.Name), Panel)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Finds the panel "Panel" &amp; index and then the child named index. If the panel is absent,
    ''' the access throws and the Catch returns Nothing.
    ''' </summary>
    Private Function GetPictureBox(ByVal index As Integer) As PictureBox
        Try
            Return CType(Me.FilmstripPanel.Controls.Item("Panel" + CType(index, String)).Controls.Item(CType(index, String)), PictureBox)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function GetPictureBox(ByVal lbl As Label) As PictureBox
        ' Strips the "Label" prefix, so "Label12" gives "12". A non-numeric remainder returns
        ' Nothing.
        Dim index As String = Mid(lbl.Name, Len("Label") + 1)
        If IsNumeric(index) Then
            Return CType(Me.FilmstripPanel.Controls.Item("Panel" + index).Controls.Item(index), PictureBox)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same prefix stripping as the label overload, but it searches inside the given panel
    ''' directly.
    ''' </summary>
    Private Function GetPictureBox(ByVal pnl As Panel) As PictureBox
        Dim index As String = Mid(pnl.Name, Len("Panel") + 1)
        If IsNumeric(index) Then
            Return CType(pnl.Controls.Item(index), PictureBox)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads only the dimensions, with image-data validation turned off. It returns 0 x 0 on any
    ''' failure, and the stream and image are released in Finally either way.
    ''' </summary>
    Private Function GetImageSize(ByVal ImageFileName As String) As Size
        Dim imgFile As IO.FileStream = Nothing
        Dim imgTest As Image = Nothing


        GetImageSize = New Drawing.Size(0, 0)
        Try
            imgFile = New IO.FileStream(ImageFileName, IO.FileMode.Open, IO.FileAccess.Read)
            imgTest = Image.FromStream(imgFile, False, False)

            GetImageSize = New Size(imgTest.Width, imgTest.Height)


        Catch ex As Exception
        Finally
            If imgFile IsNot Nothing Then
                imgFile.Close()
                imgFile.Dispose()
            End If
            If imgTest IsNot Nothing Then
                imgTest.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' GetThumbnailImage returns a new image, so the source image and stream can be disposed in
    ''' Finally after the Return value is built. It returns Nothing on any failure.
    ''' </summary>
    Private Function GetThumbNailImage(ByVal ImageFileName As String, ByVal thumbWidth As Integer, ByVal thumbHeight As Integer) As Image
        Dim imgFile As IO.FileStream = Nothing
        Dim imgTest As Image = Nothing
        Dim gtia As New Image.GetThumbnailImageAbort(AddressOf ThumbnailCallback)
        Try
            imgFile = New IO.FileStream(ImageFileName, IO.FileMode.Open, IO.FileAccess.Read)
            imgTest = Image.FromStream(imgFile, False, False)
            Return imgTest.GetThumbnailImage(thumbWidth, thumbHeight, gtia, IntPtr.Zero)

        Catch ex As Exception
            Return Nothing
        Finally
            If imgFile IsNot Nothing Then
                imgFile.Close()
                imgFile.Dispose()
            End If
            If imgTest IsNot Nothing Then
                imgTest.Dispose()
            End If
        End Try
    End Function


    ''' <summary>
    ''' Matches the PictureBoxImageMethod signature. Any error from the assignment is swallowed.
    ''' </summary>
    Private Sub SetPictureBoxImage(ByVal pb As PictureBox, ByVal img As Image)
        Try
            pb.Image = img
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The index must name an existing tile. Otherwise both lookups give Nothing and reading Tag
    ''' throws.
    ''' </summary>
    Public Function GetImageLocation(ByVal index As Integer) As String
        Return CType(GetLabel(GetPictureBox(index)).Tag, String)
    End Function

    ''' <summary>
    ''' Aborts every live worker, joins all of them, then starts one background thread that fills
    ''' the remaining empty boxes. Errors from the cancel step are shown in a message box.
    ''' </summary>
    Public Sub LoadThumbnailsAsync()
        Try
            Dim i As Integer
            'Cancel Thread if already running
            Dim t As Threading.Thread
            For i = 1 To thrdCollection.Count Step 1
                If thrdCollection.Item(i) IsNot Nothing Then
                    If TypeOf thrdCollection.Item(i) Is Threading.Thread Then
                        t = CType(thrdCollection.Item(i), Threading.Thread)
                        If t.IsAlive Then
                            CType(thrdCollection.Item(i), Threading.Thread).Abort()
                        End If
                    End If
                End If
            Next
            For i = 1 To thrdCollection.Count Step 1
                If thrdCollection.Item(i) IsNot Nothing Then
                    If TypeOf thrdCollection.Item(i) Is Threading.Thread Then
                        CType(thrdCollection.Item(i), Threading.Thread).Join()
                    End If
                End If
            Next
            thrdCollection.Clear()

            thrdLoadThumbNails = New Threading.Thread(New Threading.ThreadStart(AddressOf LoadThumbnailsAsyncHelper))
            thrdCollection.Add(thrdLoadThumbNails)
            Try
                thrdLoadThumbNails.IsBackground = True
                thrdLoadThumbNails.Start()
            Catch ex As Exception

            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub LoadThumbnailsAsyncHelper()
        Dim i As Integer
        Dim pb As PictureBox
        ' The delegate is built but LoadPictureBox is called directly in the loop.
        Dim d As New DelegateSub(AddressOf Me.LoadPictureBox)
        Dim tae As Threading.ThreadAbortException
        Try
            ' Waits on the gate so the walk never overlaps RemoveAllPictures clearing the
            ' controls.
            LoadThumbnails.WaitOne()
            For i = 0 To pictureBoxNumber - 1 Step 1
                pb = Me.GetPictureBox(i)
                If pb IsNot Nothing Then
                    ' Boxes that already have an image are skipped, so rerunning only fills gaps.
                    If pb.Image Is Nothing Then
                        LoadPictureBox(pb)
                    End If
                End If
                ' Yields the rest of the time slice between tiles.
                Threading.Thread.Sleep(0)
            Next
        Catch ex As Threading.ThreadAbortException
            tae = ex
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            LoadThumbnails.Set()
        End Try
    End Sub

    ''' <summary>
    ''' Counts the tiles added since the last RemoveAllPictures, which is also the next index to be
    ''' assigned.
    ''' </summary>
    Public ReadOnly Property PictureCount() As Integer
        Get
            Return pictureBoxNumber
        End Get
    End Property

End Class
