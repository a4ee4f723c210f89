' Derives from ApplicationException, so catching System.NotSupportedException never catches this
' same-named type.
Namespace TrackstickException
Public Class NotSupportedException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
