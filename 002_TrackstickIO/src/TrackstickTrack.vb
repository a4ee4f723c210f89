''' <summary>
''' One track: the locations from a power-on, or from a break in time, to the next one
''' (<see cref="TrackstickLocations.GetTracks">GetTracks</see> splits them).
''' </summary>
Public Class TrackstickTrack
    Inherits TrackstickLocations

    Public Sub New()
        MyBase.New()
    End Sub

End Class
