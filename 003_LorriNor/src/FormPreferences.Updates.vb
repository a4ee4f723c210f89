''' <summary>
''' The Update button of the Options window.
''' </summary>
Partial Class FormPreferences

    ''' <summary>
    ''' Checks for a newer version now; the main window reports the answer, also when the program is
    ''' up to date or the update service cannot be reached.
    ''' </summary>
    Private Sub btnCheckForUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckForUpdates.Click
        FormMain.CheckForUpdatesNow(True)
    End Sub

End Class
