''' <summary>
''' The GPS logger device.
''' </summary>
Public Class Trackstick

    ''' <summary>
    ''' The checksum of a record, a properties block or a command: the sum, modulo 256, of bytes(0)
    ''' up to and including bytes(bytes(1)), the length byte giving how many follow the marker.
    ''' </summary>
    Public Shared Function CheckSum(ByVal bytes() As Byte) As Byte
        Dim iSum As Integer = 0
        For i As Integer = 0 To bytes(1)
            iSum = (iSum + bytes(i)) And &HFF
        Next
        Return CByte(iSum)
    End Function

End Class
