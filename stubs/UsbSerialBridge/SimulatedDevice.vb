' Stands in for the GPS logger itself: it answers the Trackstick class's commands from the files of its folder (README.md).
Imports System.Globalization

''' <summary>
''' A GPS logger behind the bridge. Commands come as [&amp;HA5][L][code][arguments...][checksum] and replies go as
''' [&amp;H5A][L][code][status][data...][checksum]; L counts the bytes after the marker up to the checksum, and the
''' checksum is the sum, modulo 256, of the marker up to the last byte before it. Status 0 is done, 1 an unknown
''' command or wrong arguments, 2 a command whose checksum is wrong, 3 a setting out of range. Every answer is
''' computed from the files of the folder: memory.bin, settings.txt, fixes.txt (and fixes.next, corrupt-replies).
''' </summary>
Friend Class SimulatedDevice

    Private Const COMMAND_MARKER As Byte = &HA5
    Private Const REPLY_MARKER As Byte = &H5A
    ''' <summary>
    ''' The size of the device's memory in bytes.
    ''' </summary>
    Private Const MEMORY_SIZE As Integer = 1048576
    Private Const NAME_MAX_LENGTH As Integer = 20

    Private Const STATUS_OK As Byte = 0
    Private Const STATUS_BAD_COMMAND As Byte = 1
    Private Const STATUS_BAD_CHECKSUM As Byte = 2
    Private Const STATUS_BAD_SETTING As Byte = 3

    ''' <summary>
    ''' Handles opened at once share the folder's files.
    ''' </summary>
    Private Shared ReadOnly objFilesLock As New Object

    Private sFolder As String
    Private listInput As New List(Of Byte)
    Private listOutput As New List(Of Byte)

    Public Sub New(ByVal folder As String)
        sFolder = folder
    End Sub

    Public ReadOnly Property IsPluggedIn() As Boolean
        Get
            Return IO.Directory.Exists(sFolder)
        End Get
    End Property

    ''' <summary>
    ''' Takes bytes from the host and answers each complete command; bytes before a command marker are dropped.
    ''' </summary>
    Public Sub Receive(ByVal buffer() As Byte, ByVal count As Integer)
        SyncLock objFilesLock
            For i As Integer = 0 To count - 1
                listInput.Add(buffer(i))
            Next
            Do While listInput.Count > 0
                If listInput(0) <> COMMAND_MARKER Then
                    listInput.RemoveAt(0)
                ElseIf listInput.Count < 2 OrElse listInput.Count < listInput(1) + 2 Then
                    Exit Do
                Else
                    Dim frame() As Byte = listInput.GetRange(0, listInput(1) + 2).ToArray
                    listInput.RemoveRange(0, frame.Length)
                    Dim bCode As Byte = If(frame(1) >= 2, frame(2), CByte(0))
                    If frame(1) < 2 Then
                        Reply(bCode, STATUS_BAD_COMMAND, New Byte() {})
                    ElseIf frame(frame.Length - 1) <> CheckSum(frame) Then
                        Reply(bCode, STATUS_BAD_CHECKSUM, New Byte() {})
                    Else
                        Dim args(frame.Length - 5) As Byte
                        Array.Copy(frame, 3, args, 0, args.Length)
                        Answer(bCode, args)
                    End If
                End If
            Loop
        End SyncLock
    End Sub

    ''' <summary>
    ''' Gives the host up to count bytes of the replies waiting; returns how many.
    ''' </summary>
    Public Function Send(ByVal buffer() As Byte, ByVal count As Integer) As Integer
        SyncLock objFilesLock
            Dim iCount As Integer = Math.Min(count, listOutput.Count)
            listOutput.CopyTo(0, buffer, 0, iCount)
            listOutput.RemoveRange(0, iCount)
            Return iCount
        End SyncLock
    End Function

    Private Sub Answer(ByVal code As Byte, ByVal args() As Byte)
        Dim dictSettings As Dictionary(Of String, String) = ReadSettings()
        Select Case code
            Case &H1 ' acknowledge
                Reply(code, STATUS_OK, New Byte() {})
            Case &H2 ' current date and time: type (0 GPS, 1 RTC), YY MM DD hh mm ss, UTC
                Dim dtNow As Date = Date.UtcNow
                Dim bType As Byte = IIf(ReadFixes().Count > 0, 0, 1)
                Reply(code, STATUS_OK, New Byte() {bType, CByte(dtNow.Year - 2000), CByte(dtNow.Month), CByte(dtNow.Day),
                                                    CByte(dtNow.Hour), CByte(dtNow.Minute), CByte(dtNow.Second)})
            Case &H3 ' time difference, minutes from GMT, 16-bit two's complement
                Dim iMinutes As Integer = CInt(Setting(dictSettings, "timedifference", "0"))
                Reply(code, STATUS_OK, New Byte() {CByte((iMinutes >> 8) And &HFF), CByte(iMinutes And &HFF)})
            Case &H4 ' set the time difference
                If args.Length <> 2 Then Reply(code, STATUS_BAD_COMMAND, New Byte() {}) : Return
                Dim iMinutes As Integer = args(0) * 256 + args(1)
                If iMinutes >= 32768 Then iMinutes -= 65536
                If iMinutes < -720 OrElse iMinutes > 840 Then Reply(code, STATUS_BAD_SETTING, New Byte() {}) : Return
                dictSettings("timedifference") = CStr(iMinutes)
                WriteSettings(dictSettings)
                Reply(code, STATUS_OK, New Byte() {})
            Case &H5 ' device name
                Reply(code, STATUS_OK, Text.Encoding.ASCII.GetBytes(Setting(dictSettings, "name", "")))
            Case &H6 ' set the device name: printable ASCII, at most NAME_MAX_LENGTH characters
                If args.Length > NAME_MAX_LENGTH OrElse Array.Exists(args, Function(b) b < 32 OrElse b > 126) Then
                    Reply(code, STATUS_BAD_SETTING, New Byte() {}) : Return
                End If
                dictSettings("name") = Text.Encoding.ASCII.GetString(args)
                WriteSettings(dictSettings)
                Reply(code, STATUS_OK, New Byte() {})
            Case &H7 ' product name
                Reply(code, STATUS_OK, Text.Encoding.ASCII.GetBytes(Setting(dictSettings, "product", "GPS logger")))
            Case &H8 ' firmware version: whole part, hundredths
                Dim iHundredths As Integer = CInt(Math.Round(Double.Parse(Setting(dictSettings, "firmware", "3.06"), CultureInfo.InvariantCulture) * 100))
                Reply(code, STATUS_OK, New Byte() {CByte(iHundredths \ 100), CByte(iHundredths Mod 100)})
            Case &H9 ' memory: used bytes, memory size, record count, each 32-bit big-endian
                Dim iRecords As Integer
                Dim iUsed As Integer = UsedMemory(iRecords)
                Dim listData As New List(Of Byte)
                For Each iValue As Integer In New Integer() {iUsed, MEMORY_SIZE, iRecords}
                    listData.AddRange(New Byte() {CByte((iValue >> 24) And &HFF), CByte((iValue >> 16) And &HFF), CByte((iValue >> 8) And &HFF), CByte(iValue And &HFF)})
                Next
                Reply(code, STATUS_OK, listData.ToArray)
            Case &HA ' battery level 0..9
                Reply(code, STATUS_OK, New Byte() {CByte(Math.Max(0, Math.Min(9, CInt(Setting(dictSettings, "battery", "9")))))})
            Case &HB ' read memory: address (32-bit big-endian), count (at most 240); unwritten memory reads &HFF
                If args.Length <> 5 Then Reply(code, STATUS_BAD_COMMAND, New Byte() {}) : Return
                Dim iAddress As Integer = (CInt(args(0)) << 24) Or (CInt(args(1)) << 16) Or (CInt(args(2)) << 8) Or args(3)
                Dim iCount As Integer = args(4)
                If iCount > 240 OrElse iAddress < 0 OrElse iAddress + iCount > MEMORY_SIZE Then Reply(code, STATUS_BAD_COMMAND, New Byte() {}) : Return
                Dim chunk(iCount - 1) As Byte
                For i As Integer = 0 To iCount - 1
                    chunk(i) = &HFF
                Next
                Dim sPath As String = IO.Path.Combine(sFolder, "memory.bin")
                If IO.File.Exists(sPath) Then
                    Using fs As New IO.FileStream(sPath, IO.FileMode.Open, IO.FileAccess.Read)
                        If iAddress < fs.Length Then
                            fs.Seek(iAddress, IO.SeekOrigin.Begin)
                            fs.Read(chunk, 0, CInt(Math.Min(iCount, fs.Length - iAddress)))
                        End If
                    End Using
                End If
                Reply(code, STATUS_OK, chunk)
            Case &HC ' erase memory
                IO.File.WriteAllBytes(IO.Path.Combine(sFolder, "memory.bin"), New Byte() {})
                Reply(code, STATUS_OK, New Byte() {})
            Case &HD ' current status of the next live fix
                Reply(code, STATUS_OK, CurrentStatus())
            Case Else
                Reply(code, STATUS_BAD_COMMAND, New Byte() {})
        End Select
    End Sub

    ''' <summary>
    ''' Queues a reply frame; with the flag file corrupt-replies in the folder its checksum is off by one.
    ''' </summary>
    Private Sub Reply(ByVal code As Byte, ByVal status As Byte, ByVal data() As Byte)
        Dim frame(data.Length + 4) As Byte
        frame(0) = REPLY_MARKER
        frame(1) = CByte(data.Length + 3)
        frame(2) = code
        frame(3) = status
        data.CopyTo(frame, 4)
        frame(frame.Length - 1) = CheckSum(frame)
        If IO.File.Exists(IO.Path.Combine(sFolder, "corrupt-replies")) Then frame(frame.Length - 1) = CByte((frame(frame.Length - 1) + 1) And &HFF)
        listOutput.AddRange(frame)
    End Sub

    ''' <summary>
    ''' The device's own checksum: the sum, modulo 256, of bytes(0) to bytes(bytes(1)).
    ''' </summary>
    Private Shared Function CheckSum(ByVal bytes() As Byte) As Byte
        Dim iSum As Integer = 0
        For i As Integer = 0 To bytes(1)
            iSum = (iSum + bytes(i)) And &HFF
        Next
        Return CByte(iSum)
    End Function

    ''' <summary>
    ''' The bytes of memory.bin the records take, walking [&amp;HFF][L][L bytes] records from byte 0; the first byte
    ''' that starts no whole record ends the used memory.
    ''' </summary>
    Private Function UsedMemory(ByRef records As Integer) As Integer
        Dim sPath As String = IO.Path.Combine(sFolder, "memory.bin")
        Dim memory() As Byte = If(IO.File.Exists(sPath), IO.File.ReadAllBytes(sPath), New Byte() {})
        Dim iEnd As Integer = Math.Min(memory.Length, MEMORY_SIZE)
        Dim iUsed As Integer = 0
        records = 0
        Do While iUsed + 1 < iEnd AndAlso memory(iUsed) = &HFF AndAlso memory(iUsed + 1) > 0 AndAlso memory(iUsed + 1) < &HFF _
                AndAlso iUsed + memory(iUsed + 1) + 2 <= iEnd
            iUsed += memory(iUsed + 1) + 2
            records += 1
        Loop
        Return iUsed
    End Function

    ''' <summary>
    ''' The 22-byte current-status block of the next line of fixes.txt (the last line once all were taken; the
    ''' index of the next is kept in fixes.next): [3] flags (bit 0 fix, bit 1 altitude valid, bit 2 speed and course
    ''' valid), [5-8] latitude, [9-12] longitude, [13-16] altitude, [17-19] speed, [20-21] course, seven bits a byte
    ''' as in a record; [0-2] and [4] are 0. With no fixes the block is all 0: no fix.
    ''' </summary>
    Private Function CurrentStatus() As Byte()
        Dim block(21) As Byte
        Dim listFixes As List(Of String) = ReadFixes()
        If listFixes.Count = 0 Then Return block
        Dim sNextPath As String = IO.Path.Combine(sFolder, "fixes.next")
        Dim iNext As Integer = 0
        If IO.File.Exists(sNextPath) Then Integer.TryParse(IO.File.ReadAllText(sNextPath).Trim, iNext)
        iNext = Math.Max(0, Math.Min(iNext, listFixes.Count - 1))
        IO.File.WriteAllText(sNextPath, CStr(iNext + 1))

        Dim sFields() As String = listFixes(iNext).Split(","c)
        Dim dValues(4) As Double
        Dim bValid(4) As Boolean
        For i As Integer = 0 To 4
            bValid(i) = i < sFields.Length AndAlso Double.TryParse(sFields(i).Trim, NumberStyles.Float, CultureInfo.InvariantCulture, dValues(i))
        Next
        If Not (bValid(0) AndAlso bValid(1)) Then Return block
        block(3) = 1
        SevenBit(CLng(Math.Round(dValues(0) * 600000)) And &HFFFFFFF, 4).CopyTo(block, 5)
        SevenBit(CLng(Math.Round(dValues(1) * 600000)) And &HFFFFFFF, 4).CopyTo(block, 9)
        If bValid(2) Then
            block(3) = block(3) Or &H2
            SevenBit(CLng(Math.Round(dValues(2) * 10)) And &HFFFFFFF, 4).CopyTo(block, 13)
        End If
        If bValid(3) AndAlso bValid(4) Then
            block(3) = block(3) Or &H4
            SevenBit(CLng(Math.Round(dValues(3) * 10)), 3).CopyTo(block, 17)
            SevenBit(CLng(Math.Round(dValues(4) * 10)), 2).CopyTo(block, 20)
        End If
        Return block
    End Function

    ''' <summary>
    ''' The value in count bytes of seven bits each, most significant first.
    ''' </summary>
    Private Shared Function SevenBit(ByVal value As Long, ByVal count As Integer) As Byte()
        Dim bytes(count - 1) As Byte
        For i As Integer = count - 1 To 0 Step -1
            bytes(i) = CByte(value And &H7F)
            value >>= 7
        Next
        Return bytes
    End Function

    ''' <summary>
    ''' The lines of fixes.txt that hold a fix ("lat,long,altitude,speedKph,course"; blank lines and lines
    ''' starting with # are skipped).
    ''' </summary>
    Private Function ReadFixes() As List(Of String)
        Dim listFixes As New List(Of String)
        Dim sPath As String = IO.Path.Combine(sFolder, "fixes.txt")
        If Not IO.File.Exists(sPath) Then Return listFixes
        For Each sLine As String In IO.File.ReadAllLines(sPath)
            If sLine.Trim <> "" AndAlso Not sLine.Trim.StartsWith("#") Then listFixes.Add(sLine.Trim)
        Next
        Return listFixes
    End Function

    ''' <summary>
    ''' settings.txt as key=value lines (keys in any case; # starts a comment line).
    ''' </summary>
    Private Function ReadSettings() As Dictionary(Of String, String)
        Dim dictSettings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim sPath As String = IO.Path.Combine(sFolder, "settings.txt")
        If Not IO.File.Exists(sPath) Then Return dictSettings
        For Each sLine As String In IO.File.ReadAllLines(sPath)
            Dim iEquals As Integer = sLine.IndexOf("="c)
            If iEquals > 0 AndAlso Not sLine.TrimStart.StartsWith("#") Then dictSettings(sLine.Substring(0, iEquals).Trim) = sLine.Substring(iEquals + 1).Trim
        Next
        Return dictSettings
    End Function

    Private Sub WriteSettings(ByVal settings As Dictionary(Of String, String))
        Dim listLines As New List(Of String)
        For Each kv As KeyValuePair(Of String, String) In settings
            listLines.Add(kv.Key & "=" & kv.Value)
        Next
        IO.File.WriteAllLines(IO.Path.Combine(sFolder, "settings.txt"), listLines.ToArray)
    End Sub

    ''' <summary>
    ''' A setting, or its factory value when settings.txt does not give it.
    ''' </summary>
    Private Shared Function Setting(ByVal settings As Dictionary(Of String, String), ByVal key As String, ByVal factoryValue As String) As String
        If settings.ContainsKey(key) Then Return settings(key)
        Return factoryValue
    End Function

End Class
