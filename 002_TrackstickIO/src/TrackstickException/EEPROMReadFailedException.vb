' Declares an ApplicationException subclass, distinguishable from sibling exceptions only by its
' type.
Namespace TrackstickException
Public Class EEPROMReadFailedException
	Inherits ApplicationException
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class
End Namespace
