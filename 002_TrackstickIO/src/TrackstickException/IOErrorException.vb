' Declares an ApplicationException subclass; handlers can select it by type, message text
' optional.
Namespace TrackstickException
Public Class IOErrorException
    Inherits ApplicationException
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
End Namespace
