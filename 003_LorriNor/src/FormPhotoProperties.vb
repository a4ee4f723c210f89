' Handles the photo properties window's form-level events. The Open button reloads the photos, and
' activation keeps a visible status window in front. The grid's cursor follows the form's, and
' closing asks for confirmation while photos still have matched locations that are not geotagged.
Imports ElbeVex

Partial Public Class FormPhotoProperties
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripBtnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBtnOpen.Click
        InitializePhotos()
    End Sub

#Region "Form Events"
    Private Sub FormPhotoProperties_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The form repaints only when a status form exists, whether or not that status form is
        ' visible.
        If IsNothing(statusForm) = False Then
            If statusForm.Visible = True Then
                statusForm.BringToFront()
                statusForm.Refresh()
                statusForm.Activate()
            End If
            Refresh()
        End If
    End Sub

    Private Sub FormPhotoProperties_CursorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.CursorChanged
        ' Copies the form's cursor to the grid whenever it changes.
        dgvPhotos.Cursor = Cursor
    End Sub

    Private Sub FormPhotoProperties_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If tblPhotos IsNot Nothing AndAlso tblPhotos.DirtyPhotoCount > 0 Then
            Dim result As MsgBoxResult
            result = MsgBox("There are photos with matched locations that have not been geotagged." & vbCrLf + vbCrLf + "Are you sure you want to exit?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            ' Answering No cancels the close; Yes lets it proceed.
            e.Cancel = (result = MsgBoxResult.No)
        End If
    End Sub
#End Region

End Class
