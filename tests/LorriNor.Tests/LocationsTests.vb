Imports System.Data
Imports LorriNor
Imports Trackstick_IO
Imports Xunit

Public Class LocationsTests

    Private Shared ReadOnly T0 As New Date(2008, 6, 28, 14, 5, 0)

    ''' <summary>
    ''' A power-on, a stop, a drive, a long stop, a drive, then after a break a second day.
    ''' </summary>
    Private Shared ReadOnly TripRecords() As Byte = Join(Record(1, T0, 0, 0),
                                                         Record(2, T0.AddMinutes(1), 45.0, -75.0, durationMinutes:=10),
                                                         Record(3, T0.AddMinutes(12), 45.01, -75.0, 40),
                                                         Record(4, T0.AddMinutes(13), 45.02, -75.0, durationMinutes:=30),
                                                         Record(5, T0.AddMinutes(44), 45.0201, -75.0001, durationMinutes:=20),
                                                         Record(6, T0.AddMinutes(65), 45.03, -75.0, 40),
                                                         Record(7, T0.AddDays(1), 46.0, -75.0, 40))

    ''' <summary>
    ''' Returns a new collection on each call, so one test's changes never reach another's.
    ''' </summary>
    Private Shared Function Trip() As TrackstickLocations
        Dim locations As New TrackstickLocations
        locations.Add(TripRecords, False)
        Return locations
    End Function

    ''' <summary>
    ''' Pumps messages until the window has listed its locations; their record numbers.
    ''' </summary>
    Private Shared Function Listed(ByVal frm As FormLocations) As Integer()
        ' Polls for at most 20 seconds. DoEvents lets the loader's completion run on this thread,
        ' and the grid is read only once it is bound. If time runs out, whatever is listed is
        ' returned and the assertion fails.
        Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do While (frm.LoadLocationsTable.IsBusy OrElse frm.dgvLocations.DataSource Is Nothing) AndAlso watch.Elapsed.TotalSeconds < 20
            Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        ' Record numbers in grid order, read from the DataRowView behind each row.
        Return (From row As Windows.Forms.DataGridViewRow In frm.dgvLocations.Rows Select CInt(CType(row.DataBoundItem, DataRowView)("RecordNumber"))).ToArray
    End Function

    ''' <summary>
    ''' The record numbers the window lists for a filter.
    ''' </summary>
    Private Shared Function Listed(ByVal filter As TrackstickLocationsFilter) As Integer()
        ' BuildRowFilter has to run first, since it sets the RowFilter and Sort the view then
        ' uses.
        filter.BuildRowFilter()
        Dim view As New DataView(FormLocations.GetLocationsTable(Trip), filter.RowFilter, filter.Sort, DataViewRowState.CurrentRows)
        Dim numbers As New List(Of Integer)
        For Each row As DataRowView In view
            numbers.Add(CInt(row("RecordNumber")))
        Next
        Return numbers.ToArray
    End Function

    ''' <summary>
    ''' The record numbers of each track or route, as a table of the window or the model groups them.
    ''' </summary>
    Private Shared Function Groups(ByVal table As DataTable, ByVal KeyColumn As String) As String()
        Dim list As New List(Of String)
        For i As Integer = 1 To table.DataSet.Tables(0).Rows.Count
            ' Groups are numbered from 1 to the row count of the data set's first table. Each
            ' string joins that group's record numbers, for example "1,2,3,4,5,6".
            list.Add(String.Join(",", (From row As DataRow In table.Select(KeyColumn & " = " & i) Select CStr(row("RecordNumber"))).ToArray))
        Next
        Return list.ToArray
    End Function

    Private Shared Function Groups(ByVal lists As IEnumerable(Of TrackstickLocations)) As String()
        Dim list As New List(Of String)
        ' Builds the same string form as the overload above, so the window's tables compare
        ' directly with the model's groups.
        For Each locations As TrackstickLocations In lists
            Dim numbers As New List(Of String)
            For i As Integer = 0 To locations.Count - 1
                numbers.Add(CStr(locations(i).RecordNumber))
            Next
            list.Add(String.Join(",", numbers.ToArray))
        Next
        Return list.ToArray
    End Function

    <Fact>
    Public Sub DateRangeKeepsTheLocationsBetweenItsEnds()
        Dim filter As New TrackstickLocationsFilter
        filter.DateRangeAllChecked = False
        filter.DateRangeChecked = True
        ' Both ends are kept: records 3 (12 minutes), 4 (13 minutes) and 5 (44 minutes).
        filter.FromDate = T0.AddMinutes(12)
        filter.ToDate = T0.AddMinutes(44)
        Assert.Equal({3, 4, 5}, Listed(filter))
    End Sub

    <Fact>
    Public Sub RecordNumberBoundKeepsTheRecordsAboveIt()
        Dim filter As New TrackstickLocationsFilter
        filter.RecordNumAllChecked = False
        filter.RecordNumGTorLTChecked = True
        ' The bound is strictly above, so record 5 itself is left out.
        filter.RecordNumGTorLTVal = 5
        Assert.Equal({6, 7}, Listed(filter))
    End Sub

    <Fact>
    Public Sub FilterRangeComesFromTheLocationsInTheirUnits()
        Dim filter As New TrackstickLocationsFilter
        filter.SetMinMax(Trip)
        ' Records 3, 6 and 7 have speed 40, which is 24.85 in miles per hour, shown as 25. The
        ' units test likewise reads 13.3 as 8 mph.
        Assert.Equal(25, filter.MaxSpeed)
        Assert.Equal(7, filter.MaxRecordNum)

        ' A first reading out of range (about 307 C) gives way to the ones in range.
        Dim locations As New TrackstickLocations
        ' Record 1's raw temperature of 1 is out of range, and record 2 has the default reading.
        locations.Add(Join(Record(1, T0, 45.0, -75.0, tempRaw:=1), Record(2, T0.AddMinutes(1), 45.01, -75.0)), False)
        filter.SetMinMax(locations)
        ' 77 is 25 °C in Fahrenheit, the default reading of record 2; the model tests read 77.0 °F
        ' for such a record.
        Assert.Equal(77, filter.MaxTemp, 1)
    End Sub

    ''' <summary>
    ''' Options > Stops and Temperature Visible: a window lists the stops at one place (4 and 5) as
    ''' one and hides the temperatures; loaded again with the options cleared and set, it lists them
    ''' all and shows the temperatures.
    ''' </summary>
    <Fact>
    Public Sub WindowGroupsStopsAndShowsTemperaturesAsTheOptionsSay()
        Dim main As New FormMain
        Try
            LorriNor.My.Settings.chkGroupStops = True
            ' Records 4 and 5 differ by 0.0001 in both latitude and longitude, within this
            ' setting, so record 5 is listed under record 4.
            LorriNor.My.Settings.nudGroupStops = 0.0005D
            main.Show()
            ' The window gets a TSF built from the same bytes and the decoded trip.
            Dim frm As New FormLocations(New ElbeVex.FileFormatTSF(TripRecords, Trip))
            frm.MdiParent = main
            frm.Show()
            Assert.Equal({1, 2, 3, 4, 6, 7}, Listed(frm))
            Assert.False(frm.dgvLocations.Columns("Temperature").Visible)

            LorriNor.My.Settings.chkGroupStops = False
            LorriNor.My.Settings.chkTemperature = True
            ' Reloading applies the settings changed since the window opened.
            frm.ReloadLocations()
            Assert.Equal({1, 2, 3, 4, 5, 6, 7}, Listed(frm))
            Assert.True(frm.dgvLocations.Columns("Temperature").Visible)
        Finally
            ' The settings are saved user settings, so they are reset and the main window exits
            ' even when an assertion fails.
            LorriNor.My.Settings.Reset()
            main.ExitApp()
        End Try
    End Sub

    <Fact>
    Public Sub TracksAndRoutesTablesGroupAsTheLocationsDo()
        Dim locations As TrackstickLocations = Trip()
        Dim tracks As DataSet = FormLocations.GetTracksDataSet(locations, Nothing)
        Assert.Equal(Groups(locations.GetTracks.Cast(Of TrackstickLocations)), Groups(tracks.Tables("Locations"), "TrackNumber"))
        ' Record 7 comes a day later and starts its own track.
        Assert.Equal({"1,2,3,4,5,6", "7"}, Groups(tracks.Tables("Locations"), "TrackNumber"))

        Dim routes As DataSet = FormLocations.GetRoutesDataSet(locations, 5, Nothing)
        Assert.Equal(Groups(locations.GetRoutes(5).Cast(Of TrackstickLocations)), Groups(routes.Tables("Locations"), "RouteNumber"))
        ' The Routes table holds one row per route.
        Assert.Equal(locations.GetRoutes(5).Count, routes.Tables("Routes").Rows.Count)
    End Sub

End Class
