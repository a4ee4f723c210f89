' Declares an exception type deriving from ApplicationException, constructible with or without
' message text.
Namespace TrackstickException
Public Class DeviceNotOpenedForEraseException
    Inherits ApplicationException
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
End Namespace
