' Provides a catchable ApplicationException subclass carrying no data beyond an optional message.
Namespace TrackstickException
Public Class EEPROMNotPresentException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
