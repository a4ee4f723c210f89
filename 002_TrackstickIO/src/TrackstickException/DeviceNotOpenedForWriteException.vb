' Provides an ApplicationException subclass whose two constructors pass nothing or a message to
' the base.
Namespace TrackstickException
Public Class DeviceNotOpenedForWriteException
    Inherits ApplicationException
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
End Namespace
