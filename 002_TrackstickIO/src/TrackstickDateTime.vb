''' <summary>
''' Device timestamp with its kind, plus its offset in seconds from the computer clock.
''' </summary>
Public Class TrackstickDateTime

    Private pType As TrackstickDateTimeType
    Private pDateTime As DateTime

    ''' <summary>
    ''' No type is given, so this holds the Long from DateDiff as an Object; SystemDateTimeDiff
    ''' converts it to Double on each read.
    ''' </summary>
    Private dSystemDateTimeDiff


    Public Sub New()
        pType = TrackstickDateTimeType.RTC
        pDateTime = New DateTime
        ' New DateTime is DateTime.MinValue, so this offset is a very large positive number.
        dSystemDateTimeDiff = DateDiff(DateInterval.Second, pDateTime, Now)
    End Sub

    Public Sub New(ByVal typeValue As TrackstickDateTimeType, ByVal dateTimeValue As DateTime)
        pType = typeValue
        pDateTime = dateTimeValue
        ' Seconds from the device time to Now, taken once: device 10:00:00, computer 10:00:05
        ' gives 5.
        dSystemDateTimeDiff = DateDiff(DateInterval.Second, pDateTime, Now)
    End Sub

    Public Property Type() As TrackstickDateTimeType
        Get
            Type = pType
        End Get
        Set(ByVal Value As TrackstickDateTimeType)
            pType = Value
        End Set
    End Property

    Public Property DateTime() As DateTime
        Get
            DateTime = pDateTime
        End Get
        Set(ByVal Value As DateTime)
            ' A new time here also retakes SystemDateTimeDiff against Now.
            pDateTime = Value
            dSystemDateTimeDiff = DateDiff(DateInterval.Second, pDateTime, Now)
        End Set
    End Property

    Public ReadOnly Property SystemDateTimeDiff() As Double
        Get
            SystemDateTimeDiff = dSystemDateTimeDiff
        End Get
    End Property

End Class

''' <summary>
''' The clock a device time was read from: the GPS time signal, the device's real-time clock, or UTC.
''' </summary>
Public Enum TrackstickDateTimeType
    GPS
    RTC
    UTC
End Enum
