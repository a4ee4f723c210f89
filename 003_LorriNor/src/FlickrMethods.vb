''' <summary>
''' Messages for the errors of Flickr calls and the question before a sign-in.
''' </summary>
Module FlickrMethods

    ''' <summary>
    ''' The message of an error from a Flickr call; an error Flickr itself returned also gives its
    ''' code, e.g. "Invalid auth token (Flickr error 98)".
    ''' </summary>
    Public Function GetFlickrExceptionMessage(ByVal ex As Exception) As String
        If TypeOf ex Is FlickrNet.FlickrApiException Then
            Return ex.Message & " (Flickr error " & CType(ex, FlickrNet.FlickrApiException).Code & ")"
        End If
        Return ex.Message
    End Function

    ''' <summary>
    ''' Shows the message of exObj, an exception from a Flickr call, in a message box.
    ''' </summary>
    Public Function MessageBox(ByVal exObj As Object, ByVal style As MsgBoxStyle, ByVal title As Object) As MsgBoxResult
        Return MsgBox(GetFlickrExceptionMessage(CType(exObj, Exception)), style, title)
    End Function

    ''' <summary>
    ''' Asks the user's leave before a Flickr user signs in; True when given.
    ''' </summary>
    Public Function ConfirmFlickrSignIn() As Boolean
        Dim sMsg As String = My.Application.Info.ProductName & " requires permission to connect to your Flickr account." & vbNewLine & vbNewLine & _
            "Press OK to visit the Flickr website and login to your account to grant permission."

        Return MsgBox(sMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Information) = MsgBoxResult.Ok
    End Function

End Module
