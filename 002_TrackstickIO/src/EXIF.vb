Imports System.Drawing
Imports System.Drawing.Imaging

''' <summary>
''' Reads the date and GPS position that a photo's EXIF data hold.
''' </summary>
Public Class EXIF

    Private Const TAG_GPS_LATITUDE_REF As Integer = &H1
    Private Const TAG_GPS_LATITUDE As Integer = &H2
    Private Const TAG_GPS_LONGITUDE_REF As Integer = &H3
    Private Const TAG_GPS_LONGITUDE As Integer = &H4
    Private Const TAG_GPS_ALTITUDE_REF As Integer = &H5
    Private Const TAG_GPS_ALTITUDE As Integer = &H6
    Private Const TAG_GPS_IMG_DIRECTION As Integer = &H11
    Private Const TAG_DATE_TIME_ORIGINAL As Integer = &H9003

    ''' <summary>
    ''' The date the photo in a file was taken; 1 January 1900 when the file holds none.
    ''' </summary>
    Public Shared Function GetDateTime(ByVal path As String) As Date
        Try
            Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
                Using img As Image = Image.FromStream(fs, False, False)
                    Return GetDateTime(img)
                End Using
            End Using
        Catch ex As Exception
            Return New Date(1900, 1, 1)
        End Try
    End Function

    ''' <summary>
    ''' The date the photo was taken (EXIF DateTimeOriginal); 1 January 1900 when it holds none.
    ''' </summary>
    Public Shared Function GetDateTime(ByVal img As Image) As Date
        Try
            Dim sDate As String = System.Text.Encoding.ASCII.GetString(img.GetPropertyItem(TAG_DATE_TIME_ORIGINAL).Value).TrimEnd(Chr(0))
            Return Date.ParseExact(sDate, "yyyy:MM:dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            Return New Date(1900, 1, 1)
        End Try
    End Function

    ''' <summary>
    ''' The GPS latitude; throws when the photo holds none.
    ''' </summary>
    Public Shared Function GetGPSLatitude(ByVal img As Image) As GeodeticLatLong
        Return GetGeodetic(img, TAG_GPS_LATITUDE, TAG_GPS_LATITUDE_REF, "S")
    End Function

    ''' <summary>
    ''' The GPS longitude; throws when the photo holds none.
    ''' </summary>
    Public Shared Function GetGPSLongitude(ByVal img As Image) As GeodeticLatLong
        Return GetGeodetic(img, TAG_GPS_LONGITUDE, TAG_GPS_LONGITUDE_REF, "W")
    End Function

    ''' <summary>
    ''' The GPS altitude in meters, negative below sea level; throws when the photo holds none.
    ''' </summary>
    Public Shared Function GetGPSAltitude(ByVal img As Image) As Double
        Dim dAltitude As Double = GetRational(img.GetPropertyItem(TAG_GPS_ALTITUDE).Value, 0)
        If img.PropertyIdList.Contains(TAG_GPS_ALTITUDE_REF) AndAlso img.GetPropertyItem(TAG_GPS_ALTITUDE_REF).Value(0) = 1 Then dAltitude = -dAltitude
        Return dAltitude
    End Function

    ''' <summary>
    ''' The direction the camera faced, in degrees; throws when the photo holds none.
    ''' </summary>
    Public Shared Function GetGPSImgDirection(ByVal img As Image) As Double
        Return GetRational(img.GetPropertyItem(TAG_GPS_IMG_DIRECTION).Value, 0)
    End Function

    ''' <summary>
    ''' Degrees, minutes and seconds (three rationals) with their N/S or E/W reference, as a geodetic
    ''' value of 600000 points a degree.
    ''' </summary>
    Private Shared Function GetGeodetic(ByVal img As Image, ByVal tag As Integer, ByVal refTag As Integer, ByVal negativeRef As String) As GeodeticLatLong
        Dim value() As Byte = img.GetPropertyItem(tag).Value
        Dim dDegrees As Double = GetRational(value, 0) + GetRational(value, 1) / 60 + GetRational(value, 2) / 3600
        If img.PropertyIdList.Contains(refTag) AndAlso System.Text.Encoding.ASCII.GetString(img.GetPropertyItem(refTag).Value).StartsWith(negativeRef) Then dDegrees = -dDegrees
        Return New GeodeticLatLong(CLng(Math.Round(dDegrees * 600000)), 6)
    End Function

    ''' <summary>
    ''' The index-th unsigned rational (two 32-bit little-endian integers) of a property value.
    ''' </summary>
    Private Shared Function GetRational(ByVal value() As Byte, ByVal index As Integer) As Double
        Dim dDenominator As Double = BitConverter.ToUInt32(value, index * 8 + 4)
        If dDenominator = 0 Then Return 0
        Return BitConverter.ToUInt32(value, index * 8) / dDenominator
    End Function

End Class
