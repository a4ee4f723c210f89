''' <summary>
''' Asks a question that is answered Yes or No.
''' </summary>
Public Class FormQuestionPrompt

    ''' <summary>
    ''' Shows the question modally; Yes or No (No when the window is closed).
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal question As String) As DialogResult
        lblQuestion.Text = question
        Return Me.ShowDialog()
    End Function

End Class
