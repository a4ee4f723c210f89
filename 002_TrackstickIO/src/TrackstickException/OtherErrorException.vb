' Declares a general ApplicationException subclass with parameterless and message constructors.
Namespace TrackstickException
Public Class OtherErrorException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
