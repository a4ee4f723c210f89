' Defines an ApplicationException subclass whose constructors add no state of their own.
Namespace TrackstickException
Public Class FailedToWriteDeviceException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
