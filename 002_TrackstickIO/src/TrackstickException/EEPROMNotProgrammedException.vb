' Defines an ApplicationException subclass; the message overload hands its text straight to the
' base.
Namespace TrackstickException
Public Class EEPROMNotProgrammedException
    Inherits ApplicationException
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
End Namespace
