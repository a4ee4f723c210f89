' Declares the designer-managed half of the main window: a tray icon with its context menu,
' timers, background workers, save dialogs and recording controls. It also holds private fields
' caching device details, prompt forms and location-recording state. The WithEvents fields let
' handlers with Handles clauses in the class's other part bind to whatever instance is assigned to
' them. Dispose releases the shared components container before handing off to the base form.
Imports Trackstick_IO
Imports ElbeVex
Imports SmoothProgressBar
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for the non-control components the designer registers; it stays Nothing if none
    ''' were added, hence the null check in Dispose.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees the base form is disposed even if releasing the components
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call; when disposing is False
            ' the call comes from finalization, where other managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal tears down the window handle and its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "Menu Variables"

#End Region

    Friend WithEvents TSMNotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents NotificationMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuContextTrackstickSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContextDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContextClearMemory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuContextOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContextOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuContextQuit As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, unlike the BackgroundWorker fields below,
    ''' whose DoWork runs on a thread-pool thread.
    ''' </summary>
    Friend WithEvents tmrDeviceCheck As System.Windows.Forms.Timer
    Friend WithEvents LoadSettings As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripCboExportFileType As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tmrCheckForUpdates As System.Windows.Forms.Timer
    Friend WithEvents CheckForUpdates As System.ComponentModel.BackgroundWorker
    Friend WithEvents DownloadRawTrackstickData As System.ComponentModel.BackgroundWorker
    Friend WithEvents ExportFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tblRecord As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnRecord As System.Windows.Forms.Button
    Friend WithEvents lnkMapLink As System.Windows.Forms.LinkLabel
    Friend WithEvents tmrDeviceRecord As System.Windows.Forms.Timer
    Friend WithEvents RecordCurrentLocation As System.ComponentModel.BackgroundWorker
    Friend WithEvents SaveRecordFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuContactTrackstickSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents AdjustPhotoPropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SynchronizeCameraTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SyncCameraTime As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripBtnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents DownloadFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DownloadExporter As System.ComponentModel.BackgroundWorker
    Friend WithEvents EraseTrackstickMemory As System.ComponentModel.BackgroundWorker
    Friend WithEvents LoadAISEXIF As System.ComponentModel.BackgroundWorker

#Region "Class Level Variables"

#Region "Worker thread stuff"

#End Region

#Region "Device Information"

    ''' <summary>
    ''' Cached device details; the numeric fields start at zero and the Boolean at False until they
    ''' are set.
    ''' </summary>
    Private sDeviceName As String
    Private dMemoryPercentage As Double
    Private iLocationCount As Integer
    Private iBatteryLevel As Integer
    ''' <summary>
    ''' Until assigned, this holds Date's default of midnight, 1 January of year 1, so it compares
    ''' earlier than any real timestamp.
    ''' </summary>
    Private BatteryLastChecked As Date
    Private DownloadStatus As FormStatus
    Private DevicePluggedIn As Boolean
    Private dFirmwareVersion As Double

#End Region

#Region "Misc Controls"

    Private openFileDialog1 As OpenFileDialog
    Private SaveFileName As String

    Private frmDownloadPrompt As FormDownloadPrompt
    ''' <summary>
    ''' Two fields of the same prompt type keep the update and clear-memory questions as separate
    ''' instances.
    ''' </summary>
    Private frmUpdatePrompt As FormQuestionPrompt
    Private frmClearMemoryPrompt As FormQuestionPrompt
    Private m_ChildFormNumber As Int32

#End Region

#Region "Vars for recording a location via GPS"

    Private RecordedLocations As TrackstickLocations
    ''' <summary>
    ''' Position counter for recorded locations; it starts at 0 as an unassigned Int32.
    ''' </summary>
    Private CurrLocationRecordNum As Int32

    Private RecordFileName As String
    ''' <summary>
    ''' The .kmz extension marks a zipped KML file.
    ''' </summary>
    Private Const RECORDING_NETWORK_LINK_FILE_NAME As String = "Trackstick Network Link.kmz"

#End Region

#Region "Vars for Resizing"

    Private img As System.Drawing.Image

    Private frmTimeZone As FormTimeZone

    ''' <summary>
    ''' FormWindowState defaults to Normal until this is assigned; the visibility flag below
    ''' defaults to False.
    ''' </summary>
    Private WindowStateBeforeClosing As FormWindowState
    Private WindowVisibleBeforeDownload As Boolean

#End Region

#End Region

End Class
