' Supplies an ApplicationException subclass with a parameterless constructor and a message
' constructor.
Namespace TrackstickException
Public Class EEPROMWriteFailedException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
