' Defines an ApplicationException subclass built either empty or with descriptive message text.
Namespace TrackstickException
Public Class InvalidArgsException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
