' Declares an ApplicationException subclass constructible bare or with a message for the base.
Namespace TrackstickException
Public Class InvalidHandleException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
