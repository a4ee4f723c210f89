' Defines an ApplicationException subclass; it does not derive from the checksum exception type.
Namespace TrackstickException
Public Class InvalidCommandStructureException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
