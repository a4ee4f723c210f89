' Provides an ApplicationException subclass separate from the command-structure exception, so
' handlers can tell them apart.
Namespace TrackstickException
Public Class InvalidCommandStructureCheckSumException
    Inherits ApplicationException
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
End Namespace
