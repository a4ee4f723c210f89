' Supplies an ApplicationException subclass, unrelated to ArgumentException, with two forwarding
' constructors.
Namespace TrackstickException
Public Class InvalidParameterException
    Inherits ApplicationException
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
End Namespace
