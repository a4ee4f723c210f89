''' <summary>
''' Messages for the errors of Flickr calls.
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

End Module
