' Supplies a distinct ApplicationException subclass so callers can catch this case by type alone.
Namespace TrackstickException
Public Class DeviceNotRespondingException
    Inherits ApplicationException
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
End Namespace
