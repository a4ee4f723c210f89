' Holds the designer-side part of the locations form: how it disposes its designer component
' container, and the private state it keeps. That state covers location filters for the all,
' track, route and date tabs, the tables and views behind the grids, the last-entered row of each
' grid, and counters and error collections for geotagging and uploading photos. It also holds a
' KML file object and a time zone form. No methods here read or change these fields.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Threading
Imports Trackstick_IO
Imports ElbeVex
Imports System.Math
Imports LorriNor.DataGridViewColumnHeaderCell

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormLocations
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container is Nothing when the designer added no components, so it is
            ' checked first; disposing is False on the finalizer path, where managed objects must
            ' not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form still releases its resources even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTimeZone As System.Windows.Forms.Label

#Region "Private Variables"

    Private Const PHOTO_ICON_FILE_NAME As String = "InsertPictureHS.png"
    Private fSourceTSF As FileFormatTSF

    'Threading Events
    Private LoadLocationsManualEvent As ManualResetEvent

    'Locations Filters
    Private tabAllLocationsFilter As TrackstickLocationsFilter
    Private tabTracksLocationsFilter As TrackstickLocationsFilter
    Private tabRoutesLocationsFilter As TrackstickLocationsFilter
    Private tabDatesLocationsFilter As TrackstickLocationsFilter
    Private CurrLocationsFilter As TrackstickLocationsFilter


    'Tables & Table Views
    Private LocationsTable As LocationsTable
    Private LocationsView As Data.DataView
    Private TrackLocationsDataSet As Data.DataSet
    Private RouteLocationsDataSet As Data.DataSet
    Private DateLocationsDataSet As Data.DataSet

    'Forms
    Public statusForm As FormStatus
    Private frmGeotag As FormGeotag

    'Miscellaneous
    Private Locations As TrackstickLocations
    Private WindowStateBeforeClosing As FormWindowState
    ''' <summary>
    ''' The row each grid last entered; -1 (no row) on a fresh form and after the rows change.
    ''' </summary>
    Private dgvLocationsPrevRowIndex As Integer = -1
    ''' <summary>
    ''' Same rule as dgvLocationsPrevRowIndex, one field per grid.
    ''' </summary>
    Private dgvTrackLocationsPrevRowIndex As Integer = -1
    Private dgvRouteLocationsPrevRowIndex As Integer = -1
    Private dgvDateLocationsPrevRowIndex As Integer = -1

    'Geotaging Photos
    Private sGeotaggingPhotoName As String
    Private iGeotaggedPhotoCount As Integer
    Private iUploadedPhotoCount As Integer
    Private GeotagErrorPhoto_Photo As Collection
    Private GeotagErrorPhoto_GeotagErrorMessage As Collection
    Private UploadErrorPhoto_Photo As Collection
    Private UploadErrorPhoto_UploadErrorMessage As Collection
    Private bLoadPhotosCancelled As Boolean


    'KML
    Private KMLFile As FileFormatKML
    Private frmTimeZone As FormTimeZone

#End Region

End Class
