' Shows the time currently held by a connected Trackstick, so that a camera clock can be matched
' to it. A timer starts a background worker whenever the worker is idle. The worker opens the
' device and reads its offset from the system clock only while strCurrDateTimeType is empty. The
' completion handler turns that stored offset into the label text, and the label's TextChanged
' handler picks the instruction panel from that text. The constructor sets the first status and
' enables the timer, and closing the form disables it.
Imports System.ComponentModel
Imports Trackstick_IO.TrackstickException
Imports Trackstick_IO

Public Class FormPhotoSyncCameraTime
    ''' <summary>
    ''' Seconds by which the system clock is ahead of the device clock, so device time is Now minus
    ''' this value. Double.MinValue marks a device date with a year of 2004 or earlier. It is
    ''' written on the worker thread and read on the UI thread.
    ''' </summary>
    Private dSystemDateTimeDiff As Double
    ''' <summary>
    ''' Empty means the offset has not been read yet. After a read it holds "GPS", "RTC" or "UTC",
    ''' so later ticks skip the read. It is cleared whenever no device is found, so a reconnected
    ''' device is read again.
    ''' </summary>
    Private strCurrDateTimeType As String

#Region " Device communication "

    Private Sub tmrDeviceCheck_Tick(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles tmrDeviceCheck.Tick
        ' Skips a tick while the previous check is still running, because RunWorkerAsync throws on
        ' a busy worker.
        If CheckForDevice.IsBusy() = False Then
            CheckForDevice.RunWorkerAsync()
        End If
    End Sub

    Private Sub CheckForDevice_DoWork(ByVal sender As Object, _
                                      ByVal e As DoWorkEventArgs) Handles CheckForDevice.DoWork
        ' Use US culture to avoid the locale-specific overriding thousands and decimal separators 
        SetCurrentCulture_US_English()

        Try
            ' When the result is False, e.Result stays Nothing, and CBool turns that into False in
            ' the completion handler.
            Dim bSuccess As Boolean = GetDeviceTime()
            If (bSuccess) Then
                e.Result = bSuccess
            End If
        Catch ex As InvalidSettingException
            e.Result = ex
        Finally
        End Try
    End Sub


    Private Sub CheckForDevice_ProgressChanged(ByVal sender As System.Object, ByVal e As ProgressChangedEventArgs) Handles CheckForDevice.ProgressChanged
        ' Raised only after the device acknowledges. It switches the label from the disconnected
        ' text to the italic retrieving text.
        If lblTrackstickTime.Text = "No device connected" Then
            lblTrackstickTime.Font = New Drawing.Font(lblTrackstickTime.Font, _
                                                      Drawing.FontStyle.Italic)
            lblTrackstickTime.Text = "Retrieving time..."
        End If
    End Sub

    Private Sub CheckForDevice_RunWorkerCompleted(ByVal sender As Object, _
                                                  ByVal e As RunWorkerCompletedEventArgs) Handles CheckForDevice.RunWorkerCompleted
        Try
            ' e.Error is set when DoWork throws anything other than InvalidSettingException.
            If Not e.Error Is Nothing Then

                ' An error occurs when the device is disconnected, for example because of AC power
                If lblTrackstickTime.Font.Style <> Drawing.FontStyle.Italic Then
                    lblTrackstickTime.Font = New Drawing.Font(lblTrackstickTime.Font, _
                                                              Drawing.FontStyle.Italic)
                End If
                lblTrackstickTime.Text = "No device connected"
                ' Clearing the type forces the next successful check to read the device offset
                ' again.
                strCurrDateTimeType = ""

            ElseIf CBool(e.Result) Then

                If lblTrackstickTime.Font.Style <> Drawing.FontStyle.Regular Then
                    lblTrackstickTime.Font = New Drawing.Font(lblTrackstickTime.Font, _
                                                              Drawing.FontStyle.Regular)
                End If

                ' See if a time is returned, or just a date
                If (dSystemDateTimeDiff = Double.MinValue) Then
                    ' The offset was set to MinValue in GetDeviceTime because the device year was
                    ' 2004 or earlier.
                    lblTrackstickTime.Text = "Unable to obtain a valid time signal"
                Else
                    Dim trackstickDateObservedTime As Date
                    ' Example: with an offset of 30 and Now at 12:00:30, the label shows 12:00:00.
                    ' Because the time is rebuilt from Now on each tick, the label keeps advancing
                    ' without reading the device again.
                    trackstickDateObservedTime = DateAdd(DateInterval.Second, dSystemDateTimeDiff * -1, Now)

                    Dim strDateFormat As String, strTimeFormat As String
                    ' Removes the weekday name, for example "dddd, MMMM d, yyyy" becomes "MMMM d,
                    ' yyyy". The next line adds seconds, so "h:mm tt" becomes "h:mm:ss tt".
                    strDateFormat = FormPreferences.GetDateFormat().Replace("dddd, ", "")
                    strTimeFormat = FormPreferences.GetTimeFormat().Replace(":mm", ":mm:ss")
                    lblTrackstickTime.Text = Format(trackstickDateObservedTime, _
                                                     strDateFormat & " " & strTimeFormat)
                End If
            Else
                ' e.Result is False, so Trackstick is not attached
                If lblTrackstickTime.Font.Style <> Drawing.FontStyle.Italic Then
                    lblTrackstickTime.Font = New Drawing.Font(lblTrackstickTime.Font, _
                                                              Drawing.FontStyle.Italic)
                End If
                lblTrackstickTime.Text = "No device connected"
                strCurrDateTimeType = ""
            End If
        Catch ex As Exception
            ' This can throw when the form is closed without closing this error
        End Try
    End Sub

    ''' <summary>
    ''' Retrieves the current Trackstick time.
    ''' </summary>
    ''' <returns>False if there is an error communicating with the Trackstick. Otherwise true</returns>
    Private Function GetDeviceTime() As Boolean
        Dim tstk As New Trackstick
        Dim tstkTime As TrackstickDateTime
        Dim dblGMTOffset As Double
        Try
            tstk.Open()

            If tstk.Acknowledge() Then
                ' Makes the label show the retrieving text while the slower time read runs.
                CheckForDevice.ReportProgress(1)
            End If

            ' Reads the offset only once per connection, because the completion handler derives
            ' later times from Now.
            If strCurrDateTimeType = "" Then
                tstkTime = tstk.GetCurrentDateTime()

                dSystemDateTimeDiff = tstkTime.SystemDateTimeDiff
                dblGMTOffset = tstk.GetTimeDifference() ' # of minutes
                ' Example: a time difference of -300 minutes gives -300 × 60 = -18000, so 18000
                ' seconds are added to the offset.
                dSystemDateTimeDiff -= dblGMTOffset * 60 ' The clock reads UTC; the device's time is that plus its time difference.
                ' Applies the device's time difference before checking the year.
                If Year(tstkTime.DateTime.AddMinutes(dblGMTOffset)) <= 2004 Then ' Needed because the year is not a legitimate user-chosen date
                    dSystemDateTimeDiff = Double.MinValue
                End If

                Select Case tstkTime.Type
                    Case TrackstickDateTimeType.GPS
                        strCurrDateTimeType = "GPS"
                    Case TrackstickDateTimeType.RTC
                        strCurrDateTimeType = "RTC"
                    Case TrackstickDateTimeType.UTC
                        strCurrDateTimeType = "UTC"
                End Select
            End If

            Return True
        Catch ex As Exception
        Finally
            ' Closes the device on every path. The empty Catch swallows errors, so the function
            ' then returns its default of False.
            tstk.Close()
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Stops new checks from starting. A check that is already running can still complete, which is
    ''' why the completion handler catches errors.
    ''' </summary>
    Private Sub FormPhotoSyncCameraTime_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Turn off the timer
        tmrDeviceCheck.Enabled = False
    End Sub

    Private Sub lblTrackstickTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTrackstickTime.TextChanged
        ' Compares the exact status texts without regard to case. Any other text, such as a
        ' formatted time, shows the sync table.
        Select Case UCase(lblTrackstickTime.Text)
            Case UCase("No device connected")
                tblSyncInstructions.Visible = False
                lblInstructions.Visible = True
                lblInstructions.Text = "Turn on a Trackstick and plug it into a USB port to see its current time"

            Case UCase("Unable to obtain a valid time signal")
                tblSyncInstructions.Visible = False
                lblInstructions.Visible = True
                lblInstructions.Text = "Leave the Trackstick outdoors with a clear view of the sky for at " & _
                        "least 15 minutes so that it can receive a valid GPS time signal"

            Case UCase("Retrieving time...")
                tblSyncInstructions.Visible = False
                lblInstructions.Visible = True
                lblInstructions.Text = ""

            Case Else
                lblInstructions.Visible = False
                tblSyncInstructions.Visible = True
        End Select
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Dim tstk As New Trackstick
        ' Probes the device once, so the label has a status before the first timer tick.
        Try
            tstk.Open()
            If (tstk.Acknowledge()) Then
                lblTrackstickTime.Text = "Retrieving time..."
            Else
                lblTrackstickTime.Text = "No device connected"
            End If
        Catch ex As Exception
            lblTrackstickTime.Text = "No device connected" ' If not attached, Open will throw an error.
        Finally
            tstk.Close()
            ' The timer is enabled in Finally, so polling starts whether or not the probe
            ' succeeded.
            tmrDeviceCheck.Enabled = True
        End Try
    End Sub

    Private Sub FormPhotoSyncCameraTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' \\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
        ' Don't allow any action when we close the form
        ' ///////////////////////////////////////////////
        If (e.KeyChar() = Chr(Keys.Escape)) Then
            ' Marks the key as handled, so Escape does nothing else before the form closes.
            e.Handled = True
            Me.Close()
        End If
    End Sub
End Class
