Imports System.ComponentModel

''' <summary>
''' The start of the main window, its preferences, the system tray menu and the View and Options
''' commands.
''' </summary>
Partial Public Class FormMain

#Region "Start and exit"

    ''' <summary>
    ''' True when the program was started with -MIN: the window then waits hidden in the system tray.
    ''' </summary>
    Private bStartInTray As Boolean

    ''' <summary>
    ''' The window starts maximized, or minimized in the system tray when the program was started with
    ''' -MIN. It is in the taskbar whenever it is shown, and this is settled before the window exists:
    ''' under Mono, changing ShowInTaskbar later makes the window again, which then stays unmapped and
    ''' leaves dead copies of the windows and controls it holds.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        For Each sArgument As String In My.Application.CommandLineArgs
            If UCase(sArgument) = "-MIN" Then bStartInTray = True
        Next
        Me.ShowInTaskbar = True
        If Not bStartInTray Then Me.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Started with -MIN, the window leaves the screen and the taskbar once it has loaded.
    ''' </summary>
    Private Sub FormMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If bStartInTray Then Me.Hide()
    End Sub

    ''' <summary>
    ''' A .tsf file named on the command line is opened, as the running instance does for the next
    ''' one (My.MyApplication).
    ''' </summary>
    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        openFileDialog1 = New OpenFileDialog
        openFileDialog1.Filter = "Trackstick File (*.tsf)|*.tsf|All Files (*.*)|*.*"
        frmTimeZone = New FormTimeZone
        frmDownloadPrompt = New FormDownloadPrompt
        frmUpdatePrompt = New FormQuestionPrompt
        frmClearMemoryPrompt = New FormQuestionPrompt
        AddHandler Me.Controls.OfType(Of MdiClient)().First().ControlRemoved, AddressOf FormMain_MdiChildActivate

        For Each sArgument As String In My.Application.CommandLineArgs
            If System.IO.File.Exists(sArgument) And System.IO.Path.GetExtension(sArgument) = ".tsf" Then
                FileOpen(sArgument)
                Exit For
            End If
        Next

        LoadSettings.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Reading a preference loads the user's settings file, off the UI thread; the window applies
    ''' them when the worker reports.
    ''' </summary>
    Private Sub LoadSettings_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles LoadSettings.DoWork
        e.Result = FormPreferences.DateFormat
        LoadSettings.ReportProgress(100)
    End Sub

    ''' <summary>
    ''' Applies the preferences and starts looking for the device.
    ''' </summary>
    Private Sub LoadSettings_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles LoadSettings.ProgressChanged
        ApplySettings()
        tmrDeviceCheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Puts the preferences into effect in the main window and its locations windows.
    ''' </summary>
    Private Sub ApplySettings()
        tmrCheckForUpdates.Enabled = My.Settings.chkAutoCheckForUpdates
        If RecordedLocations IsNot Nothing Then
            RecordedLocations.MapLink = FormPreferences.MapLink
            For i As Integer = 0 To RecordedLocations.Count - 1
                RecordedLocations(i).MapLink = FormPreferences.MapLink
            Next
        End If
        For Each child As Form In Me.MdiChildren
            If TypeOf child Is FormLocations Then CType(child, FormLocations).ReloadLocations()
        Next
        SetStartWithWindows(My.Settings.chkStartWithWindows)
    End Sub

    ''' <summary>
    ''' Adds the program, minimized to the tray, to the programs the user's sign-in starts, or takes
    ''' it away.
    ''' </summary>
    Private Sub SetStartWithWindows(ByVal Start As Boolean)
        Try
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
                If Start Then
                    key.SetValue(My.Application.Info.ProductName, """" & Application.ExecutablePath & """ -MIN")
                ElseIf key.GetValue(My.Application.Info.ProductName) IsNot Nothing Then
                    key.DeleteValue(My.Application.Info.ProductName)
                End If
            End Using
        Catch ex As Exception
            ' Without access to the registry the program is simply not started at sign-in.
        End Try
    End Sub

    ''' <summary>
    ''' Closes the program; the tray icon goes when the window has closed.
    ''' </summary>
    Public Sub ExitApp()
        Me.Close()
    End Sub

    Private Sub FormMain_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        TSMNotifyIcon.Visible = False
    End Sub

#End Region

#Region "System tray"

    ''' <summary>
    ''' Turns the tray menu off while a long job runs in a window, and on again afterwards.
    ''' </summary>
    Public Sub SystemTrayContextMenuEnabled(ByVal Enabled As Boolean)
        NotificationMenuStrip.Enabled = Enabled
    End Sub

    Private Sub mnuContextOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContextOpen.Click
        Me.Show()
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        Me.Activate()
    End Sub

    Private Sub mnuContextQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContextQuit.Click
        ExitApp()
    End Sub

#End Region

#Region "Options and View"

    Private Sub Options_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripBtnOptions.Click, mnuToolsOptions.Click, mnuContextOptions.Click
        Using frmPreferences As New FormPreferences
            If frmPreferences.ShowDialog(Me) = DialogResult.OK Then ApplySettings()
        End Using
    End Sub

    Private Sub DeviceStatusToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeviceStatusToolStripMenuItem.Click
        DeviceStatusToolStripMenuItem.Checked = Not DeviceStatusToolStripMenuItem.Checked
        tblDeviceInfoPanel.Visible = DeviceStatusToolStripMenuItem.Checked
    End Sub

#End Region

End Class
