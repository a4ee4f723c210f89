Imports Trackstick_IO

''' <summary>
''' Writes location records in the device's byte layout (see TrackstickLocation.SetProperties).
''' </summary>
Public Module Records

    ''' <summary>
    ''' Writes the low count × 7 bits big-endian, 7 bits per byte with the high bit clear, and drops
    ''' higher bits. For example, 300 with count 2 is 2 × 128 + 44, giving {2, 44}.
    ''' </summary>
    Public Function SevenBit(ByVal value As Long, ByVal count As Integer) As Byte()
        Dim bytes(count - 1) As Byte
        For i As Integer = count - 1 To 0 Step -1
            bytes(i) = CByte(value And &H7F)
            value >>= 7
        Next
        Return bytes
    End Function

    ''' <summary>
    ''' One 33-byte record; degrees go in as 1/600000 units, 28-bit two's complement.
    ''' </summary>
    Public Function Record(ByVal number As Integer, ByVal time As Date, ByVal latitude As Double, ByVal longitude As Double,
                           Optional ByVal speedKph As Double = 0, Optional ByVal course As Double = 0, Optional ByVal altitudeMeters As Double = 0,
                           Optional ByVal durationMinutes As Integer = 0, Optional ByVal tempRaw As Integer = 512, Optional ByVal flags As Byte = 3) As Byte()
        Dim r(32) As Byte
        r(0) = &HFF : r(1) = 31 : r(2) = &H81
        SevenBit(number, 2).CopyTo(r, 3)
        ' The year is stored as an offset from 2000, so 2008 becomes 8.
        r(5) = CByte(time.Year - 2000) : r(6) = CByte(time.Month) : r(7) = CByte(time.Day) : r(8) = CByte(time.Hour) : r(9) = CByte(time.Minute)
        ' 45.0 becomes 27,000,000. The 28-bit mask turns a negative value into two's complement,
        ' so -75.0 (-45,000,000) becomes 223,435,456. Four 7-bit bytes hold exactly 28 bits.
        SevenBit(CLng(Math.Round(latitude * 600000)) And &HFFFFFFF, 4).CopyTo(r, 10)
        SevenBit(CLng(Math.Round(longitude * 600000)) And &HFFFFFFF, 4).CopyTo(r, 14)
        SevenBit(CLng(Math.Round(speedKph * 10)), 3).CopyTo(r, 18)
        SevenBit(CLng(Math.Round(course * 10)), 2).CopyTo(r, 21)
        SevenBit(CLng(Math.Round(altitudeMeters * 10)) And &HFFFFFFF, 4).CopyTo(r, 23)
        r(27) = 5 Or 8
        ' tempRaw is split: the bits above 7 go from bit 4 of this byte up, and the low 7 bits go
        ' into byte 31. The default 512 gives (4 << 4) Or 3 = 67 here and 0 in byte 31.
        r(28) = CByte(flags Or ((tempRaw >> 7) << 4))
        SevenBit(durationMinutes, 2).CopyTo(r, 29)
        r(31) = CByte(tempRaw And &H7F)
        ' Computed while byte 32 is still zero, then stored as the last byte.
        r(32) = Trackstick.CheckSum(r)
        Return r
    End Function

    ''' <summary>
    ''' Concatenates the records in argument order.
    ''' </summary>
    Public Function Join(ByVal ParamArray records()() As Byte) As Byte()
        Dim all As New List(Of Byte)
        For Each r As Byte() In records
            all.AddRange(r)
        Next
        Return all.ToArray
    End Function

End Module
