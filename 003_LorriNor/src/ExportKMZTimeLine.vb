''' <summary>
''' Sets up a KML export in which every point carries a timestamp and the points use two icon
''' styles: a walking cone while moving and a flag while stopped. Each constructor passes its source
''' (locations, tracks, routes, one route or an array of location groups) to the fly-through base,
''' then turns on timestamps and sets the icons, so the setup is the same whatever the source.
''' </summary>
Public Class ExportKMZTimeLine
    Inherits ExportKMZFlyThrough

    Public Sub New(ByVal locations As Trackstick_IO.TrackstickLocations, ByVal Continuous As Boolean, 
            ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean)
        MyBase.New(locations, Continuous, PhotoResizePixels, PhotoCourseVisible)
        ' Set after the base constructor has run, in every overload, so this setting holds for
        ' each source type.
        Me.bTimestamp = True
        SetIcons()
    End Sub
    Public Sub New(ByVal tracks As Trackstick_IO.TrackstickTracks, ByVal Continuous As Boolean, 
            ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean)
        MyBase.New(tracks, Continuous, PhotoResizePixels, PhotoCourseVisible)
        Me.bTimestamp = True
        SetIcons()
    End Sub
    Public Sub New(ByVal routes As Trackstick_IO.TrackstickRoutes, ByVal Continuous As Boolean,
        ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean)
        MyBase.New(routes, Continuous, PhotoResizePixels, PhotoCourseVisible)
        Me.bTimestamp = True
        SetIcons()
    End Sub
    Public Sub New(ByVal route As Trackstick_IO.TrackstickRoute, ByVal Continuous As Boolean,
        ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean)
        MyBase.New(route, Continuous, PhotoResizePixels, PhotoCourseVisible)
        Me.bTimestamp = True
        SetIcons()
    End Sub
    Public Sub New(ByVal locations() As Trackstick_IO.TrackstickLocations, ByVal Continuous As Boolean,
        ByVal PhotoResizePixels As Integer, ByVal PhotoCourseVisible As Boolean)
        MyBase.New(locations, Continuous, PhotoResizePixels, PhotoCourseVisible)
        Me.bTimestamp = True
        SetIcons()
    End Sub

    Private Sub SetIcons()

        Me.icoMoving = ElbeVex.FileFormatKML.KMLIconStyleID.cone_walking
        Me.icoStopped = ElbeVex.FileFormatKML.KMLIconStyleID.flag
        ' No-fix points reuse the same styles, so moving and stopped points look alike whether or
        ' not they had a fix.
        Me.icoNoFixMoving = Me.icoMoving
        Me.icoNoFixStopped = Me.icoStopped
    End Sub
End Class
