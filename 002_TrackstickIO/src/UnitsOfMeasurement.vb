''' <summary>
''' The units in which locations, tracks and routes print their values. The stored values stay in
''' decimal degrees, kilometers per hour, degrees, meters, minutes and degrees Celsius.
''' </summary>
Public NotInheritable Class UnitsOfMeasurement

    Public Enum LatLongUnit
        DecimalDegrees
        DMSP
    End Enum

    Public Enum SpeedUnit
        KilometersPerHour
        MilesPerHour
        Knots
    End Enum

    Public Enum CourseUnit
        Degrees
        CompassDirection
    End Enum

    Public Enum AltitudeUnit
        Meters
        Feet
    End Enum

    Public Enum DurationUnit
        Minutes
        HoursMinutes
    End Enum

    Public Enum TemperatureUnit
        Celsius
        Fahrenheit
    End Enum

End Class
