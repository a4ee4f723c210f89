''' <summary>
''' Shows the outcome of a run over many photos: a one-line summary above the details, such as
''' each photo that failed with its error.
''' </summary>
Public Class FormResults

End Class
