Imports System.Globalization

Partial Public Class TrackstickLocationsFilter

    ''' <summary>
    ''' The order locations are listed in: by date, then record number, then power status.
    ''' </summary>
    Public Const LOCATIONS_SORT As String = "Date ASC, RecordNumber ASC, PowerStatus ASC"

    ''' <summary>
    ''' Builds RowFilter, Sort and Text from the checked options, for the rows of a LocationsTable:
    ''' the date range on Date, the motion on InMotion, the bounds on Speed (or on Duration, the
    ''' minutes stopped, when Motion is "Stopped"), on RecordNumber and on TempValue (the numeric
    ''' temperature), a GPSFix of "Y" or "N", and PhotoCount for photos only. No checked option
    ''' gives an empty RowFilter, which keeps every row.
    ''' </summary>
    Public Sub BuildRowFilter()
        Dim clauses As New List(Of String)
        Dim texts As New List(Of String)

        If DateRangeChecked Then
            clauses.Add("Date >= " & DateLiteral(FromDate) & " AND Date <= " & DateLiteral(ToDate))
            texts.Add("from " & Format(FromDate, "g") & " to " & Format(ToDate, "g"))
        End If
        If Motion = "Moving" Or Motion = "Stopped" Then
            clauses.Add("InMotion = '" & IIf(Motion = "Moving", "Y", "N") & "'")
            texts.Add(LCase(Motion))
        End If

        Dim sStatusColumn As String = IIf(Motion = "Stopped", "Duration", "Speed")
        Dim sStatusName As String = IIf(Motion = "Stopped", "minutes stopped", "speed")
        If GreaterThanOrLessThanChecked Then
            AddBound(clauses, texts, sStatusColumn, sStatusName, GreaterThanOrLessThan, GreaterThanOrLessThanVal)
        ElseIf GreaterThanAndLessThanChecked Then
            AddBound(clauses, texts, sStatusColumn, sStatusName, GreaterThan, GreaterThanVal)
            AddBound(clauses, texts, sStatusColumn, sStatusName, LessThan, LessThanVal)
        End If

        If RecordNumGTorLTChecked Then
            AddBound(clauses, texts, "RecordNumber", "record #", RecordNumGTorLT, RecordNumGTorLTVal)
        ElseIf RecordNumGTAndLTChecked Then
            AddBound(clauses, texts, "RecordNumber", "record #", RecordNumGT, RecordNumGTVal)
            AddBound(clauses, texts, "RecordNumber", "record #", RecordNumLT, RecordNumLTVal)
        End If

        If TempGTorLTChecked Then
            AddBound(clauses, texts, "TempValue", "temperature", TempGTorLT, TempGTorLTVal)
        ElseIf TempGTAndLTChecked Then
            AddBound(clauses, texts, "TempValue", "temperature", TempGT, TempGTVal)
            AddBound(clauses, texts, "TempValue", "temperature", TempLT, TempLTVal)
        End If

        If GPSFix = "Y" Or GPSFix = "N" Then
            clauses.Add("GPSFix = '" & GPSFix & "'")
            texts.Add(IIf(GPSFix = "Y", "with", "without") & " GPS fix")
        End If
        If PhotosOnly Then
            clauses.Add("PhotoCount > 0")
            texts.Add("with photos")
        End If

        RowFilter = String.Join(" AND ", clauses.ToArray)
        Sort = LOCATIONS_SORT
        Text = String.Join(", ", texts.ToArray)
    End Sub

    ''' <summary>
    ''' Adds "Column op value" for a comparison named as the combo boxes name it, and the same with
    ''' the column's Name to Text; an unknown comparison adds nothing.
    ''' </summary>
    Private Shared Sub AddBound(ByVal clauses As List(Of String), ByVal texts As List(Of String), ByVal Column As String, ByVal Name As String, ByVal Comparison As String, ByVal Value As Double)
        Dim sOperator As String
        Select Case Comparison
            Case "Greater than" : sOperator = ">"
            Case "Greater than or equal to" : sOperator = ">="
            Case "Less than" : sOperator = "<"
            Case "Less than or equal to" : sOperator = "<="
            Case Else : Exit Sub
        End Select
        clauses.Add(Column & " " & sOperator & " " & Value.ToString(CultureInfo.InvariantCulture))
        texts.Add(Name & " " & sOperator & " " & Value)
    End Sub

    ''' <summary>
    ''' A date as a filter expression reads it: #MM/dd/yyyy HH:mm:ss#, invariant culture.
    ''' </summary>
    Private Shared Function DateLiteral(ByVal value As Date) As String
        Return "#" & value.ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#"
    End Function

End Class
