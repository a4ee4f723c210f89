Imports System.ComponentModel
Imports Trackstick_IO
Imports FlickrNet

Partial Public Class FormLocations
    Inherits System.Windows.Forms.Form

#Region "Browse and geotag photos"

    ''' <summary>
    ''' The locations the window shows (GetExportDataSource) in one collection: the filtered locations
    ''' of the All tab, or the locations of the tracks, routes or dates shown.
    ''' </summary>
    Private Function GetShownLocations() As TrackstickLocations
        ' GetExportDataSource gives either one TrackstickLocations, which is returned as it
        ' stands, or an enumerable of TrackstickLocations lists, which are merged into a new
        ' collection.
        Dim oShown As Object = GetExportDataSource()
        If TypeOf oShown Is TrackstickLocations Then Return CType(oShown, TrackstickLocations)
        Dim tlShown As New TrackstickLocations
        ' The merged collection takes the metadata of Locations before any location is added.
        tlShown.CopyMetaData(Locations)
        If oShown IsNot Nothing Then
            ' The For Each casts each item to TrackstickLocations, so an item of any other type
            ' throws InvalidCastException here.
            For Each tlList As TrackstickLocations In CType(oShown, IEnumerable)
                For i As Integer = 0 To tlList.Count - 1
                    tlShown.Add(tlList(i), False)
                Next
            Next
        End If
        ' When GetExportDataSource gives Nothing, the result is an empty collection carrying only
        ' the metadata.
        Return tlShown
    End Function

    ''' <summary>
    ''' Opens the photo viewer on the photos of all locations and of the locations shown.
    ''' </summary>
    Private Sub btnBrowsePhotos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowsePhotos.Click
        ' The viewer receives both the full set and the shown subset, together with the course
        ' preference.
        Dim frmPhotoViewer As New FormPhotoViewer(Locations, GetShownLocations(), FormPreferences.CourseVisible)
        ' The tray context menu is off while the modal viewer is open and is turned back on once
        ' it has closed.
        SystemTrayContextMenuEnabled(False)
        frmPhotoViewer.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when closed, so it is disposed here.
        frmPhotoViewer.Dispose()
        SystemTrayContextMenuEnabled(True)
    End Sub

    ''' <summary>
    ''' Asks how to geotag (FormGeotag) the photos of all locations or of the locations shown, and
    ''' geotags them in the background.
    ''' </summary>
    Private Sub btnGeotagPhotos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGeotagPhotos.Click
        ' Both sets are narrowed to locations that carry photos. Only the full set is checked
        ' here. The shown subset may be empty, and that is caught after the dialog, once the user
        ' has picked it.
        Dim AllPhotosLocations As TrackstickLocations = Locations.GetPhotoLocations()
        Dim FilteredPhotosLocations As TrackstickLocations = GetShownLocations().GetPhotoLocations()
        ' This is checked before the dialog opens, so nothing is asked when no location holds a
        ' photo.
        If AllPhotosLocations.Count < 1 Then
            MsgBox("No photo(s) have any location information to geotag.", _
                   MsgBoxStyle.ApplicationModal Or MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If

        ' The photo sizes of both sets are given to the dialog before it opens.
        frmGeotag.AllPhotosBytes = AllPhotosLocations.GetPhotosSizeBytes
        frmGeotag.FilteredPhotosBytes = FilteredPhotosLocations.GetPhotosSizeBytes
        ' Here the photos of the filtered locations can be chosen instead of all.
        frmGeotag.tblGeotag.Visible = True
        frmGeotag.ShowDialog(Me)
        ' The dialog's Result property, not the value ShowDialog returns, decides whether to go
        ' on. Any answer but OK leaves this method before any location is changed.
        If frmGeotag.Result <> DialogResult.OK Then Exit Sub

        Dim GeotagLocations As TrackstickLocations
        ' The option picked in the dialog chooses between the two sets computed above.
        If frmGeotag.optAllMatchedPhotos.Checked Then
            GeotagLocations = AllPhotosLocations
        Else
            GeotagLocations = FilteredPhotosLocations
        End If
        ' Without the direction preference the photos get no direction.
        If Not FormPreferences.PhotoSetDirection Then
            ' Each location of the chosen set has its Course set to INVALID_COURSE before the
            ' worker starts.
            For i As Integer = 0 To GeotagLocations.Count - 1
                GeotagLocations(i).Course = TrackstickLocation.INVALID_COURSE
            Next
        End If

        ' The three safety options map to the Flickr levels. With none checked, the variable gets
        ' Nothing, which is the enum's default value.
        Dim safety_level As FlickrNet.SafetyLevel
        If frmGeotag.optSafe.Checked Then
            safety_level = FlickrNet.SafetyLevel.Safe
        ElseIf frmGeotag.optModerate.Checked Then
            safety_level = FlickrNet.SafetyLevel.Moderate
        ElseIf frmGeotag.optRestricted.Checked Then
            safety_level = FlickrNet.SafetyLevel.Restricted
        Else
            safety_level = Nothing
        End If
        Dim hidden_level As FlickrNet.HiddenFromSearch = _
            IIf(frmGeotag.chkHidePhotosFromPublicSearches.Checked, FlickrNet.HiddenFromSearch.Hidden, FlickrNet.HiddenFromSearch.Visible)

        ' The progress maximum counts photo names, not locations, because one location can hold
        ' several photos. For example, 3 locations with 2, 1 and 4 photos give a maximum of 7.
        Dim PhotoCount As Integer = GeotagLocations.GetPhotoNames.Count
        ' When the filtered set was chosen, it can hold no photos even though the full set does.
        ' That case ends here.
        If PhotoCount < 1 Then
            MsgBox("There are no photos matching the currently filtered locations.", MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If
        ' The status window is given the GeotagPhotos worker. It is shown and refreshed before the
        ' worker starts.
        statusForm = New FormStatus(Me.MdiParent, "Geotagging photos...", GeotagPhotos)
        statusForm.sprgProgress.Value = 0
        statusForm.sprgProgress.Maximum = PhotoCount
        statusForm.BringToFront()
        statusForm.Show()
        statusForm.Activate()
        statusForm.Refresh()
        SystemTrayContextMenuEnabled(False)
        ' The wait cursor and the disabled tray menu stay in place until RunWorkerCompleted
        ' restores them.
        Me.Cursor = Cursors.WaitCursor

        ' The slots are those of FormPhotoProperties.InitializeGeotagging: 0 locations, 1 output
        ' folder, 2 set-direction flag, 3 all-matched-photos flag, 4 upload flag, 5 to 14 Flickr
        ' settings, 15 watermark flag, 16 watermark-at-bottom flag.
        Dim args() As Object = {GeotagLocations, New IO.DirectoryInfo(frmGeotag.txtOutputDirectory.Text), _
            FormPreferences.PhotoSetDirection, frmGeotag.optAllMatchedPhotos.Checked, _
            frmGeotag.chkUploadToFlickr.Checked, frmGeotag.optPrivacyPublic.Checked, frmGeotag.chkFamily.Checked, _
            frmGeotag.chkFriends.Checked, FlickrNet.ContentType.Photo, safety_level, hidden_level, _
            frmGeotag.FlickrPhotosetID, frmGeotag.FlickrSetName, frmGeotag.FlickrSetDescription, frmGeotag.FlickrResizePixels, _
            frmGeotag.chkWatermarkPhoto.Checked, frmGeotag.optWatermarkBottom.Checked}
        ' DoWork and UploadPhoto read this array only by the slot numbers above, so the order of
        ' the slots must match theirs.
        GeotagPhotos.RunWorkerAsync(args)
    End Sub

    ''' <summary>
    ''' Writes a geotagged copy of each photo of the locations in args(0) into the output folder and
    ''' uploads it to Flickr when asked, as FormPhotoProperties does. No UI work on this thread: a
    ''' failure is asked about (Abort, Retry, Ignore) through SharedMainThreadMessageBox. Result is
    ''' the number of photos geotagged; nothing when cancelled.
    ''' </summary>
    Private Sub GeotagPhotos_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles GeotagPhotos.DoWork
        Dim args() As Object = CType(e.Argument, Object())
        Dim tblTrackstickLocations As TrackstickLocations = DirectCast(args(0), TrackstickLocations)
        Dim dirOutput As IO.DirectoryInfo = DirectCast(args(1), IO.DirectoryInfo)
        ' DoWork itself reads slots 0, 1, 4, 11 and 15. UploadPhoto reads slots 5 to 7 and 12 to
        ' 14.
        Dim bUploadPhotosToFlickr As Boolean = CBool(args(4))
        Dim bWatermarkLocation As Boolean = CBool(args(15))
        Dim iNumberPhotosGeotagged As Integer = 0
        Dim sFlickrAuthToken As String = ""
        ' The set id starts as the photoset chosen in the dialog and is replaced by each return of
        ' UploadPhoto. A set created for the first photo is therefore reused for the photos after
        ' it.
        Dim sFlickrSetID As String = CStr(args(11))
        Dim fiPhoto As IO.FileInfo = Nothing

        ' RunWorkerCompleted reads these four collections after the run. Clearing them here drops
        ' the results of any earlier run.
        GeotagErrorPhoto_Photo.Clear()
        GeotagErrorPhoto_GeotagErrorMessage.Clear()
        UploadErrorPhoto_Photo.Clear()
        UploadErrorPhoto_UploadErrorMessage.Clear()

        ' The entry for the current Flickr user is split on tabs, and its third field is the auth
        ' token. For example, "a<tab>b<tab>c" gives "c". The entry is read only when uploading.
        If bUploadPhotosToFlickr Then sFlickrAuthToken = CStr(FormPreferences.FlickrUsers(FormPreferences.FlickrUser)).Split(CChar(vbTab))(2)

        ' The logo watermark of the preferences, from <exe>\images\GE images\GELogo.png.
        Dim imgWatermark As Image = Nothing
        ' The logo image is loaded once for all photos. With "optDoNotWatermark" it stays Nothing.
        If FormPreferences.WatermarkLogoWhenGeotagging <> "optDoNotWatermark" Then imgWatermark = Image.FromFile(IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "images", "GE images", "GELogo.png"))
        Dim logoWatermarkPosition As EXIF.LogoWatermarkPosition
        ' Any value not listed here, "optDoNotWatermark" included, maps to BottomRight.
        Select Case FormPreferences.WatermarkLogoWhenGeotagging
            Case "optWatermarkLogoBottomLeft" : logoWatermarkPosition = EXIF.LogoWatermarkPosition.BottomLeft
            Case "optWatermarkLogoTopLeft" : logoWatermarkPosition = EXIF.LogoWatermarkPosition.TopLeft
            Case "optWatermarkLogoTopRight" : logoWatermarkPosition = EXIF.LogoWatermarkPosition.TopRight
            Case Else : logoWatermarkPosition = EXIF.LogoWatermarkPosition.BottomRight
        End Select

        ' The index i counts photos, not attempts, so a retried photo reports the same index
        ' again.
        Dim i As Integer = 0
        ' These counters are form fields. An upload count of -1 marks that no upload has started
        ' yet.
        iGeotaggedPhotoCount = 0
        iUploadedPhotoCount = -1
        For Each sPhotoPath As String In tblTrackstickLocations.GetPhotoNames
            Dim currentLocation As TrackstickLocation = Nothing
            ' Each photo is matched to the first location whose PhotoPaths contains it. If no
            ' location matches, currentLocation stays Nothing.
            For iLocation As Integer = 0 To tblTrackstickLocations.Count - 1
                If tblTrackstickLocations(iLocation).PhotoPaths.Contains(sPhotoPath) Then currentLocation = tblTrackstickLocations(iLocation) : Exit For
            Next
            ' The loop repeats only when the user answers Retry. Setting OK before each attempt
            ' ends the loop on success, and an Ignore answer ends it after a failure.
            Dim fDialogResult As DialogResult = DialogResult.Retry
            While fDialogResult = DialogResult.Retry
                ' Cancellation is checked before each attempt. Leaving by Exit Sub sets no Result,
                ' so completion shows no summary.
                If GeotagPhotos.CancellationPending Then Exit Sub
                fDialogResult = DialogResult.OK
                Try
                    fiPhoto = New IO.FileInfo(sPhotoPath)
                    Me.sGeotaggingPhotoName = fiPhoto.Name
                    ' The photo name is stored before the report so that ProgressChanged shows
                    ' this photo's name. The progress value carries the photo index, not a
                    ' percentage.
                    GeotagPhotos.ReportProgress(i)
                    If Not IO.Directory.Exists(dirOutput.FullName) Then IO.Directory.CreateDirectory(dirOutput.FullName)
                    Dim sOutputFileName As String = IO.Path.Combine(dirOutput.FullName, fiPhoto.Name)
                    EXIF.SetGPSAttributes(sPhotoPath, sOutputFileName, currentLocation, False, False, imgWatermark, _
                                          IIf(bWatermarkLocation, EXIF.LocationWatermarkPosition.BottomCenter, EXIF.LocationWatermarkPosition.None), _
                                          logoWatermarkPosition)
                    iNumberPhotosGeotagged += 1
                    iGeotaggedPhotoCount += 1
                    ' A photo that failed before and then succeeded on Retry is taken off both
                    ' error lists, which are keyed by its full path.
                    If GeotagErrorPhoto_Photo.Contains(fiPhoto.FullName) Then GeotagErrorPhoto_Photo.Remove(fiPhoto.FullName)
                    If GeotagErrorPhoto_GeotagErrorMessage.Contains(fiPhoto.FullName) Then GeotagErrorPhoto_GeotagErrorMessage.Remove(fiPhoto.FullName)
                    If bUploadPhotosToFlickr Then
                        ' The upload count moves from -1 to 0 only when the first upload begins.
                        If iUploadedPhotoCount = -1 Then iUploadedPhotoCount = 0
                        ' The second report of the same value shows the uploading text.
                        GeotagPhotos.ReportProgress(i)
                        sFlickrSetID = UploadPhoto(sOutputFileName, fiPhoto, args, sFlickrAuthToken, sFlickrSetID)
                        ' A return of Nothing means the user chose Abort during the upload. The
                        ' run ends with the count reached so far.
                        If sFlickrSetID Is Nothing Then e.Result = iNumberPhotosGeotagged : Exit Sub
                    End If
                Catch ex As Exception
                    ' Collection.Add throws on a duplicate key, so any old entry is removed first.
                    ' Each photo keeps only its latest message.
                    If GeotagErrorPhoto_Photo.Contains(fiPhoto.FullName) Then GeotagErrorPhoto_Photo.Remove(fiPhoto.FullName)
                    GeotagErrorPhoto_Photo.Add(fiPhoto.FullName, fiPhoto.FullName)
                    If GeotagErrorPhoto_GeotagErrorMessage.Contains(fiPhoto.FullName) Then GeotagErrorPhoto_GeotagErrorMessage.Remove(fiPhoto.FullName)
                    GeotagErrorPhoto_GeotagErrorMessage.Add(ex.Message, fiPhoto.FullName)
                    ' Once cancellation is pending, the run ends without asking the user.
                    If GeotagPhotos.CancellationPending Then Exit Sub
                    ' The worker thread asks the user through SharedMainThreadMessageBox. Retry
                    ' repeats this photo, Ignore moves on to the next one, and Abort ends the run.
                    fDialogResult = SharedMainThreadMessageBox(Me.MdiParent, "Could not geotag the following photo: " & vbCrLf & vbCrLf & fiPhoto.FullName & vbCrLf & vbCrLf & ex.Message, _
                                                               My.Application.Info.ProductName, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Exclamation)
                    If fDialogResult = DialogResult.Abort Then e.Result = iNumberPhotosGeotagged : Exit Sub
                End Try
            End While
            ' The index advances once per photo, after any retries.
            i += 1
        Next
        ' After a full pass the result can be less than the photo count, because photos the user
        ' chose to Ignore are not counted.
        e.Result = iNumberPhotosGeotagged
    End Sub

    ''' <summary>
    ''' Uploads one geotagged photo (resized first when asked) and adds it to the set of args: a new
    ''' set is created with the first photo. Returns the set's id ("" for none), or Nothing when the
    ''' user chose Abort. A failure is asked about (Abort, Retry, Ignore) and kept for the results.
    ''' </summary>
    Private Function UploadPhoto(ByVal sOutputFileName As String, ByVal fiPhoto As IO.FileInfo, ByVal args() As Object, _
                                 ByVal sFlickrAuthToken As String, ByVal sFlickrSetID As String) As String
        Dim sFlickrSetTitle As String = CStr(args(12))
        ' A size of 0 or less uploads the geotagged file as it is, without resizing.
        Dim iPhotoSaveAndResizePixels As Integer = CInt(args(14))
        Dim fDialogResult As DialogResult = DialogResult.Retry
        While fDialogResult = DialogResult.Retry
            Dim sUploadFileName As String = sOutputFileName
            ' Each attempt starts again from the output file, so a retry resizes into a fresh temp
            ' file.
            Dim sResizeTemp As String = ""
            Try
                If iPhotoSaveAndResizePixels > 0 Then
                    ' The Finally block deletes this temp file whether the attempt succeeds, fails
                    ' or returns.
                    sResizeTemp = My.Computer.FileSystem.GetTempFileName
                    EXIF.ResizeImage(sOutputFileName, sResizeTemp, iPhotoSaveAndResizePixels)
                    sUploadFileName = sResizeTemp
                End If
                ' A new Flickr client is created for each attempt, using the token read in DoWork.
                Dim f As New Flickr(FLICKR_API_KEY, FLICKR_API_SECRET, sFlickrAuthToken)
                ' The photo's file name becomes its title, the description and tags are left
                ' empty, and slots 5, 6 and 7 give the public, family and friends flags.
                Dim sFlickrPhotoID As String = f.UploadPicture(sUploadFileName, fiPhoto.Name, "", "", CBool(args(5)), CBool(args(6)), CBool(args(7)))
                iUploadedPhotoCount += 1
                ' With no set id but a title, a set is created with this photo in it, and its id
                ' is returned for the next photos. For example, an empty id and the title "Trip"
                ' create "Trip" on the first photo, and later photos take the add branch. With
                ' neither an id nor a title, the photo goes into no set.
                If sFlickrSetID = "" And sFlickrSetTitle <> "" Then
                    sFlickrSetID = f.PhotosetsCreate(sFlickrSetTitle, CStr(args(13)), sFlickrPhotoID).PhotosetId
                ElseIf sFlickrSetID <> "" Then
                    f.PhotosetsAddPhoto(sFlickrSetID, sFlickrPhotoID)
                End If
                ' A success clears any earlier upload error recorded for this photo.
                If UploadErrorPhoto_Photo.Contains(fiPhoto.FullName) Then UploadErrorPhoto_Photo.Remove(fiPhoto.FullName)
                If UploadErrorPhoto_UploadErrorMessage.Contains(fiPhoto.FullName) Then UploadErrorPhoto_UploadErrorMessage.Remove(fiPhoto.FullName)
                Return sFlickrSetID
            Catch ex As Exception
                If UploadErrorPhoto_Photo.Contains(fiPhoto.FullName) Then UploadErrorPhoto_Photo.Remove(fiPhoto.FullName)
                UploadErrorPhoto_Photo.Add(fiPhoto.FullName, fiPhoto.FullName)
                If UploadErrorPhoto_UploadErrorMessage.Contains(fiPhoto.FullName) Then UploadErrorPhoto_UploadErrorMessage.Remove(fiPhoto.FullName)
                UploadErrorPhoto_UploadErrorMessage.Add(ex.Message, fiPhoto.FullName)
                ' When cancelled, the current id is returned without asking. DoWork then stops at
                ' its check before the next photo.
                If GeotagPhotos.CancellationPending Then Return sFlickrSetID
                fDialogResult = SharedMainThreadMessageBox(Me.MdiParent, "Could not upload the following photo to Flickr for user """ & FormPreferences.FlickrUser & """: " & vbCrLf & vbCrLf & fiPhoto.FullName & vbCrLf & vbCrLf & FlickrMethods.GetFlickrExceptionMessage(ex), _
                                                           My.Application.Info.ProductName, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Exclamation)
                ' Nothing signals DoWork to end the whole run.
                If fDialogResult = DialogResult.Abort Then Return Nothing
            Finally
                If sResizeTemp <> "" AndAlso IO.File.Exists(sResizeTemp) Then IO.File.Delete(sResizeTemp)
            End Try
        End While
        ' This line is reached only after an Ignore answer. The id comes back unchanged, and the
        ' photo stays on the error list.
        Return sFlickrSetID
    End Function

    Private Sub GeotagPhotos_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles GeotagPhotos.ProgressChanged
        ' A report with the same value as the bar, while the name label is visible, is taken as
        ' the second report for a photo, which means its upload. For example, index 2 reported
        ' twice shows the geotagging text first and the uploading text second.
        If statusForm.sprgProgress.Value = e.ProgressPercentage And statusForm.lblDescription2.Visible = True Then
            statusForm.lblDescription.Text = "Uploading geotagged photo to Flickr (this may take a while) ..."
        Else
            statusForm.lblDescription.Text = "Geotagging photos..."
        End If
        statusForm.sprgProgress.Value = e.ProgressPercentage
        statusForm.lblDescription2.Text = Me.sGeotaggingPhotoName
        ' The count is shown 1-based, so index 2 of 7 reads "3 of 7".
        statusForm.lblDescription2_2.Text = e.ProgressPercentage + 1 & " of " & statusForm.sprgProgress.Maximum
    End Sub

    ''' <summary>
    ''' Closes the status window and shows where the photos went, then the photos that failed.
    ''' </summary>
    Private Sub GeotagPhotos_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles GeotagPhotos.RunWorkerCompleted
        ' The maximum is read before the status window closes.
        Dim iMaxProgressValue As Integer = statusForm.sprgProgress.Maximum
        ' An error here is an exception thrown outside DoWork's Try block.
        If e.Error IsNot Nothing Then SharedMainThreadMessageBox(Me.MdiParent, e.Error.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        If statusForm.Visible Then
            ' The bar is filled to the end only for a run with no failures and no cancellation.
            If UploadErrorPhoto_Photo.Count = 0 And GeotagErrorPhoto_Photo.Count = 0 And Not statusForm.Cancelled Then
                statusForm.sprgProgress.Value = statusForm.sprgProgress.Maximum
                statusForm.Refresh()
            End If
            statusForm.Close()
        End If

        ' Reading Result throws when Error is set, and AndAlso prevents that read. Result is an
        ' Integer only when DoWork assigned it, so a cancelled run shows no summary.
        If e.Error Is Nothing AndAlso TypeOf e.Result Is Integer Then
            Dim fGeotagResult As New FormGeotagResult
            fGeotagResult.lnkOutputDirectory.Text = frmGeotag.txtOutputDirectory.Text
            ' For example, this reads "5 of 7 photo(s) geotagged successfully to:".
            fGeotagResult.ShowDialog(e.Result & " of " & iMaxProgressValue & " photo(s) geotagged successfully to:")
        End If
        ' The geotag errors are shown first, then the upload errors, and each list only when it is
        ' not empty.
        ShowPhotoErrors("There were errors geotagging ", "", GeotagErrorPhoto_Photo, GeotagErrorPhoto_GeotagErrorMessage)
        ShowPhotoErrors("There were errors uploading ", " to Flickr", UploadErrorPhoto_Photo, UploadErrorPhoto_UploadErrorMessage)

        ' This restores the cursor and tray menu that were changed in the click handler.
        Me.Cursor = Cursors.Default
        SystemTrayContextMenuEnabled(True)
    End Sub

    ''' <summary>
    ''' Lists the photos that failed, each with its error (FormResults); nothing when none failed.
    ''' </summary>
    Private Sub ShowPhotoErrors(ByVal sSummary As String, ByVal sWhere As String, ByVal Photos As Collection, ByVal Messages As Collection)
        If Photos.Count = 0 Then Exit Sub
        ' The Using block disposes the results form after its modal dialog closes.
        Using frmResults As New FormResults
            ' For example, one upload failure gives "There were errors uploading 1 photo to
            ' Flickr:".
            frmResults.lblResultsSummary.Text = sSummary & Photos.Count & " photo" & IIf(Photos.Count = 1, "", "s") & sWhere & ":"
            ' Collection indexes start at 1.
            For i As Integer = 1 To Photos.Count
                If i > 1 Then frmResults.txtResultDetails.Text &= vbCrLf & vbCrLf
                ' Messages are keyed by photo path, so each photo finds its own message, and
                ' entries are separated by a blank line.
                frmResults.txtResultDetails.Text &= Photos(i) & vbCrLf & """" & Messages(Photos(i)) & """"
            Next
            frmResults.ShowDialog(Me)
        End Using
    End Sub

#End Region

End Class
