' Provides an ApplicationException subclass holding nothing beyond what ApplicationException
' already carries, created with or without text.
Namespace TrackstickException
Public Class InsufficientResourcesException
    Inherits ApplicationException
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
End Namespace
