Imports System.ComponentModel
Imports Trackstick_IO
Imports ElbeVex

''' <summary>
''' The device jobs of the main window: polling the device for its status, downloading and erasing
''' its memory, recording a live track, the device settings and the camera clock.
''' </summary>
Partial Public Class FormMain

    ''' <summary>
    ''' The battery is read when a device is plugged in and then at most this often.
    ''' </summary>
    Private Const BATTERY_CHECK_MINUTES As Integer = 1

    Private Sub FormMain_Load_Device(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The camera clock form tells by itself when no device is connected, so its menu item is
        ' always shown. The map link shows once a recording has a location.
        SynchronizeCameraTimeToolStripMenuItem.Visible = True
        lnkMapLink.Visible = False
    End Sub

#Region "Device status"

    Private Sub tmrDeviceCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDeviceCheck.Tick
        ' The device is left alone while a download, an erase or a recording uses it.
        If Not CheckForDevice.IsBusy And Not DownloadRawTrackstickData.IsBusy And _
           Not EraseTrackstickMemory.IsBusy And Not tmrDeviceRecord.Enabled Then
            CheckForDevice.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Reads the device's name, firmware, memory use, record count and, when due, its battery
    ''' level into the device fields; the result is False when no device answers.
    ''' </summary>
    Private Sub CheckForDevice_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles CheckForDevice.DoWork
        Dim tstk As New Trackstick
        e.Result = False
        Try
            tstk.Open()
            If tstk.Acknowledge() Then
                ' A device just plugged in is announced while it is read.
                If Not DevicePluggedIn Then CheckForDevice.ReportProgress(0)
                sDeviceName = tstk.GetDeviceName()
                dFirmwareVersion = tstk.GetFirmwareVersion()
                dMemoryPercentage = tstk.GetMemoryUsedPercent()
                iLocationCount = tstk.GetRecordCount()
                If Not DevicePluggedIn Or Now.Subtract(BatteryLastChecked).TotalMinutes >= BATTERY_CHECK_MINUTES Then
                    iBatteryLevel = tstk.GetBatteryLevel()
                    BatteryLastChecked = Now
                End If
                e.Result = True
            End If
        Catch ex As Exception
            ' Open throws when no device is plugged in, and a read throws when it is pulled out.
        Finally
            tstk.Close()
        End Try
    End Sub

    Private Sub CheckForDevice_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles CheckForDevice.ProgressChanged
        lblDeviceNameValue.Text = "Reading device..."
    End Sub

    Private Sub CheckForDevice_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles CheckForDevice.RunWorkerCompleted
        If e.Error Is Nothing AndAlso CBool(e.Result) Then
            If lblDeviceNameValue.Font.Italic Then lblDeviceNameValue.Font = New Drawing.Font(lblDeviceNameValue.Font, Drawing.FontStyle.Regular)
            lblDeviceNameValue.Text = IIf(sDeviceName <> "", sDeviceName, "(no name)")
            ShowMemory()
            sprgBattery.Value = Math.Max(sprgBattery.Minimum, Math.Min(sprgBattery.Maximum, iBatteryLevel))
            tblMemory.Visible = True
            tblBattery.Visible = True
            tblRecord.Visible = True
            SetDeviceItemsEnabled(True)
            If Not DevicePluggedIn Then
                DevicePluggedIn = True
                DevicePluggedInActions()
            End If
        Else
            If Not lblDeviceNameValue.Font.Italic Then lblDeviceNameValue.Font = New Drawing.Font(lblDeviceNameValue.Font, Drawing.FontStyle.Italic)
            lblDeviceNameValue.Text = "No device connected"
            tblMemory.Visible = False
            tblBattery.Visible = False
            tblRecord.Visible = False
            SetDeviceItemsEnabled(False)
            If tmrDeviceRecord.Enabled Then StopRecording()
            DevicePluggedIn = False
        End If
    End Sub

    ''' <summary>
    ''' A device just plugged in may be named and downloaded, as the preferences say.
    ''' </summary>
    Private Sub DevicePluggedInActions()
        If My.Settings.chkPromptForDeviceName Then ShowDeviceSettings()
        If My.Settings.optAutoDownload Then
            StartDownload()
        ElseIf My.Settings.optPromptForDownload Then
            If frmDownloadPrompt.Prompt(sDeviceName) = DialogResult.Yes Then StartDownload()
        End If
    End Sub

    Private Sub ShowMemory()
        sprgMemory.Value = Math.Max(0, Math.Min(100, CInt(Math.Round(dMemoryPercentage))))
        lblMemoryDesc.Text = Format(dMemoryPercentage, "0.0") & "% full"
    End Sub

    ''' <summary>
    ''' The download, settings and clear-memory items of the menu, the toolbar and the tray.
    ''' </summary>
    Private Sub SetDeviceItemsEnabled(ByVal Enabled As Boolean)
        mnuFileDownload.Enabled = Enabled
        ToolStripBtnDownload.Enabled = Enabled
        mnuContextDownload.Enabled = Enabled
        mnuToolsTrackstickSettings.Enabled = Enabled
        ToolStripBtnTrackstickSettings.Enabled = Enabled
        mnuContextTrackstickSettings.Enabled = Enabled
        mnuContextClearMemory.Enabled = Enabled
        mnuContextClearMemory.Visible = Enabled
    End Sub

#End Region

#Region "Download"

    Private Sub Download_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnDownload.Click, mnuFileDownload.Click, mnuContextDownload.Click
        StartDownload()
    End Sub

    ''' <summary>
    ''' Asks the time zone when the preference says so, then reads the device's memory in the
    ''' background while FormStatus shows the progress.
    ''' </summary>
    Private Sub StartDownload()
        If DownloadRawTrackstickData.IsBusy Or EraseTrackstickMemory.IsBusy Then Exit Sub
        If tmrDeviceRecord.Enabled Then
            MsgBox("Stop recording before downloading.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        tmrDeviceCheck.Enabled = False

        ' The time zone stored with the download is the preferences' one unless the user picks
        ' another here.
        frmTimeZone.SetTimeZone(Nothing, False)
        If FormPreferences.PromptForTimeZoneDownloading Then
            frmTimeZone.lblSaveTimeZone.Visible = False
            frmTimeZone.chkDoNotAskAgain.Visible = True
            frmTimeZone.chkDoNotAskAgain.Checked = False
            frmTimeZone.ShowDialog(Me)
            If frmTimeZone.Result <> DialogResult.OK Then
                tmrDeviceCheck.Enabled = True
                Exit Sub
            End If
        End If

        SetDeviceItemsEnabled(False)
        DownloadStatus = New FormStatus(CStr("Downloading " & IIf(sDeviceName <> "", sDeviceName, "the device") & "..."))
        DownloadStatus.sprgProgress.Value = 0
        DownloadStatus.Show()
        DownloadStatus.Refresh()
        DownloadRawTrackstickData.RunWorkerAsync(New Object() {frmTimeZone.TimeZone, frmTimeZone.chkAutoAdjustDaylightSavings.Checked})
    End Sub

    ''' <summary>
    ''' Reads the memory (the first half of the progress) and decodes its locations (the second
    ''' half); the result is the download as a FileFormatTSF with the chosen time zone.
    ''' </summary>
    Private Sub DownloadRawTrackstickData_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles DownloadRawTrackstickData.DoWork
        Dim tstk As New Trackstick
        Dim rawBytes() As Byte
        Dim locations As New TrackstickLocations
        Try
            tstk.Open()
            ' The firmware is set before the locations are added: it decides how power-on records
            ' are read.
            locations.DeviceName = tstk.GetDeviceName()
            locations.FirmwareVersion = tstk.GetFirmwareVersion()
            locations.ProductName = tstk.GetProductName()
            rawBytes = tstk.ReadMemory(Sub(value As Integer) DownloadRawTrackstickData.ReportProgress(value \ 2))
        Finally
            tstk.Close()
        End Try

        Dim iLength As Integer = Math.Max(1, rawBytes.Length)
        locations.Add(rawBytes, False, Sub(value As Integer) DownloadRawTrackstickData.ReportProgress(50 + CInt(CLng(value) * 50 \ iLength)))
        ' The software version is set after the locations are added, as FileFormatTSF does: Add
        ' reads the records by another layout for some versions.
        locations.DownloadDate = Date.UtcNow
        locations.SoftwareName = My.Application.Info.ProductName
        locations.SoftwareVersion = My.Application.Info.Version

        Dim tsf As New FileFormatTSF(rawBytes, locations)
        tsf.TimeZone = e.Argument(0)
        tsf.AutoAdjustForDaylightSavings = e.Argument(1)
        e.Result = tsf
    End Sub

    Private Sub DownloadRawTrackstickData_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles DownloadRawTrackstickData.ProgressChanged
        If DownloadStatus IsNot Nothing Then
            DownloadStatus.sprgProgress.Value = Math.Min(100, e.ProgressPercentage)
        End If
    End Sub

    ''' <summary>
    ''' Saves the download or opens it in a new locations window, then erases the device when the
    ''' preference says so.
    ''' </summary>
    Private Sub DownloadRawTrackstickData_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles DownloadRawTrackstickData.RunWorkerCompleted
        DownloadStatus.Close()
        DownloadStatus = Nothing

        If e.Error IsNot Nothing Then
            MsgBox("The download failed: " & e.Error.Message, MsgBoxStyle.Exclamation)
        Else
            Dim tsf As FileFormatTSF = CType(e.Result, FileFormatTSF)
            Dim locations As TrackstickLocations = CType(tsf.DataSource, TrackstickLocations)

            If My.Settings.chkPowerOffAlerts And locations.PowerInterrupted Then
                MsgBox("The power of " & IIf(tsf.DeviceName <> "", tsf.DeviceName, "the device") & _
                       " was interrupted while it was recording, so some locations may be missing.", MsgBoxStyle.Exclamation)
            End If

            If My.Settings.chkPromptForSave Then
                SaveDownload(tsf)
            Else
                ' The window comes back from the tray to show the new locations.
                mnuContextOpen_Click(Me, EventArgs.Empty)
                Dim frmLocations As New FormLocations(tsf)
                frmLocations.MdiParent = Me
                frmLocations.Show()
            End If

            If My.Settings.chkEraseMemoryAfterDownload Then
                If frmClearMemoryPrompt.ShowDialog("The download is complete." & vbCrLf & vbCrLf & _
                        "Would you like to erase the memory of " & IIf(tsf.DeviceName <> "", tsf.DeviceName, "the device") & " now?") = DialogResult.Yes Then
                    ' Polling resumes when the erase is done.
                    EraseTrackstickMemory.RunWorkerAsync()
                    Exit Sub
                End If
            End If
        End If
        tmrDeviceCheck.Enabled = True
    End Sub

#End Region

#Region "Clear memory"

    Private Sub mnuContextClearMemory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextClearMemory.Click
        If DownloadRawTrackstickData.IsBusy Or EraseTrackstickMemory.IsBusy Or tmrDeviceRecord.Enabled Then Exit Sub
        If frmClearMemoryPrompt.ShowDialog("All the locations in the memory of " & IIf(sDeviceName <> "", sDeviceName, "the device") & _
                " will be erased." & vbCrLf & vbCrLf & "Would you like to erase them now?") = DialogResult.Yes Then
            tmrDeviceCheck.Enabled = False
            EraseTrackstickMemory.RunWorkerAsync()
        End If
    End Sub

    Private Sub EraseTrackstickMemory_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles EraseTrackstickMemory.DoWork
        Dim tstk As New Trackstick
        Try
            tstk.Open()
            tstk.EraseMemory()
        Finally
            tstk.Close()
        End Try
    End Sub

    Private Sub EraseTrackstickMemory_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles EraseTrackstickMemory.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MsgBox("The memory could not be erased: " & e.Error.Message, MsgBoxStyle.Exclamation)
        Else
            dMemoryPercentage = 0
            iLocationCount = 0
            ShowMemory()
            MsgBox("The memory of " & IIf(sDeviceName <> "", sDeviceName, "the device") & " was erased.", MsgBoxStyle.Information)
        End If
        tmrDeviceCheck.Enabled = True
    End Sub

#End Region

#Region "Live recording"

    ''' <summary>
    ''' Asks where to keep the recording, writes it (empty until the first fix) and a network link
    ''' to it that Google Earth refreshes, opens the link and starts reading the device's position.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        If DownloadRawTrackstickData.IsBusy Or EraseTrackstickMemory.IsBusy Then Exit Sub
        SaveRecordFileDialog1.Filter = "Google Earth (*.kmz)|*.kmz"
        SaveRecordFileDialog1.FilterIndex = 1
        SaveRecordFileDialog1.FileName = ""
        SaveRecordFileDialog1.InitialDirectory = My.Settings.txtDefaultDirectory
        If SaveRecordFileDialog1.ShowDialog(Me) <> DialogResult.OK Or SaveRecordFileDialog1.FileName = "" Then Exit Sub

        RecordFileName = SaveRecordFileDialog1.FileName
        RecordedLocations = New TrackstickLocations
        ApplyPreferences(RecordedLocations, New TimeSpan(0), False)
        CurrLocationRecordNum = 0
        Dim kmzRecording As New ExportKMZRealTimeTrack(RecordedLocations, True)
        If Not kmzRecording.Save(RecordFileName) Then Exit Sub

        Dim sNetworkLinkFileName As String = IO.Path.Combine(IO.Path.GetTempPath(), RECORDING_NETWORK_LINK_FILE_NAME)
        Dim kmzNetworkLink As New ExportKMZNetworkLink(RecordFileName)
        If kmzNetworkLink.Save(sNetworkLinkFileName) Then
            Try
                Process.Start(sNetworkLinkFileName)
            Catch ex As Exception
                MsgBox("Google Earth is required to view the recording." & vbCrLf & vbCrLf & _
                       "The recording is kept in " & RecordFileName, MsgBoxStyle.Exclamation)
            End Try
        End If

        lnkMapLink.Visible = False
        btnRecord.Enabled = False
        btnStop.Enabled = True
        tmrDeviceCheck.Enabled = False
        tmrDeviceRecord.Enabled = True
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        StopRecording()
    End Sub

    Private Sub StopRecording()
        tmrDeviceRecord.Enabled = False
        btnRecord.Enabled = True
        btnStop.Enabled = False
        tmrDeviceCheck.Enabled = True
    End Sub

    Private Sub tmrDeviceRecord_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDeviceRecord.Tick
        If Not RecordCurrentLocation.IsBusy Then RecordCurrentLocation.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Reads the device's current position; a position with a fix is added to the recording,
    ''' which is written again, and is the result.
    ''' </summary>
    Private Sub RecordCurrentLocation_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles RecordCurrentLocation.DoWork
        Dim tstk As New Trackstick
        Dim bytes() As Byte
        Try
            tstk.Open()
            bytes = tstk.GetCurrentStatus()
        Finally
            tstk.Close()
        End Try

        Dim location As New TrackstickLocation(bytes, True, CurrLocationRecordNum + 1)
        If location.GPSFix Then
            CurrLocationRecordNum += 1
            RecordedLocations.Add(location)
            Dim kmzRecording As New ExportKMZRealTimeTrack(RecordedLocations, True)
            kmzRecording.Save(RecordFileName)
            e.Result = location
        End If
    End Sub

    Private Sub RecordCurrentLocation_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles RecordCurrentLocation.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            ' The device was pulled out or stopped answering; polling shows which.
            If tmrDeviceRecord.Enabled Then StopRecording()
        ElseIf e.Result IsNot Nothing Then
            lnkMapLink.Text = FormPreferences.GetMapLinkLabel()
            lnkMapLink.Tag = CType(e.Result, TrackstickLocation).GetMapLinkURL()
            lnkMapLink.Visible = True
        End If
    End Sub

    Private Sub SaveRecordFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveRecordFileDialog1.FileOk
        SaveFileDialog_FileOk(sender, e)
    End Sub

    Private Sub lnkMapLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMapLink.LinkClicked
        Try
            Process.Start(CStr(lnkMapLink.Tag))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

#End Region

#Region "Device settings and camera clock"

    Private Sub TrackstickSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnTrackstickSettings.Click, mnuToolsTrackstickSettings.Click, mnuContextTrackstickSettings.Click
        ShowDeviceSettings()
    End Sub

    ''' <summary>
    ''' Reads the device's name and time difference into FormDeviceSettings and writes them back on
    ''' OK; a setting the device refuses shows the dialog again.
    ''' </summary>
    Private Sub ShowDeviceSettings()
        If DownloadRawTrackstickData.IsBusy Or EraseTrackstickMemory.IsBusy Or tmrDeviceRecord.Enabled Then Exit Sub
        Dim bPolling As Boolean = tmrDeviceCheck.Enabled
        tmrDeviceCheck.Enabled = False
        Dim tstk As New Trackstick
        Using frmDeviceSettings As New FormDeviceSettings
            Try
                tstk.Open()
                frmDeviceSettings.DeviceName = tstk.GetDeviceName()
                frmDeviceSettings.TimeDifference = tstk.GetTimeDifference()
                tstk.Close()

                Do While frmDeviceSettings.ShowDialog(Me) = DialogResult.OK
                    Try
                        tstk.Open()
                        tstk.SetDeviceName(frmDeviceSettings.DeviceName)
                        tstk.SetTimeDifference(frmDeviceSettings.TimeDifference)
                        sDeviceName = frmDeviceSettings.DeviceName
                        lblDeviceNameValue.Text = IIf(sDeviceName <> "", sDeviceName, "(no name)")
                        Exit Do
                    Catch ex As TrackstickException.InvalidSettingException
                        MsgBox("The device did not accept these settings.", MsgBoxStyle.Exclamation)
                    Finally
                        tstk.Close()
                    End Try
                Loop
            Catch ex As Exception
                MsgBox("The device settings could not be read or written: " & ex.Message, MsgBoxStyle.Exclamation)
            Finally
                tstk.Close()
            End Try
        End Using
        tmrDeviceCheck.Enabled = bPolling
    End Sub

    ''' <summary>
    ''' The camera clock window reads the device itself, so polling waits while it is open.
    ''' </summary>
    Private Sub SynchronizeCameraTimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SynchronizeCameraTimeToolStripMenuItem.Click
        Dim bPolling As Boolean = tmrDeviceCheck.Enabled
        tmrDeviceCheck.Enabled = False
        Using frmSyncCameraTime As New FormPhotoSyncCameraTime
            frmSyncCameraTime.ShowDialog(Me)
        End Using
        tmrDeviceCheck.Enabled = bPolling
    End Sub

#End Region

End Class
