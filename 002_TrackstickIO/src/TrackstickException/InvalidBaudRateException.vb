' Declares an ApplicationException subclass whose two constructors just call matching base
' constructors.
Namespace TrackstickException
Public Class InvalidBaudRateException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
