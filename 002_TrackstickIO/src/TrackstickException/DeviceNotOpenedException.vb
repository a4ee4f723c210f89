' Defines an ApplicationException subclass, built bare or with a caller-supplied message.
Namespace TrackstickException
Public Class DeviceNotOpenedException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
