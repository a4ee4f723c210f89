''' <summary>
''' Asks how to adjust the dates of all photos: shift them by hours, minutes and seconds, or set
''' them all to one date and time.
''' </summary>
Public Class FormPhotoAdjustDate
    Private drResult As DialogResult
    Public ReadOnly Property Result() As DialogResult
        Get
            Return drResult
        End Get
    End Property

    Private Sub FormPhotoAdjustDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        drResult = DialogResult.Cancel
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        drResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        drResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optOffSetAllDates_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optOffSetAllDates.CheckedChanged
        tblOffset.Enabled = optOffSetAllDates.Checked
        tblSetDate.Enabled = Not optOffSetAllDates.Checked
    End Sub
End Class
