' Declares an ApplicationException subclass; its constructors only forward to the base class.
Namespace TrackstickException
Public Class EEPROMEraseFailedException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
