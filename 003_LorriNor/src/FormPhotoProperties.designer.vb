<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPhotoProperties
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripBtnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBtnAddImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBtnAdjustDates As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBtnRemoveGeotags As System.Windows.Forms.ToolStripButton
    Friend WithEvents picPhotoPreview As System.Windows.Forms.PictureBox
    Friend WithEvents lblLocationPhotoPreview As System.Windows.Forms.Label
    Friend WithEvents ToolStripBtnRemoveAllImages As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBtnRemoveImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LoadPhotos As System.ComponentModel.BackgroundWorker
    Friend WithEvents AdustPhotoDates As System.ComponentModel.BackgroundWorker
    Friend WithEvents RemoveGeotags As System.ComponentModel.BackgroundWorker
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelPhotos As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tabPhotoProperties As System.Windows.Forms.TabControl
    Friend WithEvents tpgPhotos As System.Windows.Forms.TabPage
    Friend WithEvents dgvPhotos As System.Windows.Forms.DataGridView
    Friend WithEvents tpgTracks As System.Windows.Forms.TabPage
    Friend WithEvents ToolStripBtnGeotag As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBtnImportGPSLogFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LoadLocationsTable As System.ComponentModel.BackgroundWorker
    Friend WithEvents tblTracks As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvTrackSummary As System.Windows.Forms.DataGridView
    Friend WithEvents dgvTracks As System.Windows.Forms.DataGridView
    Friend WithEvents lblLocations As System.Windows.Forms.Label
    Friend WithEvents MatchPhotos As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripBtnBrowsePhotos As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBtnExportGoogleEarth As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripBtnMatchPhotosWithLogFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents GeotagPhotos As System.ComponentModel.BackgroundWorker
    Friend WithEvents ExportFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripBtnRemoveGPSLogFile As System.Windows.Forms.ToolStripButton
#Region "Variables"
    'LorriNor form
    Private frmMain As FormMain

    'Open Folder dialog
    Private folderBrowserDialog1 As FolderBrowserDialog

    'Open File Dialog
    Private openFileDialog1 As OpenFileDialog

    'Open GPS Log File Dialog
    Private openGPSLogFileDialog As OpenFileDialog

    'Timezone form
    Private frmTimezone As FormTimeZone

    'Photos 
    Private tblPhotos As PhotosTable

    'Status Form 
    Public statusForm As FormStatus

    'Adjust Photo Times Form
    Private frmAdjPhotoDates As FormPhotoAdjustDate

    'Locations Table
    Private LocationsTable As LocationsTable
    Private LocationsView As DataView

    'TrackLocations
    Private TrackLocationsDataSet As DataSet      'Used to bind to the dgvTracks datagrid
    Private Tracks As Trackstick_IO.TrackstickTracks

    'Matching Photos to Paths
    Private sGeotaggingPhotoName As String 'Photo name that has just been geotagged
    Private iGeotaggedPhotoCount As Integer   'Number of photos Geotagged
    Private iUploadedPhotoCount As Integer    'Number of photos Uploaded

    'Geotag Error Information
    Private GeotagErrorPhoto_Photo As Collection
    Private GeotagErrorPhoto_GeotagErrorMessage As Collection

    'Error Information
    Private UploadErrorPhoto_Photo As Collection
    Private UploadErrorPhoto_UploadErrorMessage As Collection

    Private sGPSLogFileName As String
    Private SourceFile As ElbeVex.FileFormat

    'Export GoogleEarthKML Path file
    Private KMLFile As ExportKMZPhoto
    Private frmGeotag As FormGeotag
#End Region

End Class
