Partial Public Class PictureFilmstrip

    ''' <summary>
    ''' Loads the thumbnail of one picture box (the param) from the path kept in its label's Tag.
    ''' It runs off the UI thread: in a thread of its own started by AddPicture, or in the loop of
    ''' LoadThumbnailsAsync. The image and the tooltip therefore reach the controls through
    ''' BeginInvoke, never Invoke: RemoveAllPictures joins the loop's thread on the UI thread, and
    ''' an Invoke waiting for that thread would never return.
    ''' </summary>
    Private Sub LoadPictureBox(ByVal param As Object)
        Dim pb As PictureBox
        Dim thisLabel As Label
        Dim sImagePath As String
        Dim imgSize As Size
        Dim dScale As Double
        Dim imgThumb As Image
        Dim dtTaken As Date
        Dim sCaption As String

        Try
            If Not TypeOf param Is PictureBox Then Exit Sub
            pb = CType(param, PictureBox)
            thisLabel = GetLabel(pb)
            If thisLabel Is Nothing Then Exit Sub
            sImagePath = CType(thisLabel.Tag, String)

            ' One thumbnail is read at a time, however many threads AddPicture has started.
            SyncLock LoadThumbNailsLock
                imgSize = GetImageSize(sImagePath)
                If imgSize.Width = 0 Or imgSize.Height = 0 Then Exit Sub

                ' The thumbnail fits the tile and keeps the photo's aspect; a photo smaller than
                ' the tile keeps its own size. Example: 4000 x 3000 in a 102 x 102 tile gives
                ' 102 x 76.
                dScale = Math.Min(pb.ClientSize.Width / imgSize.Width, pb.ClientSize.Height / imgSize.Height)
                If dScale > 1 Then dScale = 1
                imgThumb = GetThumbNailImage(sImagePath, Math.Max(1, CInt(imgSize.Width * dScale)), Math.Max(1, CInt(imgSize.Height * dScale)))
                dtTaken = Trackstick_IO.EXIF.GetDateTime(sImagePath)
            End SyncLock
            If imgThumb Is Nothing Then Exit Sub

            ' The tooltip names the file and, when the photo holds one, the date it was taken.
            sCaption = IO.Path.GetFileName(sImagePath)
            If dtTaken <> New Date(1900, 1, 1) Then sCaption &= vbCrLf & dtTaken.ToString(sDateTimeFormat)

            If Me.IsHandleCreated Then
                Me.BeginInvoke(New PictureBoxImageMethod(AddressOf SetPictureBoxImage), pb, imgThumb)
                Me.BeginInvoke(New SetToolTipDelegate(AddressOf SetToolTip), pb, sCaption)
            Else
                ' With no window yet there is no UI thread to hand over to.
                SetPictureBoxImage(pb, imgThumb)
                SetToolTip(pb, sCaption)
            End If
        Catch ex As Exception
            ' A picture that cannot be read keeps an empty tile. An abort from RemoveAllPictures
            ' or LoadThumbnailsAsync goes on after this Catch.
        End Try
    End Sub

    Private Sub SetToolTip(ByVal control As Control, ByVal caption As String)
        Try
            ToolTip1.SetToolTip(control, caption)
        Catch ex As Exception

        End Try
    End Sub

End Class
