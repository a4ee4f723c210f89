Imports System.Drawing
Imports System.Windows.Forms
Imports Xunit
Imports ZalreRia

Public Class PictureControlTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own random folder and host
    ''' form.
    ''' </summary>
    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private ReadOnly photos As New List(Of String)
    Private ReadOnly host As New Form With {.Size = New Size(500, 500)}

    ''' <summary>
    ''' Three 400 x 200 JPEGs in a temporary folder.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory(folder)
        For Each name As String In {"a.jpg", "b.jpg", "c.jpg"}
            ' A solid 400 x 200 fill gives the 2:1 aspect the thumbnail test checks.
            Using bmp As New Bitmap(400, 200), g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.SteelBlue)
                photos.Add(IO.Path.Combine(folder, name))
                bmp.Save(photos.Last, Imaging.ImageFormat.Jpeg)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test. It disposes the form and its controls, then deletes the
    ''' folder and the photos in it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        host.Dispose()
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Shows the control on the form and adds the three photos, as the viewer's loaders do.
    ''' </summary>
    Private Function Shown(Of T As PictureFilmstrip)(ctl As T) As T
        host.Controls.Add(ctl)
        host.Show()
        ' Lets the form finish showing before the pictures are added.
        Application.DoEvents()
        For Each p As String In photos
            ctl.AddPicture(p, False)
        Next
        Return ctl
    End Function

    <Fact>
    Public Sub FilmstripHoldsThePicturesAndSelectedIndexMovesTheSelection()
        Dim strip As PictureFilmstrip = Shown(New PictureFilmstrip With {.Size = New Size(400, 150)})
        Dim changes As Integer = 0
        AddHandler strip.SelectedIndexChanged, Sub() changes += 1

        ' 5 is out of range with three pictures. The asserts show it leaves the selection at 2 and
        ' raises no second event.
        strip.SelectedIndex = 2
        strip.SelectedIndex = 5
        Assert.Equal(3, strip.PictureCount)
        Assert.Equal(2, strip.SelectedIndex)
        Assert.Equal(photos(2), strip.SelectedImageLocation)
        Assert.Equal(1, changes)

        ' Once emptied, the strip reports index -1 and an empty location.
        strip.RemoveAllPictures()
        Assert.Equal(-1, strip.SelectedIndex)
        Assert.Equal("", strip.SelectedImageLocation)
    End Sub

    <Fact>
    Public Sub ThumbnailPanelLaysTheTilesInRowsAndMovesDownByAColumnCount()
        Dim grid As ThumbnailPanel = Shown(New ThumbnailPanel With {.Size = New Size(300, 400)})
        Dim changes As Integer = 0
        AddHandler grid.SelectedIndexChanged, Sub() changes += 1

        ' A 300-wide panel fits two tiles in each row.
        Assert.Equal(2, grid.GetColumnCount())
        ' Tiles are named "Panel" plus their index, and the search includes nested controls.
        Dim tile0 As Control = grid.Controls.Find("Panel0", True)(0)
        Dim tile2 As Control = grid.Controls.Find("Panel2", True)(0)
        ' Tile 2 starts the second row: it is level with tile 0 and lies below tile 0's label.
        Assert.Equal(tile0.Left, tile2.Left)
        Assert.True(tile2.Top > grid.Controls.Find("Label0", True)(0).Bottom)

        grid.SelectedIndex = 0
        ' Moving down one row adds the column count: 0 + 2 = 2. Each of the two sets changes the
        ' index, so two events fire.
        grid.SelectedIndex += grid.GetColumnCount()
        Assert.Equal(3, grid.PictureCount)
        Assert.Equal(2, grid.SelectedIndex)
        Assert.Equal(photos(2), grid.SelectedImageLocation)
        Assert.Equal(2, changes)
    End Sub

    <Fact>
    Public Sub LoadThumbnailsAsyncFitsEachPhotoInItsTileKeepingTheAspect()
        Dim grid As ThumbnailPanel = Shown(New ThumbnailPanel With {.Size = New Size(300, 400)})
        ' The picture boxes are named "0", "1" and "2".
        Dim boxes As PictureBox() = {0, 1, 2}.Select(Function(i) DirectCast(grid.Controls.Find(CStr(i), True)(0), PictureBox)).ToArray()

        grid.LoadThumbnailsAsync()
        Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        ' Polls for up to 20 s, pumping messages so work posted back to the form can run.
        Do While boxes.Any(Function(b) b.Image Is Nothing) AndAlso watch.Elapsed.TotalSeconds < 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop

        For Each box As PictureBox In boxes
            Assert.NotNull(box.Image)
            ' Fitting 400 x 200 into the box width keeps 2:1, so the height is half the width.
            Assert.Equal(box.ClientSize.Width, box.Image.Width)
            Assert.Equal(box.ClientSize.Width \ 2, box.Image.Height)
        Next
        grid.RemoveAllPictures()
        Assert.Equal(0, grid.PictureCount)
    End Sub

    ''' <summary>
    ''' The photo viewer as the locations window opens it: Next pressed twice in a row shows the
    ''' third photo, and Enter in the zoom box of Thumbnail View, which has no picture box to zoom,
    ''' leaves the typed zoom as it is.
    ''' </summary>
    <Fact>
    Public Sub PhotoViewerStepsThroughThePhotosAndTakesTheZoomBoxInThumbnailView()
        Dim locations As New Trackstick_IO.TrackstickLocations
        ' One location with all three photos attached, so the viewer lists all three.
        locations.Add(Record(1, New Date(2008, 6, 28, 14, 5, 0), 45.5, -75.5), False)
        locations(0).PhotoPaths.AddRange(photos)
        Using viewer As New LorriNor.FormPhotoViewer(locations, locations, False)
            viewer.Show()
            Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
            ' Waits until all three rows are listed, the image view tab is enabled and both
            ' loaders are idle, or until 20 s have passed.
            Do While (viewer.dgvPhotos.Rows.Count < 3 OrElse Not viewer.tabImageView.Enabled OrElse viewer.FilmstripViewLoader.IsBusy OrElse viewer.ThumbnailViewLoader.IsBusy) AndAlso watch.Elapsed.TotalSeconds < 20
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop

            ' Two presses go from the first photo to the third. The single view keeps the shown
            ' path in its Tag.
            viewer.btnSingleViewNext.PerformClick()
            viewer.btnSingleViewNext.PerformClick()
            Assert.Equal(photos(2), viewer.picSingleView.Tag)

            viewer.tabImageView.SelectedTab = viewer.tpgThumbnailView
            viewer.ToolStripComboBoxZoom.Text = "200"
            ' OnKeyPress is protected, so reflection calls it directly with Enter (character 13),
            ' as if the key had been typed.
            GetType(ToolStripControlHost).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(viewer.ToolStripComboBoxZoom, {New KeyPressEventArgs(ChrW(13))})
            Assert.Equal("200", viewer.ToolStripComboBoxZoom.Text)
            viewer.Close()
        End Using
    End Sub

End Class
