Imports Trackstick_IO.UnitsOfMeasurement

''' <summary>
''' A list of tracks or routes with the units, formats and time zone they print with, and the
''' time, distance, photos and area they cover together.
''' </summary>
Public MustInherit Class TrackstickLocationsList(Of T As TrackstickLocations)
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Only the duration and speed units shape this list's own printed totals. Add stores tracks or
    ''' routes as they are and does not hand these settings to them.
    ''' </summary>
    Private sDateFormat, sTimeFormat As String
    Private eLatLongUnit As LatLongUnit
    Private eSpeedUnit As SpeedUnit
    Private eCourseUnit As CourseUnit
    Private eAltitudeUnit As AltitudeUnit
    Private eDurationUnit As DurationUnit
    Private eTempUnit As TemperatureUnit
    Private mlMapLink As TrackstickLocation.InternetMapLink
    Private tsUTCOffset As TimeSpan
    Private bAutoAdjustForDaylightSavings As Boolean

    Public Sub New()
        ' A new TrackstickLocations is built only to read its starting settings, so a new list
        ' starts with the same units, formats, map link and time zone settings as a new
        ' collection.
        CopyMetaData(New TrackstickLocations)
    End Sub

    ''' <summary>
    ''' Takes the units, formats and time zone settings of a collection of locations.
    ''' </summary>
    Public Sub CopyMetaData(ByVal locations As TrackstickLocations)
        ' Values are copied once, so later changes to locations do not reach this list, and
        ' changes here do not reach locations.
        sDateFormat = locations.DateFormat
        sTimeFormat = locations.TimeFormat
        eLatLongUnit = locations.LatLongUnit
        eSpeedUnit = locations.SpeedUnit
        eCourseUnit = locations.CourseUnit
        eAltitudeUnit = locations.AltitudeUnit
        eDurationUnit = locations.DurationUnit
        eTempUnit = locations.TemperatureUnit
        mlMapLink = locations.MapLink
        tsUTCOffset = locations.UTCOffset
        bAutoAdjustForDaylightSavings = locations.AutoAdjustForDaylightSavings
    End Sub

    Public Function Add(ByVal value As T) As T
        ' Nothing is checked for Nothing or duplicates; the same track added twice is counted
        ' twice by Duration and GetDistance. The value is returned so a caller can add and use it
        ' in one expression.
        Me.InnerList.Add(value)
        Return value
    End Function

    Default Public ReadOnly Property Item(ByVal Index As Integer) As T
        Get
            ' An Index outside 0 to Count - 1 throws from the inner list.
            Return DirectCast(Me.InnerList(Index), T)
        End Get
    End Property

    ''' <summary>
    ''' The last location of the last track or route; Nothing when empty.
    ''' </summary>
    Public ReadOnly Property Last() As TrackstickLocation
        Get
            If Me.Count = 0 Then Return Nothing
            ' The last track or route decides the result even when an earlier one ends later, so
            ' this relies on the items being added in time order.
            Return Me.Item(Me.Count - 1).Last
        End Get
    End Property

    ''' <summary>
    ''' The minutes of all tracks or routes added together.
    ''' </summary>
    Public ReadOnly Property Duration() As Integer
        Get
            ' Each item's Duration runs from its first location to the end of its last stay, so
            ' the time between tracks is left out; tracks of 90 and 45 minutes give 135.
            Dim iMinutes As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                iMinutes += Me.Item(i).Duration
            Next
            Return iMinutes
        End Get
    End Property

    Public ReadOnly Property GetDuration() As String
        Get
            ' The list's own duration unit is used, not the items'; with HoursMinutes, 135 minutes
            ' prints "2 hr 15 min".
            Return TrackstickLocations.FormatDuration(Me.Duration, eDurationUnit)
        End Get
    End Property

    Public Function GetDistance(Optional ByVal IncludeUnitLabel As Boolean = True) As String
        ' Miles are summed per item and converted once at the end, so the gap from the end of one
        ' track to the start of the next is not counted; 6.2 and 3.8 miles in KilometersPerHour
        ' give "16.1 km".
        Dim dMiles As Double = 0
        For i As Integer = 0 To Me.Count - 1
            dMiles += Me.Item(i).DistanceMiles
        Next
        Return TrackstickLocations.FormatDistance(dMiles, eSpeedUnit, IncludeUnitLabel)
    End Function

    ''' <summary>
    ''' Every existing photo of every track or route, each once.
    ''' </summary>
    Public Function GetPhotoNames() As List(Of String)
        ' Names keep the order they are first met across the items; a photo shared by two tracks
        ' appears once, at its first place.
        Dim slReturn As New List(Of String)
        For i As Integer = 0 To Me.Count - 1
            For Each sName As String In Me.Item(i).GetPhotoNames
                If Not slReturn.Contains(sName) Then slReturn.Add(sName)
            Next
        Next
        Return slReturn
    End Function

    Public ReadOnly Property LatitudeBoundNorth() As Double
        Get
            ' North and East take the greatest value, South and West the least.
            Return GetBound(True, True)
        End Get
    End Property

    Public ReadOnly Property LatitudeBoundSouth() As Double
        Get
            Return GetBound(True, False)
        End Get
    End Property

    Public ReadOnly Property LongitudeBoundEast() As Double
        Get
            Return GetBound(False, True)
        End Get
    End Property

    Public ReadOnly Property LongitudeBoundWest() As Double
        Get
            Return GetBound(False, False)
        End Get
    End Property

    ''' <summary>
    ''' The outermost bound of all tracks or routes; LAT_LONG_NONE when none has a position.
    ''' </summary>
    Private Function GetBound(ByVal Latitude As Boolean, ByVal Greatest As Boolean) As Double
        ' Starting at LAT_LONG_NONE lets the first real bound always replace it; items with no
        ' position report LAT_LONG_NONE and are skipped. North bounds of 45.2, none and 47.1 give
        ' 47.1.
        Dim dReturn As Double = TrackstickLocations.LAT_LONG_NONE
        Dim dBound As Double
        For i As Integer = 0 To Me.Count - 1
            If Latitude And Greatest Then
                dBound = Me.Item(i).LatitudeBoundNorth
            ElseIf Latitude Then
                dBound = Me.Item(i).LatitudeBoundSouth
            ElseIf Greatest Then
                dBound = Me.Item(i).LongitudeBoundEast
            Else
                dBound = Me.Item(i).LongitudeBoundWest
            End If
            ' Each item's bound is kept only when it is real and either nothing real has been kept
            ' yet or it lies further out in the chosen direction.
            If dBound <> TrackstickLocations.LAT_LONG_NONE AndAlso _
                    (dReturn = TrackstickLocations.LAT_LONG_NONE OrElse (Greatest And dBound > dReturn) OrElse (Not Greatest And dBound < dReturn)) Then
                dReturn = dBound
            End If
        Next
        Return dReturn
    End Function

    Public Property DateFormat() As String
        Get
            Return sDateFormat
        End Get
        Set(ByVal value As String)
            sDateFormat = value
        End Set
    End Property

    Public Property TimeFormat() As String
        Get
            Return sTimeFormat
        End Get
        Set(ByVal value As String)
            sTimeFormat = value
        End Set
    End Property

    Public Property LatLongUnit() As LatLongUnit
        Get
            Return eLatLongUnit
        End Get
        Set(ByVal value As LatLongUnit)
            eLatLongUnit = value
        End Set
    End Property

    Public Property SpeedUnit() As SpeedUnit
        Get
            Return eSpeedUnit
        End Get
        Set(ByVal value As SpeedUnit)
            eSpeedUnit = value
        End Set
    End Property

    Public Property CourseUnit() As CourseUnit
        Get
            Return eCourseUnit
        End Get
        Set(ByVal value As CourseUnit)
            eCourseUnit = value
        End Set
    End Property

    Public Property AltitudeUnit() As AltitudeUnit
        Get
            Return eAltitudeUnit
        End Get
        Set(ByVal value As AltitudeUnit)
            eAltitudeUnit = value
        End Set
    End Property

    Public Property DurationUnit() As DurationUnit
        Get
            Return eDurationUnit
        End Get
        Set(ByVal value As DurationUnit)
            eDurationUnit = value
        End Set
    End Property

    Public Property TemperatureUnit() As TemperatureUnit
        Get
            Return eTempUnit
        End Get
        Set(ByVal value As TemperatureUnit)
            eTempUnit = value
        End Set
    End Property

    Public Property MapLink() As TrackstickLocation.InternetMapLink
        Get
            Return mlMapLink
        End Get
        Set(ByVal value As TrackstickLocation.InternetMapLink)
            mlMapLink = value
        End Set
    End Property

    ''' <summary>
    ''' The offset is only stored here; nothing in this class shifts any date by it.
    ''' </summary>
    Public Property UTCOffset() As TimeSpan
        Get
            Return tsUTCOffset
        End Get
        Set(ByVal value As TimeSpan)
            tsUTCOffset = value
        End Set
    End Property

    Public Property AutoAdjustForDaylightSavings() As Boolean
        Get
            Return bAutoAdjustForDaylightSavings
        End Get
        Set(ByVal value As Boolean)
            bAutoAdjustForDaylightSavings = value
        End Set
    End Property

End Class

''' <summary>
''' The tracks of a collection of locations.
''' </summary>
Public Class TrackstickTracks
    Inherits TrackstickLocationsList(Of TrackstickTrack)
End Class

''' <summary>
''' The routes of a collection of locations.
''' </summary>
Public Class TrackstickRoutes
    Inherits TrackstickLocationsList(Of TrackstickRoute)
End Class
