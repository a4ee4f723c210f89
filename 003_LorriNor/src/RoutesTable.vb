''' <summary>
''' Defines an empty DataTable whose nine columns describe routes: an integer route number; text
''' columns for record numbers, dates, total duration, travel dates, travel duration and distance;
''' an integer photo count; and an Object column for the route object itself. Both constructors
''' build the same schema, and only the second sets the table name.
''' </summary>
Public Class RoutesTable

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
        Me.Columns.Add("RouteNumber", System.Type.GetType("System.Int32"))
        Me.Columns.Add("RecordNumbers", System.Type.GetType("System.String"))
        Me.Columns.Add("Dates", System.Type.GetType("System.String"))
        Me.Columns.Add("TotalDuration", System.Type.GetType("System.String"))
        Me.Columns.Add("TravelDates", System.Type.GetType("System.String"))
        Me.Columns.Add("TravelDuration", System.Type.GetType("System.String"))
        Me.Columns.Add("Distance", System.Type.GetType("System.String"))
        Me.Columns.Add("PhotoCount", System.Type.GetType("System.Int32"))
        Me.Columns.Add("TrackstickRoute", System.Type.GetType("System.Object"))
    End Sub
#End Region
#Region " Public Functions "
#End Region

  End Class
