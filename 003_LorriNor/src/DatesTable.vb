' Defines a DataTable with a fixed seven-column schema: a DateTime "Date", an Int32 "PhotoCount",
' and five text columns for times, record numbers, duration, distance and a date string. Both
' constructors build the same columns.
Imports System.Data

Public Class DatesTable : Inherits DataTable

    Public Sub New()
        MyBase.New()
        InitializeColumns()
    End Sub

    Public Sub New(ByVal tableName As String)
        MyBase.New(tableName)
        InitializeColumns()
    End Sub

    Private Sub InitializeColumns()
        'Date as DateTime
        Me.Columns.Clear()
        Me.Columns.Add("Date", GetType(System.DateTime))
        Me.Columns.Add("Times", Type.GetType("System.String"))
        Me.Columns.Add("RecordNumbers", Type.GetType("System.String"))
        Me.Columns.Add("TotalDuration", Type.GetType("System.String"))
        Me.Columns.Add("Distance", Type.GetType("System.String"))
        Me.Columns.Add("DateString", Type.GetType("System.String"))
        Me.Columns.Add("PhotoCount", Type.GetType("System.Int32"))
    End Sub

End Class
