''' <summary>
''' The window shown while the program starts, when the preference says so.
''' </summary>
Public Class FormSplashScreen

    Private Sub FormSplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblProduct.Text = My.Application.Info.ProductName
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
        lblCopyright.Text = My.Application.Info.Copyright
    End Sub

End Class
