''' <summary>
''' The photo tools of the main window.
''' </summary>
Partial Public Class FormMain

    ''' <summary>
    ''' Opens a new photo properties window inside the main window.
    ''' </summary>
    Private Sub AdjustPhotoPropertiesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdjustPhotoPropertiesToolStripMenuItem.Click
        Dim frmPhotoProperties As New FormPhotoProperties(Me)
        frmPhotoProperties.MdiParent = Me
        frmPhotoProperties.Show()
    End Sub

End Class
