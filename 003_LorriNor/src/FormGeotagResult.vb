''' <summary>
''' Shows a result message in a modal dialog whose link label can open the output folder, reporting
''' any failure to open it in a message box.
''' </summary>
Public Class FormGeotagResult

    Overloads Function ShowDialog(ByVal message As String) As DialogResult
        ' The label is set before the base modal call so the text is in place when the form
        ' appears.
        lblMessage.Text = message
        Return MyBase.ShowDialog()
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub lnkOutputDirectory_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOutputDirectory.LinkClicked
        Try
            'Wrap the output folder name in quotes, which fixes a problem with embedded spaces
            Process.Start("""" & lnkOutputDirectory.Text & """")
        Catch ex As Exception
            ' The error is reported here rather than thrown, so the dialog stays open.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
