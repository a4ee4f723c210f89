Imports System.ComponentModel
Imports Trackstick_IO
Imports ElbeVex
Imports FlickrNet
Imports LorriNor.FlickrMethods

Partial Public Class FormPhotoProperties
    Inherits System.Windows.Forms.Form

    Private Sub GeotagPhotos_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles GeotagPhotos.DoWork
        ' Do the long-running geotagging operations on the background worker thread using the following method.
        ' This method SHOULD NOT work directly with the UI on this thread.
        ' When geotagging is completed, the UI event RunWorkerCompleted is raised on the main thread.
        Dim bUploadPhotosToFlickr As Boolean = False
        Dim iNumberPhotosGeotagged As Integer

        ' args is a fixed positional list: 0 locations, 1 output folder, 2 set-direction flag, 3
        ' all-matched-photos flag, 4 upload flag, 5 to 14 Flickr settings, 15 watermark flag, 16
        ' watermark-at-bottom flag. The caller must build it in the same order.
        Dim args() As Object = CType(e.Argument, Object())

        'Clear geotag error collections
        GeotagErrorPhoto_Photo.Clear()
        GeotagErrorPhoto_GeotagErrorMessage.Clear()

        'Clear upload error collections
        UploadErrorPhoto_Photo.Clear()
        UploadErrorPhoto_UploadErrorMessage.Clear()

        Dim tblTrackstickLocations As TrackstickLocations = DirectCast(args(0), TrackstickLocations)
        Dim dirOutput As IO.DirectoryInfo = DirectCast(args(1), IO.DirectoryInfo)
        Dim bCreateSubfolderStructure As Boolean = False
        Dim bRemoveAttributesFromSourceFiles As Boolean = False
        Dim bWatermarkLogo As Boolean = CType(args(15), Boolean)
        bUploadPhotosToFlickr = CType(args(4), Boolean) ' An operation can not cancel the geotagging, setting UI control values while the geotagging is still running, therefore setting values that are needed based on user interaction before geotagging implemented and stored in variables.

        Dim fiPhoto As IO.FileInfo = Nothing
        Dim sFlickrAuthToken As String
        Dim bPostPhotoPublic As Boolean
        Dim bPostPhotoFamily As Boolean
        Dim bPostPhotoFriends As Boolean
        Dim FhotoContentType As ContentType
        Dim FlickrSafetyLevel As SafetyLevel
        Dim FlickrHiddenFromSearch As HiddenFromSearch
        Dim sFlickrSetID As String
        Dim sFlickrSetTitle As String
        Dim sFlickrSetDescription As String
        Dim iPhotoSaveAndResizePixels As Integer
        Dim sFlickrPhotoID As String
        Dim sOutputFileName As String, sFlickrPhotoTitle As String, sOutputFileNameResizeTemp As String = vbNullString

        If bUploadPhotosToFlickr Then
            Dim sFlickrUsername As String = FormPreferences.FlickrUser
            ' Each FlickrUsers entry is a tab-separated string, and the token is read from its
            ' third field. A shorter entry raises here, outside the photo loop's Try.
            sFlickrAuthToken = CStr(FormPreferences.FlickrUsers(sFlickrUsername)).Split(CChar(vbTab))(2)
            'Get rest of variables that are needed based on user interaction before geotagging implemented and stored in variables.
            bUploadPhotosToFlickr = CType(args(4), Boolean)
            bPostPhotoPublic = CType(args(5), Boolean)
            bPostPhotoFamily = CType(args(6), Boolean)
            bPostPhotoFriends = CType(args(7), Boolean)
            FhotoContentType = CType(args(8), ContentType)
            FlickrSafetyLevel = CType(args(9), SafetyLevel)
            FlickrHiddenFromSearch = CType(args(10), HiddenFromSearch)
            sFlickrSetID = CStr(args(11))
            sFlickrSetTitle = CStr(args(12))
            sFlickrSetDescription = CStr(args(13))
            iPhotoSaveAndResizePixels = CInt(args(14))
        End If

        Dim i As Integer = 0
        iGeotaggedPhotoCount = 0
        ' The count starts at -1 so the summary can tell "no upload attempted" apart from "zero
        ' photos uploaded".
        iUploadedPhotoCount = -1 '(Set to -1 because "iUploadedPhotoCount" is used to check to see if upload to Flickr will be attempted.

        Dim currentLocation As TrackstickLocation
        For iTrackstickLocation As Integer = 0 To tblTrackstickLocations.Count - 1
            currentLocation = tblTrackstickLocations.Item(iTrackstickLocation)

            For iTrackstickTrackPhotoPath As Integer = 0 To currentLocation.PhotoPaths.Count - 1
                ' Cancellation is checked before each photo and between the upload steps, never in
                ' the middle of a file write.
                If GeotagPhotos.CancellationPending Then Exit Sub

                Try
                    fiPhoto = New IO.FileInfo(currentLocation.PhotoPaths(iTrackstickTrackPhotoPath))
                    Me.sGeotaggingPhotoName = fiPhoto.Name
                    GeotagPhotos.ReportProgress(i)

                    'Check to see if output directory is still there...if not, create it.
                    If Not IO.Directory.Exists(dirOutput.FullName) Then
                        IO.Directory.CreateDirectory(dirOutput.FullName)
                    End If

                    Dim diGELogo As New IO.DirectoryInfo(IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "images", "GE images"))
                    Dim imgWatermark As Image = Nothing
                    If FormPreferences.WatermarkLogoWhenGeotagging <> FormPreferences.optDoNotWatermark.Name Then imgWatermark = System.Drawing.Image.FromFile(IO.Path.Combine(diGELogo.FullName, "GELogo.png"))
                    Dim logoWatermarkPosition As EXIF.LogoWatermarkPosition
                    Select Case FormPreferences.WatermarkLogoWhenGeotagging
                        Case FormPreferences.optWatermarkLogoBottomLeft.Name : logoWatermarkPosition = EXIF.LogoWatermarkPosition.BottomLeft
                        Case FormPreferences.optWatermarkLogoTopLeft.Name : logoWatermarkPosition = EXIF.LogoWatermarkPosition.TopLeft
                        Case FormPreferences.optWatermarkLogoTopRight.Name : logoWatermarkPosition = EXIF.LogoWatermarkPosition.TopRight
                        Case Else : logoWatermarkPosition = EXIF.LogoWatermarkPosition.BottomRight
                    End Select

                    EXIF.SetGPSAttributes(currentLocation.PhotoPaths(iTrackstickTrackPhotoPath), _
                                          IO.Path.Combine(dirOutput.FullName, fiPhoto.Name), _
                                          currentLocation, _
                                          bCreateSubfolderStructure, _
                                          bRemoveAttributesFromSourceFiles, _
                                          imgWatermark, _
                                          IIf(bWatermarkLogo, EXIF.LocationWatermarkPosition.BottomCenter, EXIF.LocationWatermarkPosition.None), _
                                          logoWatermarkPosition)

                    ' The dirty flag is cleared only after SetGPSAttributes returns without
                    ' raising.
                    tblPhotos.ResetDirtyFlag(currentLocation.PhotoPaths(iTrackstickTrackPhotoPath))
                    ' A photo that failed before a retry is no longer listed as failed.
                    If GeotagErrorPhoto_Photo.Contains(fiPhoto.FullName) Then GeotagErrorPhoto_Photo.Remove(fiPhoto.FullName)
                    If GeotagErrorPhoto_GeotagErrorMessage.Contains(fiPhoto.FullName) Then GeotagErrorPhoto_GeotagErrorMessage.Remove(fiPhoto.FullName)

                    iNumberPhotosGeotagged += 1
                    iGeotaggedPhotoCount += 1

                    If bUploadPhotosToFlickr Then
                        ' Use Flickr.NET to upload photo
                        If iTrackstickTrackPhotoPath = 0 Then iUploadedPhotoCount = 0

                        Dim fDialogResult As DialogResult = DialogResult.Retry
                        While fDialogResult = DialogResult.Retry
                            If GeotagPhotos.CancellationPending Then Exit Sub
                            Try
                                'Upload photo to Flickr using sOutputFileName that has just been geotagged as the source file and with a title the same as the file's name.
                                sOutputFileName = IO.Path.Combine(dirOutput.FullName, fiPhoto.Name)
                                If iPhotoSaveAndResizePixels > 0 Then
                                    ' The resized copy goes to a temp file so the geotagged output
                                    ' keeps its full size. The Finally below deletes it after
                                    ' every attempt, including retries.
                                    sOutputFileNameResizeTemp = My.Computer.FileSystem.GetTempFileName
                                    EXIF.ResizeImage(sOutputFileName, sOutputFileNameResizeTemp, iPhotoSaveAndResizePixels)
                                    sOutputFileName = sOutputFileNameResizeTemp
                                End If
                                If GeotagPhotos.CancellationPending Then Exit Sub
                                sFlickrPhotoTitle = fiPhoto.Name
                                Dim f As New Flickr("YOUR_FLICKR_API_KEY", "YOUR_FLICKR_SHARED_SECRET", sFlickrAuthToken)
                                ' The same i is reported again before the upload. The progress
                                ' handler sees an unchanged value while the second label is
                                ' visible and shows the uploading text instead of the geotagging
                                ' text.
                                GeotagPhotos.ReportProgress(i)
                                sFlickrPhotoID = f.UploadPicture(sOutputFileName, sFlickrPhotoTitle, "", "", bPostPhotoPublic, bPostPhotoFamily, bPostPhotoFriends)
                                ' The photo counts as uploaded even if adding it to a set fails
                                ' afterwards.
                                iUploadedPhotoCount += 1
                                ' The upload is marked done before the set step. A failed set step
                                ' then retries only the set call and never uploads the photo a
                                ' second time.
                                fDialogResult = DialogResult.OK

                                Dim fDialogResult1 As DialogResult = DialogResult.Retry
                                While fDialogResult1 = DialogResult.Retry
                                    If GeotagPhotos.CancellationPending Then Exit Sub
                                    Try
                                        'Add photo to existing set or new set before exiting 
                                        If sFlickrSetID = "" And sFlickrSetTitle <> "" Then
                                            'Add photo to new set...only need to create the new set once: its id then takes the other branch.
                                            sFlickrSetID = f.PhotosetsCreate(sFlickrSetTitle, sFlickrSetDescription, sFlickrPhotoID).PhotosetId
                                        ElseIf sFlickrSetID <> "" Then
                                            'Add photo to existing set.
                                            f.PhotosetsAddPhoto(sFlickrSetID, sFlickrPhotoID)
                                        End If
                                        fDialogResult1 = DialogResult.OK
                                        If UploadErrorPhoto_Photo.Contains(fiPhoto.FullName) Then UploadErrorPhoto_Photo.Remove(fiPhoto.FullName)
                                        If UploadErrorPhoto_UploadErrorMessage.Contains(fiPhoto.FullName) Then UploadErrorPhoto_UploadErrorMessage.Remove(fiPhoto.FullName)
                                    Catch ex As Exception
                                        'Add photo path exception is added to collections of upload errors
                                        If UploadErrorPhoto_Photo.Contains(fiPhoto.FullName) Then UploadErrorPhoto_Photo.Remove(fiPhoto.FullName)
                                        UploadErrorPhoto_Photo.Add(fiPhoto.FullName, fiPhoto.FullName)
                                        If UploadErrorPhoto_UploadErrorMessage.Contains(fiPhoto.FullName) Then UploadErrorPhoto_UploadErrorMessage.Remove(fiPhoto.FullName)
                                        UploadErrorPhoto_UploadErrorMessage.Add(ex.Message, fiPhoto.FullName)

                                        'Set exception message and prompt user about exception.
                                        Dim sExceptionMessage As String = "Could not add the following photo to set """ & sFlickrSetTitle & """ for Flickr user """ & FormPreferences.FlickrUser & """: " & vbCrLf & vbCrLf & fiPhoto.FullName & vbCrLf & vbCrLf & FlickrMethods.GetFlickrExceptionMessage(ex)
                                        If GeotagPhotos.CancellationPending = False Then
                                            ' This runs on the worker thread, so the prompt is
                                            ' shown through the shared helper rather than directly
                                            ' on a form.
                                            fDialogResult1 = SharedMainThreadMessageBox(MyBase.MdiParent, sExceptionMessage, My.Application.Info.ProductName, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Exclamation)
                                            If fDialogResult1 = DialogResult.Abort Then
                                                ' Abort still returns the count so far, so the
                                                ' completion handler shows the summary. The
                                                ' CancellationPending exits leave e.Result unset,
                                                ' which skips the summary.
                                                e.Result = iNumberPhotosGeotagged
                                                Exit Sub
                                            End If
                                            'Loop since retry was choosen.
                                        End If
                                    End Try
                                End While
                            Catch ex As Exception
                                'Add photo path exception is added to collections of upload errors
                                If UploadErrorPhoto_Photo.Contains(fiPhoto.FullName) Then UploadErrorPhoto_Photo.Remove(fiPhoto.FullName)
                                UploadErrorPhoto_Photo.Add(fiPhoto.FullName, fiPhoto.FullName)
                                If UploadErrorPhoto_UploadErrorMessage.Contains(fiPhoto.FullName) Then UploadErrorPhoto_UploadErrorMessage.Remove(fiPhoto.FullName)
                                UploadErrorPhoto_UploadErrorMessage.Add(ex.Message, fiPhoto.FullName)

                                'Set exception message and prompt user about exception.
                                Dim sExceptionMessage As String = "Could not upload the following photo to Flickr for user """ & FormPreferences.FlickrUser & """: " & vbCrLf & vbCrLf & fiPhoto.FullName & vbCrLf & vbCrLf & FlickrMethods.GetFlickrExceptionMessage(ex)
                                If GeotagPhotos.CancellationPending = False Then
                                    fDialogResult = SharedMainThreadMessageBox(MyBase.MdiParent, sExceptionMessage, My.Application.Info.ProductName, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Exclamation)
                                    If fDialogResult = DialogResult.Abort Then
                                        e.Result = iNumberPhotosGeotagged
                                        Exit Sub
                                    End If
                                    'Loop since retry was choosen.
                                End If
                            Finally
                                'Clean up temporary files if they have been created for resizing photos prior to upload.
                                If IO.File.Exists(sOutputFileNameResizeTemp) Then IO.File.Delete(sOutputFileNameResizeTemp)
                            End Try
                        End While
                    End If
                Catch ex As Exception
                    'Photo path exception is added to collections of geotag errors
                    If GeotagErrorPhoto_Photo.Contains(fiPhoto.FullName) Then GeotagErrorPhoto_Photo.Remove(fiPhoto.FullName)
                    GeotagErrorPhoto_Photo.Add(fiPhoto.FullName, fiPhoto.FullName)
                    If GeotagErrorPhoto_GeotagErrorMessage.Contains(fiPhoto.FullName) Then GeotagErrorPhoto_GeotagErrorMessage.Remove(fiPhoto.FullName)
                    GeotagErrorPhoto_GeotagErrorMessage.Add(ex.Message, fiPhoto.FullName)

                    'Set exception message and prompt user about exception.
                    Dim sMessage As String = "Could not geotag the following photo: " & vbCrLf & vbCrLf & fiPhoto.FullName & vbCrLf & vbCrLf & ex.Message
                    If GeotagPhotos.CancellationPending = False Then
                        Dim fDialogResult As DialogResult = SharedMainThreadMessageBox(MyBase.MdiParent, sMessage, My.Application.Info.ProductName, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Exclamation)
                        ' With Ignore, the photo stays in the error collections and the loop moves
                        ' on to the next one.
                        If fDialogResult = DialogResult.Abort Then
                            e.Result = iNumberPhotosGeotagged
                            Exit Sub
                        ElseIf fDialogResult = DialogResult.Retry Then
                            'Loop since retry was chosen.
                            i -= 1
                            If iTrackstickTrackPhotoPath > 0 Then
                                iTrackstickTrackPhotoPath -= 1
                            Else
                                ' For the first photo of a location, the photo index is pushed
                                ' past the inner loop's end and the location index is lowered. The
                                ' inner loop then exits, the outer Next returns to this same
                                ' location, and its photos restart from index 0. For location 0
                                ' the index goes to -1 and back to 0.
                                iTrackstickTrackPhotoPath = currentLocation.PhotoPaths.Count
                                iTrackstickLocation -= 1
                            End If
                        End If
                    End If
                End Try

                i += 1
            Next
        Next

        e.Result = iNumberPhotosGeotagged
    End Sub

    Private Sub GeotagPhotos_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles GeotagPhotos.ProgressChanged
        ' Report the current progress back to the UI.
        ' This method is raised on the main thread and SHOULD work on UI controls.

        'Updating the UI using the version of the progress bar that supports regular number styling (not marquee) when geotagging photos.
        If statusForm.sprgProgress.Value = e.ProgressPercentage And statusForm.lblDescription2.Visible = True Then
            statusForm.lblDescription.Text = "Uploading geotagged photo to Flickr (this may take a while) ..."
        Else
            statusForm.lblDescription.Text = "Geotagging photos..."
        End If
        statusForm.sprgProgress.Value = e.ProgressPercentage
        statusForm.lblDescription2.Text = Me.sGeotaggingPhotoName
        ' i starts at 0, so the third photo shows as "3 of" Maximum.
        statusForm.lblDescription2_2.Text = e.ProgressPercentage + 1 & " of " & statusForm.sprgProgress.Maximum
        dgvPhotos.Refresh()
    End Sub

    Private Sub GeotagPhotos_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles GeotagPhotos.RunWorkerCompleted
        ' Gets called when the BackgroundWorker is completed when geotagging operation either completes, is cancelled, or throws an exception.
        Try
            ' First, handle the case where an exception was thrown.
            If e.Error IsNot Nothing Then
                Dim ex As Exception = e.Error
                SharedMainThreadMessageBox(MyBase.MdiParent, ex.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception 'In case StatusForm fform has already been set to nothing or been closed...
        Finally
            ' The total is read before the status form closes, for the "n of total" text in the
            ' summary.
            Dim iMaxProgressValue As Object = statusForm.sprgProgress.Maximum

            'Clean up progress bar if not complete.
            If Not statusForm Is Nothing AndAlso statusForm.Visible Then
                'If user wasn't forced to stop geotagging and geotagging has finished and progress bar has finished
                If statusForm.sprgProgress.Maximum = 0 Then statusForm.sprgProgress.Maximum = 1
                ' The bar is filled to the end only for a clean, uncancelled run. Otherwise the
                ' form is closed as it stands.
                If UploadErrorPhoto_Photo.Count = 0 And GeotagErrorPhoto_Photo.Count = 0 And statusForm.Cancelled = False Then
                    'Close form so that end user doesn't see status form bar "slide" one iteration beyond the last steo. If errors occur, we still want to close this form...
                    statusForm.sprgProgress.Value = statusForm.sprgProgress.Maximum
                    statusForm.Refresh()
                End If

                statusForm.Close()
            End If

            ' Finally, handle the case where the operation succeeded.
            If e.Error Is Nothing AndAlso TypeOf e.Result Is Integer Then
                ' For example, with 3 photos tagged out of 5 the text is "3 of 5 photo(s)
                ' geotagged successfully to:".
                Dim sMessage As String = CStr(e.Result & " of " & iMaxProgressValue & " photo(s) geotagged successfully to:")
                Dim fGeotagResult As New FormGeotagResult
                fGeotagResult.lnkOutputDirectory.Text = frmGeotag.txtOutputDirectory.Text
                fGeotagResult.ShowDialog(sMessage)
            End If

            'Added dialog box to list geotag exceptions
            If GeotagErrorPhoto_Photo.Count > 0 Then
                Dim frmResults As New FormResults 'Create form result here so that message is not added until is really needed.
                frmResults.lblResultsSummary.Text = "There were errors geotagging " & CType(GeotagErrorPhoto_Photo.Count, String) & " photo" & IIf(GeotagErrorPhoto_Photo.Count = 1, "", "s") & ":"
                ' VB Collection indexes start at 1. The message collection is keyed by the same
                ' path, so the path found by index finds its message by key.
                For i As Integer = 1 To GeotagErrorPhoto_Photo.Count
                    If i > 1 Then frmResults.txtResultDetails.Text += vbCrLf & vbCrLf
                    frmResults.txtResultDetails.Text &= GeotagErrorPhoto_Photo(i) & vbCrLf 'Add photo path
                    frmResults.txtResultDetails.Text &= """" & GeotagErrorPhoto_GeotagErrorMessage(GeotagErrorPhoto_Photo(i)) & """" 'Add error message.
                Next
                frmResults.ShowDialog(Me)
                frmResults.Dispose()
            End If

            'Added dialog box to list upload exceptions
            If UploadErrorPhoto_Photo.Count > 0 Then
                Dim frmResults As New FormResults 'Create form result here so that message is not added until is really needed.
                frmResults.lblResultsSummary.Text = "There were errors uploading " & CType(UploadErrorPhoto_Photo.Count, String) & " photo" & IIf(UploadErrorPhoto_Photo.Count = 1, "", "s") & " to Flickr:"
                For i As Integer = 1 To UploadErrorPhoto_Photo.Count
                    If i > 1 Then frmResults.txtResultDetails.Text += vbCrLf & vbCrLf
                    frmResults.txtResultDetails.Text &= UploadErrorPhoto_Photo(i) & vbCrLf 'Add photo path
                    frmResults.txtResultDetails.Text &= UploadErrorPhoto_UploadErrorMessage(UploadErrorPhoto_Photo(i)) 'Add error message.
                Next

                frmResults.ShowDialog(Me)
                frmResults.Dispose()
            End If

            'Reset cursor
            Me.Cursor = Cursors.Default

            frmMain.SystemTrayContextMenuEnabled(True)
        End Try
    End Sub

    Private Sub ToolStripBtnGeotag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripBtnGeotag.Click
        InitializeGeotagging()
    End Sub

    Private Sub ToolStripBtnExportGoogleEarth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripBtnExportGoogleEarth.Click
        Export()
    End Sub

    Public Sub Export()
        Dim fDialogResult As DialogResult = ExportFileDialog1.ShowDialog()
        ' The export stops if the dialog was cancelled or returned no file name.
        If Not fDialogResult = Windows.Forms.DialogResult.OK Or (fDialogResult = Windows.Forms.DialogResult.OK And ExportFileDialog1.FileName = "") Then Exit Sub
        Try
            If ExportToGoogleEarth(ExportFileDialog1.FileName) Then
                If FormPreferences.LaunchAppAfterExport Then
                    Try
                        ' The path is quoted so that spaces survive, and the file opens in the
                        ' application registered for its type.
                        Process.Start("""" & ExportFileDialog1.FileName & """")
                    Catch ex As Exception
                        If ex.GetType.Name = "Win32Exception" Then
                            Dim WinException As System.ComponentModel.Win32Exception = CType(ex, System.ComponentModel.Win32Exception)
                            If WinException.NativeErrorCode = 1155 Then
                                'ERROR_NO_ASSOCIATION means that Google Earth is not already installed because there is no file type association for a *.kml or *.kmz file.
                                Dim frmQuestion As New FormQuestionPrompt
                                Dim sMessage As String = _
                                    "Google Earth is required to view your recorded data." & vbCrLf & vbCrLf & _
                                    "Would you like to visit the Google Earth website to download Google Earth now?" & vbCrLf
                                fDialogResult = frmQuestion.ShowDialog(sMessage)
                                If fDialogResult = Windows.Forms.DialogResult.Yes Then
                                    Try
                                        Process.Start("http://earth.google.com/download-earth.html")
                                    Catch ex1 As Exception
                                        MsgBox(ex1.Message, MsgBoxStyle.Exclamation)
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
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Function ExportToGoogleEarth(ByVal FileName As String) As Boolean
        Dim tsDuration As TimeSpan 'Empty variable will be set to duration returned in tblPhoto function call
        Dim i As Integer
        Dim tblLocation_Filtered_For_Photos As TrackstickLocations
        Dim sSourceMetaDataTable As String = ""
        Try
            'Get photo size after resizing (Resizing done if size greater than 0 within ExportKMLPhoto)
            If FormPreferences.PhotoSaveAndResize Then
                i = FormPreferences.GetPhotoResizePixels
            Else
                i = 0 'No resizing
            End If

            'Filter Track Locations such that it only contains photos so that that it will only export photos to Google Earth.
            tblLocation_Filtered_For_Photos = tblPhotos.GetPhotosLocations(tsDuration, False)

            ' Only GPX sources supply a metadata table. All other sources pass an empty string.
            If TypeOf SourceFile Is FileFormatGPX Then sSourceMetaDataTable = CType(SourceFile, FileFormatGPX).GetSourceFileMetaDataTable

            ' A second tab exists only while a GPS log is loaded, because RemoveGPSLogFile removes
            ' tab 1 together with Tracks and the data set.
            KMLFile = New ExportKMZPhoto(tblLocation_Filtered_For_Photos, _
                                        i, _
                                        True, _
                                        If(tabPhotoProperties.TabCount > 1, GetDataSetTracks(), Nothing), _
                                        True, _
                                        CStr(IIf(tabPhotoProperties.TabCount > 1, sGPSLogFileName, "")), _
                                        sSourceMetaDataTable)

            KMLFile.DeviceName = CStr(IIf(tblLocation_Filtered_For_Photos.DeviceName Is Nothing, "", tblLocation_Filtered_For_Photos.DeviceName)) 'Use this instead of TrackstickDeviceName() because there is no Device connected, however, an import set was loaded successfully.
            KMLFile.FirmwareVersion = tblLocation_Filtered_For_Photos.FirmwareVersion 'Use this instead of TrackstickFirmwareVersion because there is no Device connected, however, an import set was loaded successfully.
            KMLFile.ProductName = CStr(IIf(tblLocation_Filtered_For_Photos.ProductName Is Nothing, "", tblLocation_Filtered_For_Photos.ProductName)) 'Use this instead of TrackstickProductName() because there is no Device connected, however, an import set was loaded successfully.
            KMLFile.SoftwareVersion = My.Application.Info.Version
            KMLFile.SoftwareName = My.Application.Info.ProductName
            KMLFile.DownloadDate = tblLocation_Filtered_For_Photos.DownloadDate
            ' The tray menu is disabled while saving and re-enabled in the Finally, on every path
            ' out of this function.
            frmMain.SystemTrayContextMenuEnabled(False)

            'Define delegate and show progress bar status only if photos to process
            If KMLFile.PhotoCount > 0 Then
                ' KMLFile calls this delegate as it processes photos, which drives the bar and
                ' passes cancellation back.
                Dim myUpdateProgressDelegate As New FileFormat.UpdateProgressMethod(AddressOf UpdatePhotoCompressionProgress)
                KMLFile.UpdateProgressDelegate = myUpdateProgressDelegate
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
            ' The status form exists only when there were photos, so it is closed only if it is
            ' present and visible.
            If Not statusForm Is Nothing AndAlso statusForm.Visible Then statusForm.Close()
            frmMain.SystemTrayContextMenuEnabled(True)
        End Try
    End Function

    Private Sub UpdatePhotoCompressionProgress(ByVal value As Integer)
        'Stop progress for only cancel button is pressed
        If statusForm.Visible Then
            ' The Cancel button state is copied into KMLFile on every callback. This is how the
            ' user stops a running save.
            KMLFile.LoadCancelled = statusForm.Cancelled
            ' The bar moves one step per callback, and value is not used. Maximum was set to
            ' PhotoCount, so one callback per photo fills it.
            statusForm.sprgProgress.Value += 1
            statusForm.Refresh()
            ' Save runs on the UI thread, so DoEvents is needed to repaint and to let the Cancel
            ' click register.
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub InitializeExportDialog(ByVal fSaveFileDialog As SaveFileDialog)

        fSaveFileDialog.Title = "Export to Google Earth"
        ' The name is cleared so that an earlier export's name is not offered again.
        fSaveFileDialog.FileName = ""
        fSaveFileDialog.SupportMultiDottedExtensions = True
        Dim sFilterBuilder As String = ""
        sFilterBuilder += "Google Earth (*.kmz)|*.kmz"
        fSaveFileDialog.Filter = sFilterBuilder
        fSaveFileDialog.FilterIndex = 0
    End Sub

    Private Sub ToolStripBtnMatchPhotosWithLogFile_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripBtnMatchPhotosWithLogFile.EnabledChanged
        ToolStripBtnRemoveGPSLogFile.Enabled = ToolStripBtnMatchPhotosWithLogFile.Enabled
        ' Export stays available while there are photos to remove or a log to match, that is,
        ' while either button is enabled.
        ToolStripBtnExportGoogleEarth.Enabled = ToolStripBtnRemoveAllImages.Enabled Or ToolStripBtnMatchPhotosWithLogFile.Enabled
    End Sub
    Private Sub ToolStripBtnRemoveGPSLogFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripBtnRemoveGPSLogFile.Click
        RemoveGPSLogFile()
    End Sub

    Private Sub RemoveGPSLogFile()
        'Also remove tab
        If tabPhotoProperties.TabCount > 1 Then
            ' Tab 1 holds the track grid and tab 0 the photos. The grid is unbound before its data
            ' set is cleared and released.
            tabPhotoProperties.TabPages.Remove(tabPhotoProperties.TabPages.Item(1))
            Tracks = Nothing
            dgvTracks.DataSource = Nothing
            TrackLocationsDataSet.Clear()
            TrackLocationsDataSet = Nothing
            Me.LocationsTable.Clear()
            Me.LocationsTable = Nothing
            SourceFile = Nothing
        End If

        ToolStripBtnMatchPhotosWithLogFile.Enabled = False
    End Sub

    Private Function GetDataSetTracks() As TrackstickTracks
        'Put information in datasettracks into the TrackstickTracks collection.
        Dim TrackRow As DataRow
        Dim iRowCount As Integer = 0
        Dim iColumnCount As Integer = 0
        Dim SetTrackRows() As DataRow = New DataRow() {}
        Dim Track As TrackstickTrack

        Dim DataSetTracks As New TrackstickTracks
        ' The new collection takes the UTC offset and daylight-saving setting of the loaded
        ' Tracks. It therefore needs a log to be loaded, or Tracks is Nothing.
        Constants.ApplyPreferences(DataSetTracks, Tracks.UTCOffset, Tracks.AutoAdjustForDaylightSavings)

        For iRowCount = 0 To Me.TrackLocationsDataSet.Tables("Tracks").Rows.Count - 1
            TrackRow = Me.TrackLocationsDataSet.Tables("Tracks").Rows(iRowCount)
            ' Each row of the Tracks table stores the TrackstickTrack object itself in the column
            ' of that name.
            Track = TrackRow.Item("TrackstickTrack")
            DataSetTracks.Add(Track)
        Next

        Return DataSetTracks
    End Function

    Private Delegate Function DelegateSharedMessageBox(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
End Class
