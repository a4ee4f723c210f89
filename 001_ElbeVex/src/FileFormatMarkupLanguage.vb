' Writes location data to a markup file and provides shared image helpers. Save opens the target
' file, writes the subclass header, calls FileWriteLocations and then writes the footer, all
' through one StreamWriter that exists only while Save runs. Subclasses supply the header, footer
' and location writing, and FileWriteLocations must write through FileStreamWriter. The shared
' helpers replace XML-invalid control characters, scale images to a maximum edge length by
' redrawing or through GetThumbnailImage, and read the EXIF original capture time.
Imports System
Imports System.IO
Imports System.Text

Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Public MustInherit Class FileFormatMarkupLanguage
    Inherits FileFormat

#Region " Declarations "
    Public Enum PropertyTagID As Int32
        ''' <summary>
        ''' The EXIF DateTimeOriginal tag id, passed to GetPropertyItem by GetDateTime.
        ''' </summary>
        DateTimeOriginal = 36867
    End Enum

    ''' <summary>
    ''' Assigned at the start of Save and closed and set back to Nothing in its Finally block, so it
    ''' is Nothing outside a Save call.
    ''' </summary>
    Protected outputStreamWriter As StreamWriter
#End Region

#Region " Abstract Members "
    ''' <summary>
    ''' Save calls these three in order: FileHeader, then FileWriteLocations, then FileFooter.
    ''' </summary>
    Protected MustOverride Function FileHeader(ByVal FileName As String) As String
    Protected MustOverride Sub FileWriteLocations()
    Protected MustOverride Function FileFooter() As String
#End Region

#Region " Constructors/Destructors "
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal dataSource As Object)
        MyBase.New(dataSource)
    End Sub
#End Region

#Region " FileFormat Interface "
    Public Overrides Property DeviceName() As String
        Get
            ' Only the getter converts the value; the stored sDeviceName keeps the raw characters.
            Return GetValidXML(sDeviceName)
        End Get
        Set(ByVal Value As String)
            sDeviceName = Value
        End Set
    End Property

    Protected ReadOnly Property FileStreamWriter() As StreamWriter
        Get
            FileStreamWriter = Me.outputStreamWriter
        End Get
    End Property

    ''' <summary>
    ''' Any exception from opening or writing, including one thrown by a subclass override, is shown
    ''' in a message box and turned into a False result. Output written before the failure stays in
    ''' the file.
    ''' </summary>
    Public Overrides Function Save(ByVal FileName As String) As Boolean
        Dim fs As FileStream

        Save = True

        Try
            ' Create an instance of FileStream
            If (File.Exists(FileName) = True) Then
                fs = New FileStream(FileName, FileMode.Truncate, FileAccess.Write)
            Else
                fs = New FileStream(FileName, FileMode.CreateNew, FileAccess.Write)
            End If

            ' Set overridden outputStreamWriter to IO.StreamWriter instance
            outputStreamWriter = New StreamWriter(fs)

            ' Write the header
            outputStreamWriter.WriteLine(FileHeader(FileName))

            ' Write the GPS locations
            FileWriteLocations()

            ' Write the footer
            outputStreamWriter.WriteLine(FileFooter)

        Catch ex As Exception
            Save = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

        Finally
            If Not (fs Is Nothing) Then fs.Flush()

            ' Closing the writer also closes fs, so the later fs.Close runs on an already closed
            ' stream, which FileStream allows.
            If Not (outputStreamWriter Is Nothing) Then
                outputStreamWriter.Flush()
                outputStreamWriter.Close()
                outputStreamWriter = Nothing
            End If

            If Not (fs Is Nothing) Then fs.Close()
        End Try

    End Function
#End Region

#Region " File Format "
    ''' <summary>
    ''' Converts invalid XML characters to tildes
    ''' </summary>
    Public Shared Function GetValidXML(ByVal value As String) As String
        Dim uniChar As Char

        ' Builds the result one character at a time. For example, "A" & Chr(9) & Chr(7) becomes
        ' "A" & Chr(9) & "~": tab, line feed and carriage return are kept, while other codes below
        ' 32 and code 127 become "~". A Nothing argument throws on value.Length.
        GetValidXML = ""

        For i As Integer = 0 To value.Length - 1
            Select Case Asc(value(i))
                Case 0 To 8, 11 To 12, 14 To 31, 127
                    uniChar = "~"c
                Case Else
                    uniChar = value(i)
            End Select
            GetValidXML += uniChar
        Next
    End Function
#End Region

#Region " Image Handlers "
    Public Shared Function ResizeImage(ByVal SourceImageFileName As String, ByVal maxPixels As Integer) As System.Drawing.Image
        Dim newImage As System.Drawing.Image
        Dim fileStream As FileStream

        Try
            fileStream = New FileStream(SourceImageFileName, FileMode.Open, FileAccess.Read)
            newImage = Image.FromStream(fileStream, True, False)

            ' The loaded source is disposed in Finally once the overload has drawn it into a new
            ' bitmap. Nothing is returned when no resize is needed.
            Return ResizeImage(newImage, maxPixels)

        Catch ex As Exception
            Throw ex

        Finally
            If Not (fileStream Is Nothing) Then
                fileStream.Close()
                fileStream.Dispose()
            End If

            If Not (newImage Is Nothing) Then newImage.Dispose()
        End Try
    End Function

    Public Shared Function ResizeImage(ByVal img As Image, ByVal maxPixels As Integer) As Image
        Dim newWidth As Integer
        Dim newHeight As Integer
        Dim newBitmap As Bitmap
        Dim newGraphic As Graphics

        ' The longer side becomes maxPixels and the other side is scaled by floating-point
        ' division. For example, 4000x3000 with maxPixels 800 gives 800x600.
        If (img.Width > img.Height) Then
            newWidth = maxPixels
            newHeight = CInt(maxPixels / img.Width * img.Height)
        Else
            newHeight = maxPixels
            newWidth = CInt(maxPixels / img.Height * img.Width)
        End If

        ' Don't rexize the image if it is smaller than the max dimensions
        If (img.Width <= newWidth) And (img.Height <= newHeight) Then
            Return Nothing
        End If

        ' Graphics.FromImage cannot draw on an indexed pixel format, so palette images are redrawn
        ' as 32-bit ARGB.
        If (img.PixelFormat And PixelFormat.Indexed) = PixelFormat.Indexed Then
            newBitmap = New Bitmap(newWidth, newHeight, PixelFormat.Format32bppArgb)
        Else
            newBitmap = New Bitmap(newWidth, newHeight, img.PixelFormat)
        End If

        ' Use the same dpi as the original image if possible (Mono reads 0 for a JPEG that gives none)
        If img.HorizontalResolution > 0 And img.VerticalResolution > 0 Then newBitmap.SetResolution(img.HorizontalResolution, img.VerticalResolution)

        newGraphic = Graphics.FromImage(newBitmap)
        newGraphic.SmoothingMode = SmoothingMode.HighQuality
        newGraphic.InterpolationMode = InterpolationMode.HighQualityBicubic
        newGraphic.PixelOffsetMode = PixelOffsetMode.HighQuality

        ' Scales the whole source rectangle into the whole new bitmap.
        newGraphic.DrawImage(img, New Rectangle(0, 0, newBitmap.Width, newBitmap.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel)
        newGraphic.Dispose()

        ' Copy the property items the platform can set (Mono's GDI+ sets none on a new bitmap)
        For Each propItem As PropertyItem In img.PropertyItems
            Try
                newBitmap.SetPropertyItem(propItem)
            Catch ex As NotSupportedException
            End Try
        Next

        Return newBitmap
    End Function

    Public Shared Function GetThumbnail(ByVal SourceImageFileName As String, ByVal maxPixels As Integer) As Image
        Dim Callback As New Image.GetThumbnailImageAbort(AddressOf ThumbnailCallback)
        Dim fileStream As FileStream
        Dim newImage As Image

        Try
            fileStream = New FileStream(SourceImageFileName, FileMode.Open, FileAccess.Read)
            newImage = Image.FromStream(fileStream, True, False)

            Return GetThumbnail(newImage, maxPixels)

        Catch ex As Exception
            Throw ex

        Finally
            If Not (fileStream Is Nothing) Then
                fileStream.Close()
                fileStream.Dispose()
            End If

            If Not (newImage Is Nothing) Then newImage.Dispose()
        End Try
    End Function

    Public Shared Function GetThumbnail(ByVal img As Image, ByVal maxPixels As Integer) As Image
        Dim Callback As New Image.GetThumbnailImageAbort(AddressOf ThumbnailCallback)
        Dim returnImage As Image
        Dim newWidth As Integer
        Dim newHeight As Integer

        If (img.Width > img.Height) Then
            newWidth = maxPixels
            newHeight = CInt(maxPixels / img.Width * img.Height)
        Else
            newHeight = maxPixels
            newWidth = CInt(maxPixels / img.Height * img.Width)
        End If

        ' Don't rexize the image if it is smaller than the max dimensions
        If (img.Width <= newWidth) And (img.Height <= newHeight) Then
            Return Nothing
        End If

        ' Remove EmbeddedThumbnail
        img.RotateFlip(RotateFlipType.Rotate180FlipNone)
        img.RotateFlip(RotateFlipType.Rotate180FlipNone)

        returnImage = img.GetThumbnailImage(newWidth, newHeight, Callback, IntPtr.Zero)

        Return returnImage
    End Function

    ''' <summary>
    ''' GetThumbnailImage requires an abort delegate. Returning False means the thumbnail is never
    ''' aborted.
    ''' </summary>
    Private Shared Function ThumbnailCallback() As Boolean
        Return False
    End Function

    Public Shared Function GetDateTime(ByVal img As Image) As DateTime
        Dim propItem As PropertyItem
        Dim encoding As New System.Text.ASCIIEncoding

        Dim dateString As String
        Dim dateParts As String()

        Try
            ' GetPropertyItem throws when the tag is absent, and the Catch turns that into
            ' DateTime.MinValue.
            propItem = img.GetPropertyItem(PropertyTagID.DateTimeOriginal)
            encoding = New System.Text.ASCIIEncoding()

            ' Len - 1 drops the trailing NUL of the EXIF ASCII value. Replacing the space turns
            ' the "YYYY:MM:DD HH:MM:SS" layout into six colon-separated fields for year, month,
            ' day, hour, minute and second.
            dateString = encoding.GetString(propItem.Value, 0, propItem.Len - 1)
            dateString = dateString.Replace(" ", ":")

            dateParts = dateString.Split(":"c)

            GetDateTime = New DateTime(CInt(dateParts(0)), CInt(dateParts(1)), CInt(dateParts(2)), CInt(dateParts(3)), CInt(dateParts(4)), CInt(dateParts(5)))

        Catch ex As Exception
            ' MinValue is returned for a missing tag, a malformed string or an out-of-range date
            ' part.
            GetDateTime = DateTime.MinValue
        End Try
    End Function
#End Region
End Class
