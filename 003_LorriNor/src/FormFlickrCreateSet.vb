''' <summary>
''' Asks the name and description of a new Flickr photo set.
''' </summary>
Public Class FormFlickrCreateSet
    Private drResult As DialogResult = DialogResult.Cancel

    ''' <summary>
    ''' OK once a set name was entered; Cancel otherwise.
    ''' </summary>
    Public ReadOnly Property Result() As DialogResult
        Get
            Return drResult
        End Get
    End Property

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If txtSetName.Text.Trim = "" Then
            MsgBox("You must enter a set name", MsgBoxStyle.Exclamation)
            txtSetName.Select()
            Exit Sub
        End If
        drResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        drResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
