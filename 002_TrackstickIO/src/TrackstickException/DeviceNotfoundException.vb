' Defines an ApplicationException subclass that adds no members beyond two forwarding
' constructors.
Namespace TrackstickException
Public Class DeviceNotFoundException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
