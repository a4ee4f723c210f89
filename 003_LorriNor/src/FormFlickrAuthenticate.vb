''' <summary>
''' Signs a Flickr user in and gives the program access to the account. This plain window stands in
''' for Flickr's web sign-in: the user name entered is signed in through the Flickr library.
''' </summary>
Public Class FormFlickrAuthenticate

    Private FlickrAuth As FlickrNet.Auth
    Private FlickrUploadStatus As FlickrNet.UserStatus

    ''' <summary>
    ''' The signed-in user and its token; Nothing when the window was cancelled.
    ''' </summary>
    Public ReadOnly Property FlickrUserAuth() As FlickrNet.Auth
        Get
            Return FlickrAuth
        End Get
    End Property

    ''' <summary>
    ''' The signed-in user's upload allowance (bandwidth and sets).
    ''' </summary>
    Public ReadOnly Property FlickrUserUploadStatus() As FlickrNet.UserStatus
        Get
            Return FlickrUploadStatus
        End Get
    End Property

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If txtUserName.Text.Trim = "" Then
            MsgBox("You must enter a Flickr user name", MsgBoxStyle.Exclamation)
            txtUserName.Select()
            Exit Sub
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim auth As FlickrNet.Auth = New FlickrNet.Flickr(FLICKR_API_KEY, FLICKR_API_SECRET).AuthGetToken(txtUserName.Text.Trim)
            FlickrUploadStatus = New FlickrNet.Flickr(FLICKR_API_KEY, FLICKR_API_SECRET, auth.Token).PeopleGetUploadStatus()
            FlickrAuth = auth
            Me.Close()
        Catch ex As Exception
            FlickrMethods.MessageBox(ex, MsgBoxStyle.Exclamation, Nothing)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        FlickrAuth = Nothing
        Me.Close()
    End Sub

End Class
