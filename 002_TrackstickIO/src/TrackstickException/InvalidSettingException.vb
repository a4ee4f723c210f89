' Defines an ApplicationException subclass carrying only an optional message through its
' constructors.
Namespace TrackstickException
Public Class InvalidSettingException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
