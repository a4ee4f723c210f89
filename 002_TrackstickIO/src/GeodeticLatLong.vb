''' <summary>
''' Class stores geodetic degrees minutes seconds (including sign) as a long where:
'''     1 Degree = 600000 points
'''     1 Minute = 10000 points
'''     1 Second = 166.667 points
''' </summary>
Public Class GeodeticLatLong
    Implements ICloneable

    ''' <summary>
    ''' Signed count of points; the sign stays in this value, and every getter works on it directly.
    ''' </summary>
    Public geodeticValue As Long
    Public NorthSouth As String


    Private shDecimalPlaces As Short

    ''' <summary>
    ''' The input is stored unchanged, so a negative value stays negative and only NorthSouth
    ''' records the sign as "-".
    ''' </summary>
    Sub New(ByVal geodeticLong As Long, ByVal decimalPlaces As Short)
        geodeticValue = geodeticLong
        NorthSouth = ""
        If geodeticLong < 0 Then
            NorthSouth = "-"
            geodeticValue = geodeticValue
        End If

        shDecimalPlaces = decimalPlaces
    End Sub

    Public Function getWholeDegrees() As Integer
        Dim x As Integer
        ' Integer division truncates toward zero, so -1,350,000 points gives -2 degrees, not -3.
        x = geodeticValue \ 600000
        Return x
    End Function
    Public Function getDecimalDegrees() As Double
        Dim x As Double
        x = geodeticValue / 600000
        ' Only this getter rounds, to DecimalPlaces digits.
        Return Math.Round(x, DecimalPlaces)
    End Function
    Public Function getWholeMinutes() As Integer
        Dim x As Integer
        ' Mod keeps the dividend's sign, so the minutes and seconds of a negative value come out
        ' negative.
        x = geodeticValue Mod 600000
        x \= 10000
        Return x
    End Function
    Public Function getDecimalMinutes() As Double
        Dim x As Double
        x = geodeticValue Mod 600000
        x /= 10000
        Return x
    End Function
    Public Function getWholeSeconds() As Integer
        Dim x As Integer
        x = geodeticValue Mod 10000
        ' Multiplying by 6 then dividing by 1000 turns points into whole seconds: 5000 points
        ' gives 30.
        x *= 6
        x \= 1000
        Return x
    End Function
    Public Function getDecimalSeconds() As Double
        Dim x As Double
        x = geodeticValue Mod 10000
        ' Each point is 0.006 seconds, so 2500 points gives 15.
        x *= 0.006
        Return x

    End Function
    Public Overrides Function toString() As String
        Dim dd As Long
        Dim mm As Long
        Dim ss As Long
        Dim negStr As String

        negStr = IIf(geodeticValue < 0, "-", "")
        dd = Math.Abs(getWholeDegrees())
        mm = Math.Abs(getWholeMinutes())
        ss = Math.Abs(getWholeSeconds())

        ' Chr(176) is the degree sign. 1,350,000 points gives 2° 15' 00".
        Return negStr & dd & Chr(176) & " " & Format(mm, "00") & "' " & Format(ss, "00") & """"
    End Function

    Public Property DecimalPlaces() As Short
        Get
            Return shDecimalPlaces
        End Get
        Set(ByVal Value As Short)
            shDecimalPlaces = Value
        End Set
    End Property
    Public Function Clone() As System.Object Implements System.ICloneable.Clone
        ' A memberwise copy is enough here, because every field is a value type or an immutable
        ' string.
        Return Me.MemberwiseClone
    End Function

End Class
