''' <summary>
''' The program's own file (.tsf): the location records of a download and the properties of the
''' download. The file starts with a 34-byte properties header, FF 20 00, the number of property
''' blocks (four bytes, most significant first), zeros, and at index 33 the checksum of bytes 0 to
''' 32. As many 34-byte property blocks follow: FF 20, the property id, the count of data bytes in
''' this block (0 to 29), the data, zeros, and the checksum at index 33. A value longer than 29
''' bytes (UTF-8) goes on in the next blocks of the same id. The location records come last, each
''' as the device writes it ([FF][L][L bytes], the last of them its checksum) and one extra byte.
''' </summary>
Public Class FileFormatTSF
    Inherits FileFormat

    Private Const BLOCK_LENGTH As Integer = 34
    Private Const BLOCK_DATA_LENGTH As Integer = 29

    Private Enum PropertyID As Byte
        DeviceName = 1
        ProductName = 2
        FirmwareVersion = 3
        SoftwareName = 4
        SoftwareVersion = 5
        DownloadDate = 6
        TimeZone = 7
        AutoAdjustForDaylightSavings = 8
        PhotoDirectory = 9
    End Enum

    Private sFileName As String = ""
    Private sTimeZone As String
    Private bAutoAdjustForDaylightSavings As Boolean
    Private sPhotoDirectory As String = ""
    ''' <summary>
    ''' The location records as the file holds them, each with its extra byte; Save writes them as
    ''' they are.
    ''' </summary>
    Private baRecords() As Byte

    ''' <summary>
    ''' Reads a .tsf file: its properties, then its locations. A file without the properties header
    ''' is not a .tsf file and raises InvalidDataException.
    ''' </summary>
    Public Sub New(ByVal FileName As String)
        Dim bytes() As Byte = IO.File.ReadAllBytes(FileName)
        Dim iRecordsStart As Integer = ReadProperties(bytes)
        If iRecordsStart = 0 Then Throw New IO.InvalidDataException(FileName & " cannot be opened: it has no .tsf header.")
        baRecords = New Byte(bytes.Length - iRecordsStart - 1) {}
        Array.Copy(bytes, iRecordsStart, baRecords, 0, baRecords.Length)

        Dim tlLocations As New Trackstick_IO.TrackstickLocations
        tlLocations.DeviceName = sDeviceName
        tlLocations.ProductName = sProductName
        tlLocations.FirmwareVersion = dFirmwareVersion
        tlLocations.SoftwareName = sSoftwareName
        tlLocations.DownloadDate = dtDownloadDate
        ' Add skips the properties header itself. It finds the records only while SoftwareVersion
        ' is Nothing, so that is set after.
        tlLocations.Add(bytes, True)
        tlLocations.SoftwareVersion = vSoftwareVersion
        oDataSource = tlLocations
        sFileName = FileName
    End Sub

    ''' <summary>
    ''' A file made from a download: the device's memory (records back to back, erased space FF) and
    ''' the locations decoded from it, whose device and software details are the file's.
    ''' </summary>
    Public Sub New(ByVal RawBytes() As Byte, ByVal Locations As Trackstick_IO.TrackstickLocations)
        MyBase.New(Locations)
        sDeviceName = If(Locations.DeviceName, "")
        sProductName = If(Locations.ProductName, "")
        dFirmwareVersion = Locations.FirmwareVersion
        sSoftwareName = If(Locations.SoftwareName, "")
        vSoftwareVersion = Locations.SoftwareVersion
        dtDownloadDate = Locations.DownloadDate
        baRecords = GetFileRecords(RawBytes)
    End Sub

    ''' <summary>
    ''' The file last read or saved; "" for a download not saved yet.
    ''' </summary>
    Public ReadOnly Property FileName() As String
        Get
            Return sFileName
        End Get
    End Property

    ''' <summary>
    ''' The time zone the locations are shown in, as the program names it ("As Recorded", "local" or
    ''' an item of its time-zone list); Nothing when the file stores none.
    ''' </summary>
    Public Property TimeZone() As String
        Get
            Return sTimeZone
        End Get
        Set(ByVal Value As String)
            sTimeZone = Value
        End Set
    End Property

    Public Property AutoAdjustForDaylightSavings() As Boolean
        Get
            Return bAutoAdjustForDaylightSavings
        End Get
        Set(ByVal Value As Boolean)
            bAutoAdjustForDaylightSavings = Value
        End Set
    End Property

    ''' <summary>
    ''' The folder of the photos matched to the locations; "" when none.
    ''' </summary>
    Public Property PhotoDirectory() As String
        Get
            Return sPhotoDirectory
        End Get
        Set(ByVal Value As String)
            sPhotoDirectory = If(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' Writes the properties and the location records; False when the file could not be written.
    ''' </summary>
    Public Overrides Function Save(ByVal FileName As String) As Boolean
        Try
            Dim blocks As New List(Of Byte())
            AddProperty(blocks, PropertyID.DeviceName, sDeviceName)
            AddProperty(blocks, PropertyID.ProductName, sProductName)
            AddProperty(blocks, PropertyID.FirmwareVersion, dFirmwareVersion.ToString("R", Globalization.CultureInfo.InvariantCulture))
            AddProperty(blocks, PropertyID.SoftwareName, sSoftwareName)
            If vSoftwareVersion IsNot Nothing Then AddProperty(blocks, PropertyID.SoftwareVersion, vSoftwareVersion.ToString)
            AddProperty(blocks, PropertyID.DownloadDate, dtDownloadDate.ToString("o", Globalization.CultureInfo.InvariantCulture))
            If sTimeZone IsNot Nothing Then AddProperty(blocks, PropertyID.TimeZone, sTimeZone)
            AddProperty(blocks, PropertyID.AutoAdjustForDaylightSavings, IIf(bAutoAdjustForDaylightSavings, "1", "0"))
            AddProperty(blocks, PropertyID.PhotoDirectory, sPhotoDirectory)

            Dim header(BLOCK_LENGTH - 1) As Byte
            header(0) = &HFF : header(1) = BLOCK_LENGTH - 2
            header(3) = CByte((blocks.Count >> 24) And &HFF) : header(4) = CByte((blocks.Count >> 16) And &HFF)
            header(5) = CByte((blocks.Count >> 8) And &HFF) : header(6) = CByte(blocks.Count And &HFF)
            header(BLOCK_LENGTH - 1) = Trackstick_IO.Trackstick.CheckSum(header)

            Using fs As New IO.FileStream(FileName, IO.FileMode.Create, IO.FileAccess.Write)
                fs.Write(header, 0, header.Length)
                For Each block As Byte() In blocks
                    fs.Write(block, 0, block.Length)
                Next
                fs.Write(baRecords, 0, baRecords.Length)
            End Using
            sFileName = FileName
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends the blocks of one property: its UTF-8 bytes, 29 to a block, and one empty block for
    ''' an empty value.
    ''' </summary>
    Private Shared Sub AddProperty(ByVal blocks As List(Of Byte()), ByVal id As PropertyID, ByVal value As String)
        Dim data() As Byte = Text.Encoding.UTF8.GetBytes(If(value, ""))
        Dim iOffset As Integer = 0
        Do
            Dim iCount As Integer = Math.Min(BLOCK_DATA_LENGTH, data.Length - iOffset)
            Dim block(BLOCK_LENGTH - 1) As Byte
            block(0) = &HFF : block(1) = BLOCK_LENGTH - 2 : block(2) = id : block(3) = CByte(iCount)
            Array.Copy(data, iOffset, block, 4, iCount)
            block(BLOCK_LENGTH - 1) = Trackstick_IO.Trackstick.CheckSum(block)
            blocks.Add(block)
            iOffset += iCount
        Loop While iOffset < data.Length
    End Sub

    ''' <summary>
    ''' Reads the properties header and blocks at the start of a file into the properties; returns
    ''' where the location records start (0 when the file has no header). Blocks with a wrong
    ''' checksum are left out.
    ''' </summary>
    Private Function ReadProperties(ByVal bytes() As Byte) As Integer
        If bytes.Length < BLOCK_LENGTH OrElse bytes(0) <> &HFF OrElse bytes(1) <> BLOCK_LENGTH - 2 OrElse bytes(2) <> 0 OrElse
            bytes(BLOCK_LENGTH - 1) <> Trackstick_IO.Trackstick.CheckSum(bytes) Then Return 0
        Dim iBlocks As Long = (CLng(bytes(3)) << 24) Or (CLng(bytes(4)) << 16) Or (CLng(bytes(5)) << 8) Or bytes(6)
        Dim iEnd As Integer = CInt(Math.Min(bytes.Length, BLOCK_LENGTH * (iBlocks + 1)))

        Dim values As New Dictionary(Of Byte, List(Of Byte))
        For iBlock As Integer = BLOCK_LENGTH To iEnd - BLOCK_LENGTH Step BLOCK_LENGTH
            Dim block(BLOCK_LENGTH - 1) As Byte
            Array.Copy(bytes, iBlock, block, 0, BLOCK_LENGTH)
            If block(1) <> BLOCK_LENGTH - 2 OrElse block(BLOCK_LENGTH - 1) <> Trackstick_IO.Trackstick.CheckSum(block) Then Continue For
            If Not values.ContainsKey(block(2)) Then values(block(2)) = New List(Of Byte)
            values(block(2)).AddRange(block.Skip(4).Take(Math.Min(CInt(block(3)), BLOCK_DATA_LENGTH)))
        Next

        For Each kv As KeyValuePair(Of Byte, List(Of Byte)) In values
            Dim sValue As String = Text.Encoding.UTF8.GetString(kv.Value.ToArray)
            Select Case CType(kv.Key, PropertyID)
                Case PropertyID.DeviceName : sDeviceName = sValue
                Case PropertyID.ProductName : sProductName = sValue
                Case PropertyID.FirmwareVersion : Double.TryParse(sValue, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dFirmwareVersion)
                Case PropertyID.SoftwareName : sSoftwareName = sValue
                Case PropertyID.SoftwareVersion : Version.TryParse(sValue, vSoftwareVersion)
                Case PropertyID.DownloadDate : Date.TryParseExact(sValue, "o", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.RoundtripKind, dtDownloadDate)
                Case PropertyID.TimeZone : sTimeZone = sValue
                Case PropertyID.AutoAdjustForDaylightSavings : bAutoAdjustForDaylightSavings = (sValue = "1")
                Case PropertyID.PhotoDirectory : sPhotoDirectory = sValue
            End Select
        Next
        Return iEnd
    End Function

    ''' <summary>
    ''' The records of the device's memory in the file's layout, one extra byte after each. The memory
    ''' is split as TrackstickLocations.Add splits it: a length byte FF drops the pair (erased space),
    ''' a length byte 0 or a record cut short ends it.
    ''' </summary>
    Private Shared Function GetFileRecords(ByVal raw() As Byte) As Byte()
        Dim records As New List(Of Byte)
        Dim i As Integer = 0
        While i + 1 < raw.Length
            Dim iLength As Integer = raw(i + 1)
            If iLength = &HFF Then
                i += 2
            ElseIf iLength = 0 OrElse i + 2 + iLength > raw.Length Then
                Exit While
            Else
                records.AddRange(raw.Skip(i).Take(iLength + 2))
                records.Add(0)
                i += iLength + 2
            End If
        End While
        Return records.ToArray
    End Function

End Class
