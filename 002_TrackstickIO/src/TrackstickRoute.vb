''' <summary>
''' One route: the way from one stop to the next inside a track
''' (<see cref="TrackstickLocations.GetRoutes">GetRoutes</see> splits them). A location stopped
''' for more than the stop threshold, in minutes, is a stop.
''' </summary>
Public Class TrackstickRoute
    Inherits TrackstickLocations

    Private iStopThreshold As Integer

    Public Sub New(ByVal StopThreshold As Integer)
        MyBase.New()
        iStopThreshold = StopThreshold
    End Sub

    ''' <summary>
    ''' The first location that is not a stop, where the travel begins; the first location when
    ''' every one is a stop.
    ''' </summary>
    Public ReadOnly Property TravelBegin() As TrackstickLocation
        Get
            For i As Integer = 0 To Me.Count - 1
                If Not Me.Item(i).Stopped(iStopThreshold) Then Return Me.Item(i)
            Next
            Return Me.PowerOn
        End Get
    End Property

    ''' <summary>
    ''' Minutes from <see cref="TravelBegin">TravelBegin</see> to the last location.
    ''' </summary>
    Public ReadOnly Property TravelDuration() As Integer
        Get
            If Me.Count = 0 Then Return 0
            Return CInt(DateDiff(DateInterval.Minute, Me.TravelBegin.DateTime, Me.Last.DateTime))
        End Get
    End Property

    Public ReadOnly Property GetTravelDuration() As String
        Get
            Return FormatDuration(Me.TravelDuration, Me.DurationUnit)
        End Get
    End Property

End Class
