Imports System.IO
Imports System.ComponentModel
Imports Trackstick_IO

''' <summary>
''' DataTable of locations. Columns follow TrackstickLocation.GetObjectArray, so LoadDataRow fills
''' them by position; a table of one tab's locations adds its key column (TrackNumber, RouteNumber)
''' at the end.
''' </summary>
Public Class LocationsTable

    Inherits DataTable

#Region " Overloaded Functions and Methods "
    Public Sub New()
        InitializeColumns()
    End Sub
    Public Sub New(ByVal tableName As String)
        MyBase.New(tableName)
        InitializeColumns()
    End Sub
    ''' <summary>
    ''' A table whose rows also carry the number of the track or route they belong to.
    ''' </summary>
    Public Sub New(ByVal tableName As String, ByVal KeyColumnName As String)
        MyBase.New(tableName)
        InitializeColumns()
        Me.Columns.Add(KeyColumnName, System.Type.GetType("System.Int32"))
    End Sub
#End Region

#Region " Private Functions "
    Private Sub InitializeColumns()
        Me.Columns.Clear()
        Me.Columns.Add("RecordNumber", System.Type.GetType("System.Int32"))
        Me.Columns.Add("Date", System.Type.GetType("System.DateTime"))
        Me.Columns.Add("Latitude", System.Type.GetType("System.String"))
        Me.Columns.Add("Longitude", System.Type.GetType("System.String"))
        Me.Columns.Add("Speed", System.Type.GetType("System.Int32"))
        ' A number of degrees or a compass direction, as the course unit says.
        Me.Columns.Add("Course", System.Type.GetType("System.Object"))
        Me.Columns.Add("GPSFix", System.Type.GetType("System.String"))
        Me.Columns.Add("InMotion", System.Type.GetType("System.String"))
        Me.Columns.Add("Signal", System.Type.GetType("System.Int32"))
        Me.Columns.Add("Duration", System.Type.GetType("System.Int32"))
        Me.Columns.Add("Altitude", System.Type.GetType("System.String"))
        Me.Columns.Add("MapLinkURL", System.Type.GetType("System.String"))
        Me.Columns.Add("Status", System.Type.GetType("System.String"))
        Me.Columns.Add("TrackstickLocation", System.Type.GetType("System.Object"))
        Me.Columns.Add("Temp", System.Type.GetType("System.String"))
        Me.Columns.Add("DateString", System.Type.GetType("System.String"))
        Me.Columns.Add("PowerStatus", System.Type.GetType("System.Int32"))
        Me.Columns.Add("EndDate", System.Type.GetType("System.DateTime"))
        Me.Columns.Add("PhotoCount", System.Type.GetType("System.Int32"))
        Me.Columns.Add("DateTimeEstimate", System.Type.GetType("System.DateTime"))
        Me.Columns.Add("EndDateTimeEstimate", System.Type.GetType("System.DateTime"))
    End Sub
#End Region

#Region " Public Functions "
    ''' <summary>
    ''' Adds a row for each location, with the key value last when the table has a key column.
    ''' </summary>
    Public Sub AddLocations(ByVal locations As TrackstickLocations, Optional ByVal Key As Integer = 0)
        Dim values() As Object
        Me.BeginLoadData()
        For i As Integer = 0 To locations.Count - 1
            values = locations(i).GetObjectArray()
            If Me.Columns.Count > values.Length Then
                ReDim Preserve values(values.Length)
                values(values.Length - 1) = Key
            End If
            Me.LoadDataRow(values, True)
        Next
        Me.EndLoadData()
    End Sub

    ''' <summary>
    ''' Matches each photo to the location whose time is closest to the time the photo was taken (a
    ''' stop covers its whole stay), within ThresholdMinutes, or the closest of all when it is -1. A
    ''' matched photo's path joins the location's PhotoPaths, the row's PhotoCount follows, and the
    ''' photo's row in tblPhotos takes the location. Returns how many photos were matched.
    ''' </summary>
    ''' <param name="UpdateProgressMethod">Called with ProgressOffset plus the photos done so far.</param>
    ''' <param name="CallingControl">When given, progress is reported through its thread.</param>
    ''' <param name="bgwBackgroundWorker">When given, matching stops once it is asked to cancel.</param>
    ''' <param name="ClearPreviousMatches">True to take every photo off every location first.</param>
    Public Function SetPhotos(ByVal photos As FileInfo(), ByVal ThresholdMinutes As Integer, ByVal UpdateProgressMethod As PhotosTable.UpdateProgressMethod, _
                              ByVal ProgressOffset As Integer, ByVal CallingControl As Control, ByVal bgwBackgroundWorker As BackgroundWorker, _
                              ByVal tblPhotos As PhotosTable, ByVal ClearPreviousMatches As Boolean) As Integer
        Dim iMatched As Integer = 0
        Dim location As TrackstickLocation

        If ClearPreviousMatches Then
            For Each row As DataRow In Me.Rows
                location = CType(row("TrackstickLocation"), TrackstickLocation)
                location.PhotoPaths.Clear()
                row("PhotoCount") = 0
            Next
        End If

        For iPhoto As Integer = 0 To photos.Length - 1
            If bgwBackgroundWorker IsNot Nothing AndAlso bgwBackgroundWorker.CancellationPending Then Exit For
            Dim row As DataRow = GetClosestRow(EXIF.GetDateTime(photos(iPhoto).FullName), ThresholdMinutes)
            If row IsNot Nothing Then
                location = CType(row("TrackstickLocation"), TrackstickLocation)
                If Not location.PhotoPaths.Contains(photos(iPhoto).FullName) Then location.PhotoPaths.Add(photos(iPhoto).FullName)
                row("PhotoCount") = location.PhotoPaths.Count
                If tblPhotos IsNot Nothing Then
                    ' The photo's row keeps a location of its own photo alone, as a photo read with
                    ' its EXIF position does; other photos matched here are not in it.
                    Dim photoLocation As TrackstickLocation = CType(location.Clone(), TrackstickLocation)
                    photoLocation.PhotoPaths.Clear()
                    photoLocation.PhotoPaths.Add(photos(iPhoto).FullName)
                    tblPhotos.SetDataProperties(photos(iPhoto), photoLocation, FormPreferences.PhotoSetDirection)
                End If
                iMatched += 1
            End If
            If UpdateProgressMethod IsNot Nothing Then
                If CallingControl IsNot Nothing AndAlso CallingControl.InvokeRequired Then
                    CallingControl.Invoke(UpdateProgressMethod, ProgressOffset + iPhoto + 1)
                Else
                    UpdateProgressMethod.Invoke(ProgressOffset + iPhoto + 1)
                End If
            End If
        Next
        Return iMatched
    End Function

    ''' <summary>
    ''' The row of a valid, positioned location nearest in time to PhotoDate; Nothing when the photo
    ''' has no date or none lies within ThresholdMinutes (-1: no limit).
    ''' </summary>
    Private Function GetClosestRow(ByVal PhotoDate As Date, ByVal ThresholdMinutes As Integer) As DataRow
        Dim closest As DataRow = Nothing
        Dim dClosestSeconds As Double = Double.MaxValue
        Dim dSeconds As Double
        Dim location As TrackstickLocation
        If PhotoDate.Year = 1900 Then Return Nothing
        For Each row As DataRow In Me.Rows
            location = CType(row("TrackstickLocation"), TrackstickLocation)
            If location.IsValid AndAlso location.PowerChange = TrackstickLocation.PowerState.None Then
                If PhotoDate < location.DateTimeEstimate Then
                    dSeconds = (location.DateTimeEstimate - PhotoDate).TotalSeconds
                Else
                    dSeconds = Math.Max(0, (PhotoDate - location.DateTimeEstimate.AddMinutes(location.Duration)).TotalSeconds)
                End If
                If dSeconds < dClosestSeconds Then
                    dClosestSeconds = dSeconds
                    closest = row
                End If
            End If
        Next
        If ThresholdMinutes <> -1 AndAlso dClosestSeconds > ThresholdMinutes * 60 Then Return Nothing
        Return closest
    End Function
#End Region

End Class
