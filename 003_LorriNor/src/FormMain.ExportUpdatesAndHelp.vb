Imports System.ComponentModel
Imports ElbeVex
Imports Trackstick_IO

''' <summary>
''' Exporting the active locations window (File > Export and the toolbar's export type), saving a
''' download when the user is asked to, the check for a newer version and the Help menu.
''' </summary>
Partial Public Class FormMain

    ''' <summary>
    ''' The export types in the order of ToolStripCboExportFileType's items; the download types
    ''' (cboDefaultDownloadFileType) are the .tsf file and then these, one further on.
    ''' </summary>
    Public Enum ExportFileType As Integer
        KMZFlyThrough = 0
        KMZTimeLine = 1
        KMZPushpins = 2
        WebPage = 3
        RichText = 4
        CSV = 5
        GPX = 6
    End Enum

    ''' <summary>
    ''' The dialog patterns of the export types. A web page is a folder, so its pattern takes any
    ''' name; the save dialogs' FileOk routine and GetWebPageFileName expect the ".*" it adds.
    ''' </summary>
    Private Shared ReadOnly EXPORT_PATTERNS() As String = {"*.kmz", "*.kmz", "*.kmz", "*.*", "*.rtf", "*.csv", "*.gpx"}
    Private Const TSF_FILTER As String = "Trackstick File (*.tsf)|*.tsf"
    Private Const SUPPORT_MAIL_ADDRESS As String = "support@calmeren.com"
    Private Const USER_GUIDE_FILE_NAME As String = "UserGuide.html"

    Private DownloadToSave As FileFormatTSF
    Private frmSaveDownloadStatus As FormStatus
    ''' <summary>
    ''' True while a check asked for from the Options window runs: it reports every outcome.
    ''' </summary>
    Private bReportUpdateCheck As Boolean

#Region "Export"

    Private Sub ToolStripBtnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripBtnExport.Click, mnuFileExport.Click
        If Not TypeOf Me.ActiveMdiChild Is FormLocations Then Exit Sub
        Dim frmLocations As FormLocations = CType(Me.ActiveMdiChild, FormLocations)
        Dim eExportType As ExportFileType = CType(ToolStripCboExportFileType.SelectedIndex, ExportFileType)
        ' Nothing while the window is still loading its locations.
        Dim oDataSource As Object = frmLocations.GetExportDataSource()
        If oDataSource Is Nothing Then Exit Sub

        ExportFileDialog1.FileName = ""
        If ExportFileDialog1.ShowDialog(Me) <> DialogResult.OK OrElse ExportFileDialog1.FileName = "" Then Exit Sub

        Dim sFileName As String = ExportFileDialog1.FileName
        If eExportType = ExportFileType.WebPage Then sFileName = GetWebPageFileName(sFileName)

        Dim bSaved As Boolean = False
        Cursor = Cursors.WaitCursor
        Try
            bSaved = ExportFile(oDataSource, eExportType, sFileName)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            Cursor = Cursors.Default
        End Try

        If bSaved And FormPreferences.LaunchAppAfterExport Then LaunchExportedFile(sFileName)
    End Sub

    ''' <summary>
    ''' File > Export and the export type follow the toolbar's Export button; the first time it is
    ''' enabled the type is the fly-through.
    ''' </summary>
    Private Sub ToolStripBtnExport_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripBtnExport.EnabledChanged
        mnuFileExport.Enabled = ToolStripBtnExport.Enabled
        ToolStripCboExportFileType.Enabled = ToolStripBtnExport.Enabled
        If ToolStripBtnExport.Enabled And ToolStripCboExportFileType.SelectedIndex < 0 Then ToolStripCboExportFileType.SelectedIndex = ExportFileType.KMZFlyThrough
    End Sub

    ''' <summary>
    ''' The export dialog offers the chosen type only.
    ''' </summary>
    Private Sub ToolStripCboExportFileType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripCboExportFileType.SelectedIndexChanged
        Dim i As Integer = ToolStripCboExportFileType.SelectedIndex
        If i < 0 Then Exit Sub
        ExportFileDialog1.Title = "Export as " & ToolStripCboExportFileType.Items(i)
        ExportFileDialog1.Filter = ToolStripCboExportFileType.Items(i) & "|" & EXPORT_PATTERNS(i)
        ExportFileDialog1.FilterIndex = 1
        ToolStripBtnExport.ToolTipText = ExportFileDialog1.Title
    End Sub

    Private Sub ExportFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ExportFileDialog1.FileOk
        SaveFileDialog_FileOk(sender, e)
    End Sub

    ''' <summary>
    ''' Writes what a locations window shows (a TrackstickLocations, one TrackstickTrack or
    ''' TrackstickRoute, a TrackstickTracks, a TrackstickRoutes, or one TrackstickLocations a date)
    ''' to FileName as the given type. A web page gets the _images folder beside it. False when the
    ''' file could not be written (the export has said why).
    ''' </summary>
    Public Shared Function ExportFile(ByVal DataSource As Object, ByVal ExportType As ExportFileType, ByVal FileName As String) As Boolean
        Dim ffExport As FileFormat = GetExporter(DataSource, ExportType)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FileName))
        If Not ffExport.Save(FileName) Then Return False

        If ExportType = ExportFileType.WebPage Then
            CopyFolder(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, IMAGES_FOLDER_NAME, "_images"), _
                       IO.Path.Combine(IO.Path.GetDirectoryName(FileName), "_images"))
        End If
        Return True
    End Function

    ''' <summary>
    ''' The export class of the type, built by the constructor that takes the data source's kind
    ''' (the most specific one, so a single route is written as a route). The exports of a locations
    ''' window are continuous; photos are resized and the course shown as the Options say, and a CSV
    ''' file of locations splits date and time when chkSeparateDateAndTimeCSV is set.
    ''' </summary>
    Private Shared Function GetExporter(ByVal DataSource As Object, ByVal ExportType As ExportFileType) As FileFormat
        Dim iPhotoResizePixels As Integer = IIf(FormPreferences.PhotoSaveAndResize, FormPreferences.GetPhotoResizePixels, 0)
        Dim bCourseVisible As Boolean = FormPreferences.CourseVisible
        Dim tExport As Type
        Dim oArguments() As Object

        Select Case ExportType
            Case ExportFileType.KMZFlyThrough
                tExport = GetType(ExportKMZFlyThrough)
                oArguments = New Object() {DataSource, True, iPhotoResizePixels, bCourseVisible}
            Case ExportFileType.KMZTimeLine
                tExport = GetType(ExportKMZTimeLine)
                oArguments = New Object() {DataSource, True, iPhotoResizePixels, bCourseVisible}
            Case ExportFileType.KMZPushpins
                tExport = GetType(ExportKMZPushpin)
                oArguments = New Object() {DataSource, iPhotoResizePixels, bCourseVisible}
            Case ExportFileType.WebPage
                tExport = GetType(ExportHTML)
                oArguments = New Object() {DataSource, True}
            Case ExportFileType.RichText
                tExport = GetType(ExportRTF)
                oArguments = New Object() {DataSource, True}
            Case ExportFileType.CSV
                tExport = GetType(ExportCSV)
                If TypeOf DataSource Is TrackstickLocations And Not TypeOf DataSource Is TrackstickRoute Then
                    oArguments = New Object() {DataSource, My.Settings.chkSeparateDateAndTimeCSV}
                Else
                    oArguments = New Object() {DataSource}
                End If
            Case ExportFileType.GPX
                tExport = GetType(ExportGPX)
                oArguments = New Object() {DataSource, True}
            Case Else
                Throw New ArgumentOutOfRangeException("ExportType")
        End Select

        Try
            Return CType(Activator.CreateInstance(tExport, oArguments), FileFormat)
        Catch ex As Reflection.TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>
    ''' Copies a folder with its subfolders, replacing files of the same name.
    ''' </summary>
    Private Shared Sub CopyFolder(ByVal SourceFolder As String, ByVal DestinationFolder As String)
        IO.Directory.CreateDirectory(DestinationFolder)
        For Each sFile As String In IO.Directory.GetFiles(SourceFolder)
            IO.File.Copy(sFile, IO.Path.Combine(DestinationFolder, IO.Path.GetFileName(sFile)), True)
        Next
        For Each sFolder As String In IO.Directory.GetDirectories(SourceFolder)
            CopyFolder(sFolder, IO.Path.Combine(DestinationFolder, IO.Path.GetFileName(sFolder)))
        Next
    End Sub

#End Region

#Region "Saving a download"

    ''' <summary>
    ''' Asks where to save a download and saves it there, as a .tsf file or an export: the dialog
    ''' opens in the default folder with the default type and file name of the Options.
    ''' </summary>
    Private Sub SaveDownload(ByVal DownloadTSF As FileFormatTSF)
        Dim tlLocations As TrackstickLocations = DownloadTSF.DataSource
        Dim sDeviceName As String = IIf(tlLocations.DeviceName Is Nothing, "", tlLocations.DeviceName)
        Dim dtDownloadDate As Date = IIf(tlLocations.DownloadDate = Date.MinValue, Now, tlLocations.DownloadDate)
        Dim sFileName As String = ""

        If My.Settings.optDownloadDate Then
            sFileName = Format(dtDownloadDate, "yyyy-MM-dd")
        ElseIf My.Settings.optDeviceNameDownloadDate Then
            sFileName = sDeviceName & " " & Format(dtDownloadDate, "yyyy-MM-dd")
        End If
        For Each c As Char In IO.Path.GetInvalidFileNameChars()
            sFileName = sFileName.Replace(c, "_"c)
        Next

        DownloadFileDialog1.Title = "Save the download"
        DownloadFileDialog1.Filter = TSF_FILTER
        For i As Integer = 0 To ToolStripCboExportFileType.Items.Count - 1
            DownloadFileDialog1.Filter &= "|" & ToolStripCboExportFileType.Items(i) & "|" & EXPORT_PATTERNS(i)
        Next
        DownloadFileDialog1.FilterIndex = My.Settings.cboDefaultDownloadFileType + 1
        If My.Settings.txtDefaultDirectory <> "" AndAlso IO.Directory.Exists(My.Settings.txtDefaultDirectory) Then
            DownloadFileDialog1.InitialDirectory = My.Settings.txtDefaultDirectory
        End If
        DownloadFileDialog1.FileName = sFileName

        DownloadToSave = DownloadTSF
        If DownloadFileDialog1.ShowDialog(Me) <> DialogResult.OK OrElse DownloadFileDialog1.FileName = "" Then
            ' Not saved: the download is shown in a window of its own, so it is not lost.
            DownloadToSave = Nothing
            ShowDownload(DownloadTSF)
            Exit Sub
        End If

        sFileName = DownloadFileDialog1.FileName
        If DownloadFileDialog1.FilterIndex - 2 = ExportFileType.WebPage Then sFileName = GetWebPageFileName(sFileName)

        frmSaveDownloadStatus = New FormStatus(Me, "Saving " & IO.Path.GetFileName(sFileName) & " ...")
        frmSaveDownloadStatus.Show(Me)
        frmSaveDownloadStatus.Refresh()
        DownloadExporter.RunWorkerAsync(New Object() {DownloadTSF, sFileName, DownloadFileDialog1.FilterIndex - 1})
    End Sub

    ''' <summary>
    ''' With the device-name subfolder option, the file goes into a folder named after the device in
    ''' the folder chosen (unless the folder chosen is that one).
    ''' </summary>
    Private Sub DownloadFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DownloadFileDialog1.FileOk
        If My.Settings.chkSaveDeviceNameSubdirectory AndAlso DownloadToSave IsNot Nothing Then
            Dim sDeviceName As String = DownloadToSave.DataSource.DeviceName
            If sDeviceName <> "" AndAlso IO.Path.GetFileName(IO.Path.GetDirectoryName(DownloadFileDialog1.FileName)) <> sDeviceName Then
                DownloadFileDialog1.FileName = GetDeviceNameSubDirFileName(DownloadFileDialog1.FileName, sDeviceName)
            End If
        End If
        SaveFileDialog_FileOk(sender, e)
    End Sub

    ''' <summary>
    ''' Argument: the download, the file name and the type (0 .tsf, then ExportFileType + 1). The
    ''' locations are exported with the display preferences of the Options, in the time zone chosen
    ''' for the download.
    ''' </summary>
    Private Sub DownloadExporter_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles DownloadExporter.DoWork
        Dim oArguments() As Object = e.Argument
        Dim tsf As FileFormatTSF = oArguments(0)
        Dim sFileName As String = oArguments(1)
        Dim iType As Integer = oArguments(2)

        DownloadExporter.ReportProgress(0)
        If iType = 0 Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(sFileName))
            If Not tsf.Save(sFileName) Then Throw New IO.IOException("The file " & sFileName & " could not be written.")
        Else
            Dim tlDownload As TrackstickLocations = tsf.DataSource
            Dim tlLocations As New TrackstickLocations
            Dim sTimeZone As String = IIf(tsf.TimeZone Is Nothing, "", tsf.TimeZone)
            tlLocations.CopyMetaData(tlDownload)
            tlLocations.UseLocalTimeZone = (sTimeZone = "local")
            ApplyPreferences(tlLocations, TimeSpan.FromHours(CDbl(FormPreferences.GetTimeDiffGMT(FormPreferences.GetTimeZoneDesc(sTimeZone)))), tsf.AutoAdjustForDaylightSavings)
            For i As Integer = 0 To tlDownload.Count - 1
                tlLocations.Add(tlDownload(i), False)
            Next
            If Not ExportFile(tlLocations, CType(iType - 1, ExportFileType), sFileName) Then e.Cancel = True
        End If
        DownloadExporter.ReportProgress(100)
        e.Result = oArguments
    End Sub

    Private Sub DownloadExporter_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles DownloadExporter.ProgressChanged
        If frmSaveDownloadStatus IsNot Nothing AndAlso frmSaveDownloadStatus.Visible Then
            frmSaveDownloadStatus.sprgProgress.Value = e.ProgressPercentage
            frmSaveDownloadStatus.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' A saved .tsf file opens in a locations window; an export opens in its program when the
    ''' Options say so. A download that could not be saved is shown in a window of its own.
    ''' </summary>
    Private Sub DownloadExporter_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles DownloadExporter.RunWorkerCompleted
        If frmSaveDownloadStatus IsNot Nothing Then frmSaveDownloadStatus.Close()
        frmSaveDownloadStatus = Nothing
        Dim tsf As FileFormatTSF = DownloadToSave
        DownloadToSave = Nothing

        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Exclamation)
            ShowDownload(tsf)
        ElseIf e.Cancelled Then
            ShowDownload(tsf)
        Else
            Dim oArguments() As Object = e.Result
            If oArguments(2) = 0 Then
                FileOpen(oArguments(1))
            ElseIf FormPreferences.LaunchAppAfterExport Then
                LaunchExportedFile(oArguments(1))
            End If
        End If
    End Sub

    Private Sub ShowDownload(ByVal DownloadTSF As FileFormatTSF)
        Dim frmLocations As New FormLocations(DownloadTSF)
        frmLocations.MdiParent = Me
        frmLocations.Show()
    End Sub

#End Region

#Region "Updates"

    ''' <summary>
    ''' True when the update service's latest version is newer than CurrentVersion. Raises the
    ''' client's error when the service cannot be reached.
    ''' </summary>
    Public Shared Function IsUpdateAvailable(ByVal Service As com.calmeren.www.LorriNor, ByVal CurrentVersion As Version) As Boolean
        Return Version.Parse(Service.GetLatestVersionNumber()) > CurrentVersion
    End Function

    ''' <summary>
    ''' Checks for a newer version in the background. Report: say also that the program is up to
    ''' date or that the service cannot be reached (the automatic checks only offer an update).
    ''' </summary>
    Friend Sub CheckForUpdatesNow(ByVal Report As Boolean)
        bReportUpdateCheck = bReportUpdateCheck Or Report
        If Not CheckForUpdates.IsBusy Then CheckForUpdates.RunWorkerAsync()
    End Sub

    Private Sub tmrCheckForUpdates_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCheckForUpdates.Tick
        If My.Settings.chkAutoCheckForUpdates Then CheckForUpdatesNow(False)
    End Sub

    ''' <summary>
    ''' The first automatic check comes when the preferences have been loaded.
    ''' </summary>
    Private Sub LoadSettings_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles LoadSettings.RunWorkerCompleted
        If My.Settings.chkAutoCheckForUpdates Then CheckForUpdatesNow(False)
    End Sub

    ''' <summary>
    ''' Result: the download address of a newer version, or "" when this one is the latest.
    ''' </summary>
    Private Sub CheckForUpdates_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles CheckForUpdates.DoWork
        Using wsLorriNor As New com.calmeren.www.LorriNor
            If IsUpdateAvailable(wsLorriNor, My.Application.Info.Version) Then
                e.Result = wsLorriNor.GetDownloadPath()
            Else
                e.Result = ""
            End If
        End Using
    End Sub

    Private Sub CheckForUpdates_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles CheckForUpdates.RunWorkerCompleted
        Dim bReport As Boolean = bReportUpdateCheck
        bReportUpdateCheck = False

        If e.Error IsNot Nothing Then
            If bReport Then MsgBox("The update service could not be reached, so LorriNor could not check for a newer version." & vbNewLine & vbNewLine & e.Error.Message, MsgBoxStyle.Exclamation, "Check for updates")
        ElseIf e.Result <> "" Then
            If frmUpdatePrompt Is Nothing Then frmUpdatePrompt = New FormQuestionPrompt
            If frmUpdatePrompt.ShowDialog(UPDATE_SOFTWARE_MESSAGE) = DialogResult.Yes Then
                Try
                    OpenWithSystem(CStr(e.Result))
                Catch ex As Exception
                    MsgBox("The download page could not be opened:" & vbNewLine & e.Result & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
                End Try
            End If
        ElseIf bReport Then
            MsgBox("LorriNor is up to date (version " & My.Application.Info.Version.ToString & ").", MsgBoxStyle.Information, "Check for updates")
        End If
    End Sub

#End Region

#Region "Help"

    ''' <summary>
    ''' The user guide is shipped in the misc folder beside the program.
    ''' </summary>
    Private Sub mnuHelpTrackstickUserGuide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpTrackstickUserGuide.Click, ToolStripBtnHelp.Click
        Dim sUserGuide As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, MISC_FOLDER_NAME, USER_GUIDE_FILE_NAME)
        Try
            OpenWithSystem(sUserGuide)
        Catch ex As Exception
            MsgBox("The user guide could not be opened:" & vbNewLine & sUserGuide & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub mnuContactTrackstickSupport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContactTrackstickSupport.Click
        Dim sMailTo As String = "mailto:" & SUPPORT_MAIL_ADDRESS & "?subject=" & Uri.EscapeDataString(My.Application.Info.ProductName & " " & My.Application.Info.Version.ToString)
        Try
            OpenWithSystem(sMailTo)
        Catch ex As Exception
            MsgBox("No mail program could be opened. Write to " & SUPPORT_MAIL_ADDRESS & "." & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        With My.Application.Info
            Dim sAbout As String = .Title & vbNewLine & "Version " & .Version.ToString & vbNewLine
            For Each sLine As String In New String() {.Description, .Copyright, .CompanyName}
                If sLine <> "" Then sAbout &= vbNewLine & sLine
            Next
            MsgBox(sAbout, MsgBoxStyle.Information, "About " & .ProductName)
        End With
    End Sub

#End Region

End Class
