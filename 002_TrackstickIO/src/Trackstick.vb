''' <summary>
''' The GPS logger device.
''' It is reached through the USB serial bridge driver. A command goes as
''' [&amp;HA5][L][code][arguments...][checksum] and its reply comes as [&amp;H5A][L][code][status][data...][checksum],
''' L counting the bytes after the marker up to the checksum and the checksum being CheckSum of the frame.
''' Driver status codes raise the matching TrackstickException; a bad reply raises InvalidCommandStructure(CheckSum)Exception.
''' </summary>
Public Class Trackstick

    ''' <summary>
    ''' Receives the share of the memory read so far, in percent (0 to 100).
    ''' </summary>
    Public Delegate Sub UpdateProgressMethod(ByVal value As Integer)

    Private Const COMMAND_MARKER As Byte = &HA5
    Private Const REPLY_MARKER As Byte = &H5A

    Private Const CMD_ACKNOWLEDGE As Byte = &H1
    Private Const CMD_GET_DATE_TIME As Byte = &H2
    Private Const CMD_GET_TIME_DIFFERENCE As Byte = &H3
    Private Const CMD_SET_TIME_DIFFERENCE As Byte = &H4
    Private Const CMD_GET_DEVICE_NAME As Byte = &H5
    Private Const CMD_SET_DEVICE_NAME As Byte = &H6
    Private Const CMD_GET_PRODUCT_NAME As Byte = &H7
    Private Const CMD_GET_FIRMWARE_VERSION As Byte = &H8
    Private Const CMD_GET_MEMORY_INFO As Byte = &H9
    Private Const CMD_GET_BATTERY_LEVEL As Byte = &HA
    Private Const CMD_READ_MEMORY As Byte = &HB
    Private Const CMD_ERASE_MEMORY As Byte = &HC
    Private Const CMD_GET_CURRENT_STATUS As Byte = &HD

    ''' <summary>
    ''' Reply status: 0 done, 1 unknown command or wrong arguments, 2 the command's checksum was wrong,
    ''' 3 a setting out of range.
    ''' </summary>
    Private Const STATUS_OK As Byte = 0
    Private Const STATUS_BAD_COMMAND As Byte = 1
    Private Const STATUS_BAD_CHECKSUM As Byte = 2
    Private Const STATUS_BAD_SETTING As Byte = 3

    ''' <summary>
    ''' The most memory bytes one read command asks for.
    ''' </summary>
    Private Const READ_CHUNK_SIZE As Integer = 240
    Private Const REPLY_TIMEOUT_MILLISECONDS As Integer = 2000

    ''' <summary>
    ''' The driver's handle of the open device; 0 when closed.
    ''' </summary>
    Private iHandle As Integer = 0

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Opens the device; raises DeviceNotFoundException when none is plugged in.
    ''' </summary>
    Public Sub Open()
        If iHandle <> 0 Then Return
        Dim iNewHandle As Integer
        CheckStatus(UsbSerialBridge.Bridge.Open(iNewHandle))
        iHandle = iNewHandle
    End Sub

    ''' <summary>
    ''' Closes the device; does nothing when it is not open.
    ''' </summary>
    Public Sub Close()
        If iHandle = 0 Then Return
        ' The status is not checked: callers close in Finally blocks, and the handle is given up either way.
        UsbSerialBridge.Bridge.Close(iHandle)
        iHandle = 0
    End Sub

    ''' <summary>
    ''' True when the device answers; False when it does not answer in time.
    ''' </summary>
    Public Function Acknowledge() As Boolean
        Try
            Command(CMD_ACKNOWLEDGE, 0)
            Return True
        Catch ex As TrackstickException.DeviceNotRespondingException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The device clock (UTC) and whether it runs from the GPS signal or the real-time clock.
    ''' </summary>
    Public Function GetCurrentDateTime() As TrackstickDateTime
        Dim data() As Byte = Command(CMD_GET_DATE_TIME, 7)
        Return New TrackstickDateTime(CType(data(0), TrackstickDateTimeType),
                                      New DateTime(2000 + data(1), data(2), data(3), data(4), data(5), data(6)))
    End Function

    ''' <summary>
    ''' The device's time difference in minutes from GMT.
    ''' </summary>
    Public Function GetTimeDifference() As Double
        Dim data() As Byte = Command(CMD_GET_TIME_DIFFERENCE, 2)
        Dim iMinutes As Integer = data(0) * 256 + data(1)
        If iMinutes >= 32768 Then iMinutes -= 65536
        Return iMinutes
    End Function

    ''' <summary>
    ''' Sets the time difference, rounded to whole minutes; InvalidSettingException when the device refuses it.
    ''' </summary>
    Public Sub SetTimeDifference(ByVal minutes As Double)
        Dim iMinutes As Integer = CInt(Math.Round(minutes))
        If iMinutes < Short.MinValue OrElse iMinutes > Short.MaxValue Then Throw New TrackstickException.InvalidSettingException("The time difference is out of range.")
        Command(CMD_SET_TIME_DIFFERENCE, 0, CByte((iMinutes >> 8) And &HFF), CByte(iMinutes And &HFF))
    End Sub

    Public Function GetDeviceName() As String
        Return Text.Encoding.ASCII.GetString(Command(CMD_GET_DEVICE_NAME, -1))
    End Function

    ''' <summary>
    ''' Stores the device name; InvalidSettingException when the device refuses it (too long, or not printable ASCII).
    ''' </summary>
    Public Sub SetDeviceName(ByVal name As String)
        Command(CMD_SET_DEVICE_NAME, 0, Text.Encoding.GetEncoding(28591).GetBytes(If(name, "")))
    End Sub

    Public Function GetProductName() As String
        Return Text.Encoding.ASCII.GetString(Command(CMD_GET_PRODUCT_NAME, -1))
    End Function

    ''' <summary>
    ''' The firmware version, e.g. 3.06.
    ''' </summary>
    Public Function GetFirmwareVersion() As Double
        Dim data() As Byte = Command(CMD_GET_FIRMWARE_VERSION, 2)
        Return (data(0) * 100 + data(1)) / 100
    End Function

    Public Function GetRecordCount() As Integer
        Return ToInteger(Command(CMD_GET_MEMORY_INFO, 12), 8)
    End Function

    ''' <summary>
    ''' The share of the memory the records take, 0 to 100.
    ''' </summary>
    Public Function GetMemoryUsedPercent() As Double
        Dim data() As Byte = Command(CMD_GET_MEMORY_INFO, 12)
        Dim iSize As Integer = ToInteger(data, 4)
        If iSize = 0 Then Return 0
        Return ToInteger(data, 0) * 100.0 / iSize
    End Function

    ''' <summary>
    ''' The battery level, 0 (empty) to 9 (full).
    ''' </summary>
    Public Function GetBatteryLevel() As Integer
        Return Command(CMD_GET_BATTERY_LEVEL, 1)(0)
    End Function

    ''' <summary>
    ''' Reads the used memory: the records back to back as the device wrote them. UpdateProgress, when given,
    ''' receives the percent read after each chunk.
    ''' </summary>
    Public Function ReadMemory(Optional ByVal UpdateProgress As UpdateProgressMethod = Nothing) As Byte()
        Dim iUsed As Integer = ToInteger(Command(CMD_GET_MEMORY_INFO, 12), 0)
        Dim memory(iUsed - 1) As Byte
        Dim iAddress As Integer = 0
        Do While iAddress < iUsed
            Dim iCount As Integer = Math.Min(READ_CHUNK_SIZE, iUsed - iAddress)
            Dim chunk() As Byte = Command(CMD_READ_MEMORY, iCount, CByte((iAddress >> 24) And &HFF), CByte((iAddress >> 16) And &HFF),
                                          CByte((iAddress >> 8) And &HFF), CByte(iAddress And &HFF), CByte(iCount))
            chunk.CopyTo(memory, iAddress)
            iAddress += iCount
            If UpdateProgress IsNot Nothing Then UpdateProgress(CInt(CLng(iAddress) * 100 \ iUsed))
        Loop
        If UpdateProgress IsNot Nothing AndAlso iUsed = 0 Then UpdateProgress(100)
        Return memory
    End Function

    Public Sub EraseMemory()
        Command(CMD_ERASE_MEMORY, 0)
    End Sub

    ''' <summary>
    ''' The 22-byte current-status block of the latest live fix, as New TrackstickLocation(block, True) reads it.
    ''' </summary>
    Public Function GetCurrentStatus() As Byte()
        Return Command(CMD_GET_CURRENT_STATUS, 22)
    End Function

    ''' <summary>
    ''' Sends a command and returns the data of its reply, checking that the data are replyLength bytes long
    ''' (any length when replyLength is -1).
    ''' </summary>
    Private Function Command(ByVal code As Byte, ByVal replyLength As Integer, ByVal ParamArray args() As Byte) As Byte()
        If iHandle = 0 Then Throw New TrackstickException.DeviceNotOpenedException("The device is not open.")
        If args.Length > 252 Then Throw New TrackstickException.InvalidCommandStructureException("The command is too long.")
        Dim frame(args.Length + 3) As Byte
        frame(0) = COMMAND_MARKER
        frame(1) = CByte(args.Length + 2)
        frame(2) = code
        args.CopyTo(frame, 3)
        frame(frame.Length - 1) = CheckSum(frame)
        Dim iWritten As Integer
        CheckStatus(UsbSerialBridge.Bridge.Write(iHandle, frame, frame.Length, iWritten))
        If iWritten <> frame.Length Then Throw New TrackstickException.FailedToWriteDeviceException("The command was not written whole.")

        Dim reply() As Byte = ReadBytes(2)
        If reply(0) <> REPLY_MARKER OrElse reply(1) < 3 Then Throw New TrackstickException.InvalidCommandStructureException("The device's reply is not framed.")
        Dim rest() As Byte = ReadBytes(reply(1))
        ReDim Preserve reply(reply(1) + 1)
        rest.CopyTo(reply, 2)
        If reply(reply.Length - 1) <> CheckSum(reply) Then Throw New TrackstickException.InvalidCommandStructureCheckSumException("The device's reply has a wrong checksum.")
        If reply(2) <> code Then Throw New TrackstickException.InvalidCommandStructureException("The device answered another command.")
        Select Case reply(3)
            Case STATUS_OK
            Case STATUS_BAD_CHECKSUM
                Throw New TrackstickException.InvalidCommandStructureCheckSumException("The device received a wrong checksum.")
            Case STATUS_BAD_SETTING
                Throw New TrackstickException.InvalidSettingException("The device refused the setting.")
            Case Else
                Throw New TrackstickException.InvalidCommandStructureException("The device refused the command.")
        End Select
        Dim data(reply.Length - 6) As Byte
        Array.Copy(reply, 4, data, 0, data.Length)
        If replyLength >= 0 AndAlso data.Length <> replyLength Then Throw New TrackstickException.InvalidCommandStructureException("The device's reply has a wrong length.")
        Return data
    End Function

    ''' <summary>
    ''' Reads count bytes from the device, waiting up to REPLY_TIMEOUT_MILLISECONDS for them.
    ''' </summary>
    Private Function ReadBytes(ByVal count As Integer) As Byte()
        Dim bytes(count - 1) As Byte
        Dim iHave As Integer = 0
        Dim swWait As Stopwatch = Stopwatch.StartNew
        Do While iHave < count
            Dim buffer(count - iHave - 1) As Byte
            Dim iRead As Integer
            CheckStatus(UsbSerialBridge.Bridge.Read(iHandle, buffer, buffer.Length, iRead))
            Array.Copy(buffer, 0, bytes, iHave, iRead)
            iHave += iRead
            If iRead = 0 Then
                If swWait.ElapsedMilliseconds > REPLY_TIMEOUT_MILLISECONDS Then Throw New TrackstickException.DeviceNotRespondingException("The device does not answer.")
                Threading.Thread.Sleep(10)
            End If
        Loop
        Return bytes
    End Function

    ''' <summary>
    ''' Big-endian 32-bit value at offset.
    ''' </summary>
    Private Shared Function ToInteger(ByVal bytes() As Byte, ByVal offset As Integer) As Integer
        Return (CInt(bytes(offset)) << 24) Or (CInt(bytes(offset + 1)) << 16) Or (CInt(bytes(offset + 2)) << 8) Or bytes(offset + 3)
    End Function

    ''' <summary>
    ''' Raises the TrackstickException of a driver status code (1 to 18); 0 is success.
    ''' </summary>
    Private Shared Sub CheckStatus(ByVal status As Integer)
        Select Case status
            Case 0
            Case 1 : Throw New TrackstickException.InvalidHandleException("The device handle is not valid.")
            Case 2 : Throw New TrackstickException.DeviceNotFoundException("No device is plugged in.")
            Case 3 : Throw New TrackstickException.DeviceNotOpenedException("The device could not be opened.")
            Case 4 : Throw New TrackstickException.IOErrorException("The device did not complete the transfer.")
            Case 5 : Throw New TrackstickException.InsufficientResourcesException("The driver is out of resources.")
            Case 6 : Throw New TrackstickException.InvalidParameterException("The driver was given a wrong parameter.")
            Case 7 : Throw New TrackstickException.InvalidBaudRateException("The baud rate is not valid.")
            Case 8 : Throw New TrackstickException.DeviceNotOpenedForEraseException("The device is not open for erase.")
            Case 9 : Throw New TrackstickException.DeviceNotOpenedForWriteException("The device is not open for write.")
            Case 10 : Throw New TrackstickException.FailedToWriteDeviceException("Writing to the device failed.")
            Case 11 : Throw New TrackstickException.EEPROMReadFailedException("Reading the EEPROM failed.")
            Case 12 : Throw New TrackstickException.EEPROMWriteFailedException("Writing the EEPROM failed.")
            Case 13 : Throw New TrackstickException.EEPROMEraseFailedException("Erasing the EEPROM failed.")
            Case 14 : Throw New TrackstickException.EEPROMNotPresentException("No EEPROM is present.")
            Case 15 : Throw New TrackstickException.EEPROMNotProgrammedException("The EEPROM is not programmed.")
            Case 16 : Throw New TrackstickException.InvalidArgsException("The driver was given wrong arguments.")
            Case 17 : Throw New TrackstickException.NotSupportedException("The driver does not support the call.")
            Case Else : Throw New TrackstickException.OtherErrorException("The driver reported error " & status & ".")
        End Select
    End Sub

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
