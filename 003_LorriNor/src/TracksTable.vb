''' <summary>
''' Defines an empty DataTable with seven columns per track: an integer track number; text for
''' record numbers, dates, total duration and distance; an integer photo count; and an Object column
''' holding the track object. Both constructors set up the same columns, and the second also names
''' the table.
''' </summary>
Public Class TracksTable

    Inherits DataTable

#Region " Overloaded Functions and Methods "
    Public Sub New()
        InitializeColumns()
    End Sub
    Public Sub New(ByVal tableName As String)
        MyBase.New(tableName)
        InitializeColumns()
    End Sub

#End Region
#Region " Private Variables "
#End Region

#Region " Properties "
#End Region
#Region " Private Functions "
    Private Sub InitializeColumns()
        Me.Columns.Clear()
        Me.Columns.Add("TrackNumber", System.Type.GetType("System.Int32"))
        Me.Columns.Add("RecordNumbers", System.Type.GetType("System.String"))
        Me.Columns.Add("Dates", System.Type.GetType("System.String"))
        Me.Columns.Add("TotalDuration", System.Type.GetType("System.String"))
        Me.Columns.Add("Distance", System.Type.GetType("System.String"))
        Me.Columns.Add("PhotoCount", System.Type.GetType("System.Int32"))
        Me.Columns.Add("TrackstickTrack", System.Type.GetType("System.Object"))
    End Sub
#End Region
#Region " Public Functions "
#End Region

  End Class
