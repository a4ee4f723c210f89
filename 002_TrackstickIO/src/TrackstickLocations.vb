' Holds an ordered collection of TrackstickLocation records, fills it by parsing raw device or
' .TSF bytes, and builds filtered or regrouped collections from it. The byte overloads of Add skip
' a header and any file-property blocks, cut the rest of the stream into length-prefixed segments,
' and hand each valid decoded record to Add(location). Add(location) is the single entry point
' that stamps the display settings onto a record, updates First, Last, the bounds and the min/max
' trackers, and spreads estimated seconds over records that share a minute. GetTracks splits the
' records into tracks by time gaps and power-on events, and GetRoutes, GroupStops and ExtendStops
' build on those tracks. Derived collections call CopyMetaData before adding, so the records added
' to them receive the same formatting settings.
Option Explicit On
Imports System.IO
Imports Trackstick_IO.UnitsOfMeasurement

Partial Public Class TrackstickLocations
    Inherits System.Collections.CollectionBase

    'Access key values
    Private lFirstLocation, lLastLocation As TrackstickLocation

    ''' <summary>
    ''' Display settings. Add copies each of these onto every location it receives, so they must be
    ''' set before locations are added if those records are to carry them.
    ''' </summary>
    Private sDateFormat, sTimeFormat As String
    Private eLatLongUnit As LatLongUnit
    Private eSpeedUnit As SpeedUnit
    Private eCourseUnit As CourseUnit
    Private eAltitudeUnit As AltitudeUnit
    Private eDurationUnit As DurationUnit
    Private eTempUnit As TemperatureUnit
    Private mlMapLink As TrackstickLocation.InternetMapLink

    ''' <summary>
    ''' Time zone settings. Add also stamps these onto each added location, and both CopyMetaData
    ''' overloads copy them.
    ''' </summary>
    Private bUseLocalTimeZone As Boolean
    Private tsUTCOffset As TimeSpan
    Private bAutoAdjustForDaylightSavings As Boolean

    ''' <summary>
    ''' Device and file metadata. Only the collection-to-collection CopyMetaData overload copies
    ''' these. FirmwareVersion selects the firmware-3 handling in both Add paths.
    ''' </summary>
    Private sDeviceName As String
    Private vSoftwareVersion As Version
    Private sSoftwareName As String
    Private dtDownloadDate As Date
    Private dFirmwareVersion As Double
    Private sProductName As String

    ''' <summary>
    ''' bPowerInterrupted becomes True once iPowerOnRecordCount reaches 2 power-on records under
    ''' firmware major version 3, and the counter stops at 2. bHasTemperature turns True on the
    ''' first reading within range.
    ''' </summary>
    Private bPowerInterrupted As Boolean
    Private iPowerOnRecordCount As Integer
    Private bHasTemperature As Boolean

    ''' <summary>
    ''' These fields reference the records that hold extreme values and are not copies. All of them
    ''' are Nothing until the first Add, so the Max/Min properties below need a non-empty
    ''' collection.
    ''' </summary>
    Private tlMinDate, tlMaxDate As TrackstickLocation

    Private tlMaxSpeed As TrackstickLocation
    Private tlMaxDuration As TrackstickLocation
    Private tlMaxTemp, tlMinTemp As TrackstickLocation
    Private tlMaxRecordNumber, tlMinRecordNumber As TrackstickLocation
    Protected bPowerOnAsFirst As Boolean

    ''' <summary>
    ''' Bounding box over PowerState.None records only. Each bound starts at LAT_LONG_NONE to mean
    ''' unset.
    ''' </summary>
    Private dLatitudeBoundNorth As Double
    Private dLatitudeBoundSouth As Double
    Private dLongitudeBoundEast As Double
    Private dLongitudeBoundWest As Double

    ''' <summary>
    ''' Sentinel for a bound that is not yet set. Add compares against it, so the first qualifying
    ''' record overwrites all four bounds.
    ''' </summary>
    Public Shared ReadOnly Property LAT_LONG_NONE() As Double
        Get
            Return 360
        End Get
    End Property

    Public Property DeviceName() As String
        Get
            Return sDeviceName
        End Get
        Set(ByVal value As String)
            sDeviceName = value
        End Set
    End Property

    Public Property SoftwareVersion() As Version
        Get
            Return vSoftwareVersion
        End Get
        Set(ByVal value As Version)
            vSoftwareVersion = value
        End Set
    End Property

    Public Property SoftwareName() As String
        Get
            Return sSoftwareName
        End Get
        Set(ByVal value As String)
            sSoftwareName = value
        End Set
    End Property

    Public Property DownloadDate() As Date
        Get
            Return dtDownloadDate
        End Get
        Set(ByVal value As Date)
            dtDownloadDate = value
        End Set
    End Property

    Public Property FirmwareVersion() As Double
        Get
            Return dFirmwareVersion
        End Get
        Set(ByVal value As Double)
            dFirmwareVersion = value
        End Set
    End Property

    Public Property ProductName() As String
        Get
            Return sProductName
        End Get
        Set(ByVal value As String)
            sProductName = value
        End Set
    End Property

    ''' <summary>
    ''' Instantiate a TrackstickLocations object
    ''' </summary>
    Public Sub New()
        ' DefaultUnits runs before any location can be added. The four bounds start at the
        ' sentinel so that the first PowerState.None record sets them.
        DefaultUnits()
        Me.sSoftwareName = ""
        Me.sDeviceName = ""
        Me.sProductName = ""
        Me.bPowerInterrupted = False
        Me.iPowerOnRecordCount = 0
        Me.bHasTemperature = False
        Me.dLatitudeBoundNorth = LAT_LONG_NONE
        Me.dLatitudeBoundSouth = LAT_LONG_NONE
        Me.dLongitudeBoundEast = LAT_LONG_NONE
        Me.dLongitudeBoundWest = LAT_LONG_NONE
    End Sub

    ''' <summary>
    ''' Progress callback used by the byte parser. It receives the count of bytes processed so far,
    ''' for example 401 after byte index 400.
    ''' </summary>
    Public Delegate Sub UpdateProgressMethod(ByVal value As Integer)


    ''' <summary>
    ''' Add locations to this object
    ''' </summary>
    ''' <param name="TrackstickRawBytes">The bytes to add</param>
    ''' <param name="IsFromTSF">True if the bytes are from a .TSF file</param>
    ''' <param name="UpdateProgressMethod">The method to call to update progress.  If nothing is specified, no method is called.</param>
    Public Overloads Function Add(ByVal TrackstickRawBytes() As Byte, ByVal IsFromTSF As Boolean, Optional ByVal UpdateProgressMethod As UpdateProgressMethod = Nothing) As Boolean
        ' Maps the .TSF flag to the byte parser's LengthCorrection: 1 for a file and 0 otherwise.
        ' This changes how each segment's length byte is read and how many trailing bytes are
        ' trimmed.
        If IsFromTSF Then
            Return Me.Add(TrackstickRawBytes, 1, UpdateProgressMethod)
        Else
            Return Me.Add(TrackstickRawBytes, 0, UpdateProgressMethod)
        End If
    End Function

    ''' <summary>
    ''' Add location to this object
    ''' </summary>
    ''' <param name="location">The location to add</param>
    Public Overloads Function Add(ByVal location As TrackstickLocation, Optional ByVal RecalcEstimatedSeconds As Boolean = True) As TrackstickLocation

        ' The location is appended before anything else, so the estimated-seconds pass below finds
        ' it at index Count-1 and scans backward from Count-2. Its own format and unit settings
        ' are then overwritten with this collection's.
        Me.InnerList.Add(location)

        location.DateFormat = DateFormat
        location.TimeFormat = TimeFormat
        location.LatLongUnit = LatLongUnit
        location.SpeedUnit = SpeedUnit
        location.CourseUnit = CourseUnit
        location.AltitudeUnit = AltitudeUnit
        location.DurationUnit = DurationUnit
        location.TemperatureUnit = TemperatureUnit
        location.UseLocalTimeZone = Me.UseLocalTimeZone
        location.UTCOffset = Me.UTCOffset
        location.AutoAdjustForDaylightSavings = Me.AutoAdjustForDaylightSavings
        location.MapLink = Me.MapLink

        ' First becomes the earliest added record, but a power-on record is passed over unless
        ' bPowerOnAsFirst is set. It is assigned only once, which is why SortAscending clears it
        ' before re-adding.
        If lFirstLocation Is Nothing And ((bPowerOnAsFirst) Or ((Not bPowerOnAsFirst) And (Not location.IsPowerOn))) Then
            lFirstLocation = location
        End If
        lLastLocation = location

        ' Counts power-on records only for firmware whose integer part is 3. The second such
        ' record marks the data as power-interrupted, and later ones are not counted.
        If location.PowerChange = TrackstickLocation.PowerState.On And iPowerOnRecordCount < 2 And Math.Floor(FirmwareVersion) = 3 Then
            iPowerOnRecordCount = iPowerOnRecordCount + 1
            If iPowerOnRecordCount = 2 Then
                bPowerInterrupted = True
            End If
        End If

        If location.PowerChange = TrackstickLocation.PowerState.None Then
            ' The sentinel test lets the first record replace an unset bound. After that, only
            ' strictly further values widen the box.
            If location.Latitude < LatitudeBoundSouth Or LatitudeBoundSouth = LAT_LONG_NONE Then
                dLatitudeBoundSouth = location.Latitude
            End If
            If location.Latitude > LatitudeBoundNorth Or LatitudeBoundNorth = LAT_LONG_NONE Then
                dLatitudeBoundNorth = location.Latitude
            End If
            If location.Longitude < LongitudeBoundWest Or LongitudeBoundWest = LAT_LONG_NONE Then
                dLongitudeBoundWest = location.Longitude
            End If
            If location.Longitude > LongitudeBoundEast Or LongitudeBoundEast = LAT_LONG_NONE Then
                dLongitudeBoundEast = location.Longitude
            End If
        End If

        ' Readings outside MIN_TEMP to MAX_TEMP do not count as having temperature.
        If location.Temperature >= TrackstickLocation.MIN_TEMP And location.Temperature <= TrackstickLocation.MAX_TEMP Then
            bHasTemperature = True
        End If

        If tlMaxSpeed Is Nothing OrElse location.Speed > tlMaxSpeed.Speed Then
            tlMaxSpeed = location
        End If

        If tlMaxDuration Is Nothing OrElse location.Duration > tlMaxDuration.Duration Then
            tlMaxDuration = location
        End If

        ' A reading above MAX_TEMP can hold the max only if it arrived first. The first in-range
        ' reading then displaces it, because the holder's temperature is above MAX_TEMP. For
        ' example, a first reading above range is replaced by a later 20, and 20 is replaced by a
        ' later 25.
        If tlMaxTemp Is Nothing OrElse (location.Temperature <= TrackstickLocation.MAX_TEMP And (location.Temperature > tlMaxTemp.Temperature Or (tlMaxTemp.Temperature > TrackstickLocation.MAX_TEMP And location.Temperature >= TrackstickLocation.MIN_TEMP))) Then
            tlMaxTemp = location
        End If

        ' Mirror of the max rule. A holder below MIN_TEMP is replaced by the first reading within
        ' range, and later in-range readings replace the holder only if they are strictly lower.
        If tlMinTemp Is Nothing OrElse (location.Temperature >= TrackstickLocation.MIN_TEMP And (location.Temperature < tlMinTemp.Temperature Or (tlMinTemp.Temperature < TrackstickLocation.MIN_TEMP And location.Temperature <= TrackstickLocation.MAX_TEMP))) Then
            tlMinTemp = location
        End If

        ' Strict comparisons keep the earliest-added record on ties, for dates and for record
        ' numbers alike.
        If tlMinDate Is Nothing OrElse location.DateTime < tlMinDate.DateTime Then
            tlMinDate = location
        End If

        If tlMaxDate Is Nothing OrElse location.DateTime > tlMaxDate.DateTime Then
            tlMaxDate = location
        End If

        If tlMinRecordNumber Is Nothing OrElse location.RecordNumber < tlMinRecordNumber.RecordNumber Then
            tlMinRecordNumber = location
        End If

        If tlMaxRecordNumber Is Nothing OrElse location.RecordNumber > tlMaxRecordNumber.RecordNumber Then
            tlMaxRecordNumber = location
        End If

        'see if we can reassign EstimatedSeconds
        Dim i, j, iCounter, lastRecordNumber As Integer
        ' iCounter counts the new record plus the unbroken run of immediately preceding
        ' PowerState.None records with exactly the same DateTime.
        iCounter = 1

        ' Power-change records never get estimated seconds, and they also stop the backward scan.
        ' Callers that copy already-estimated records, such as GetStops and GetTracks, pass False
        ' to keep the existing values.
        If RecalcEstimatedSeconds And location.PowerChange = TrackstickLocation.PowerState.None Then

            lastRecordNumber = 0

            For i = Me.InnerList.Count - 2 To 0 Step -1
                If location.DateTime = Item(i).DateTime And Item(i).PowerChange = TrackstickLocation.PowerState.None Then
                    'then this record is in the same minute
                    iCounter += 1
                Else
                    Exit For
                End If
            Next

            'recalculate this batch
            If iCounter > 1 Then
                Dim EstimatedSeconds As Integer
                Dim MinSeconds As Integer
                Dim SecondsInc As Integer

                EstimatedSeconds = 0
                ' Spreads the run over the minute. With n=2 the step is 30, giving offsets 0 and
                ' 30. With n=3 the step is 20, giving 0, 20, 40. With n=7 the floor is 8 and the
                ' leftover is 60-48=12, which exceeds 8, so the step becomes 8+2=10; since
                ' 10*6=60, the step drops to 9, giving 0, 9 and so on up to 54.
                MinSeconds = CInt(Math.Floor(60 / iCounter))
                SecondsInc = MinSeconds


                ' Adds the leftover seconds, spread over the n-1 gaps, when the leftover exceeds
                ' one base step.
                If (60 - (iCounter - 1) * MinSeconds) > MinSeconds Then
                    SecondsInc += CInt(Math.Floor((60 - (iCounter - 1) * MinSeconds) / (iCounter - 1)))
                End If

                ' Keeps the last offset below 60 so the run stays inside its minute.
                If SecondsInc * (iCounter - 1) = 60 Then
                    SecondsInc = SecondsInc - 1
                End If

                ' The whole run is rewritten, not just the new record, because one more record in
                ' a minute changes every offset. A record with the same non-zero RecordNumber as
                ' the one before it gets the same offset instead of advancing.
                For j = Me.InnerList.Count - iCounter To Me.InnerList.Count - 1
                    If Item(j).RecordNumber = lastRecordNumber And lastRecordNumber > 0 Then
                        EstimatedSeconds -= SecondsInc
                    End If
                    Item(j).DateTimeEstimatedSeconds = EstimatedSeconds
                    lastRecordNumber = Item(j).RecordNumber
                    EstimatedSeconds += SecondsInc
                Next
            End If
        End If

        Return location

    End Function

    ''' <summary>
    ''' Add bytes to this object
    ''' </summary>
    ''' <param name="TrackstickBytes">The bytes to add</param>
    ''' <param name="LengthCorrection">1 if this set of bytes is from the .TSF file, 0 if not</param>
    ''' <param name="UpdateProgressMethod">The name of the method to call to update progress</param>
    ''' <param name="ProgressMaximum">The number of iterations in the progress process</param>
    Public Overloads Function Add(ByVal TrackstickBytes() As Byte, ByVal LengthCorrection As Integer, Optional ByVal UpdateProgressMethod As UpdateProgressMethod = Nothing, Optional ByVal ProgressMaximum As Integer = 2000) As Boolean

        ' After skipping 34*(N+1) bytes when a valid property header reports N blocks, a state
        ' machine runs over the bytes. It scans for a segment marker, reads a length byte,
        ' collects that many bytes plus the two prefix bytes, then decodes a TrackstickLocation
        ' and adds it if it passes the checks. iCounter is the index within the current segment
        ' and is reset at every scan step.
        Dim iCounter As Integer
        Dim iSegmentLength As Byte
        Dim tsm As Byte
        Dim baSegment() As Byte = {}

        Dim bInstantiateLocation As Boolean = True
        ' Holds the block count from GetFilePropertiesLength. A value of 0 or -1 means no header
        ' is skipped.
        Dim bFilePropertiesTerminate As Object = 0
        'used to see when the file properties stop
        Dim bInstantiateFileProperty As Boolean = False
        'used to see when we are in a file property
        Dim bInstantiateLocationStarted As Boolean = False

        Dim sRawLocation As TrackstickLocation

        iCounter = 0
        tsm = 0

        Dim iandex As Integer

        ' Progress fires every ProgressMaximum \ 5 bytes (400 for the default 2000) and on the
        ' last byte. A ProgressMaximum below 5 makes this 0, which fires on every byte.
        Dim iProgressCount As Integer = ProgressMaximum \ 5
        Dim iUpdateProgressCount As Integer = 0

        'try to fix V2.0.1.0 bug
        Dim bytesForProperties(33) As Byte

        Try
            ' The header check always receives a 34-byte buffer. A shorter input leaves the tail
            ' of the buffer as zeros.
            If TrackstickBytes.Length >= 34 Then
                Array.Copy(TrackstickBytes, bytesForProperties, 34)
            Else
                Array.Copy(TrackstickBytes, bytesForProperties, TrackstickBytes.Length)
            End If
            bFilePropertiesTerminate = GetFilePropertiesLength(bytesForProperties)
            ' A count of 0 or -1 starts scanning at byte 0. A count N above 0 skips the header
            ' plus N blocks.
            bInstantiateLocation = bFilePropertiesTerminate > 0

            For iandex = 0 To TrackstickBytes.Length - 1
                tsm = TrackstickBytes(iandex)
                iUpdateProgressCount = iandex + 1
                If bInstantiateLocation Then
                    ' For N=2, skipping ends at iCounter 101, so bytes 0 to 101 (three 34-byte
                    ' blocks) are ignored and byte 102 starts the scan.
                    If bFilePropertiesTerminate > 0 Then
                        'we are trying to end the file property
                        If iCounter = (34 * (bFilePropertiesTerminate + 1) - 1) Then
                            'then the file properties are over
                            bInstantiateLocation = False
                        End If
                    Else
                        bInstantiateLocation = False
                    End If
                Else
                    If Not bInstantiateFileProperty And Not bInstantiateLocationStarted Then

                        'reset counter
                        iCounter = 0

                        ReDim baSegment(1)

                        'try to determine when we are in a new file property section
                        bInstantiateFileProperty = SoftwareVersion Is Nothing OrElse _
                            ((SoftwareVersion.ToString = "2.0.1.0") And TrackstickBytes(IIf(iandex = 0, 0, iandex - 1)) = 255 And tsm = 0) OrElse _
                            ((SoftwareVersion.ToString = "2.0.0.0") And TrackstickBytes(IIf(iandex = 0, 0, iandex - 1)) = 255 And tsm = 0) OrElse _
                            ((SoftwareVersion.ToString <> "2.0.1.0") And (SoftwareVersion.ToString <> "2.0.0.0") And tsm = 255) OrElse _
                            ((SoftwareVersion.ToString = "1.2.0.7") And ((TrackstickBytes(IIf(iandex = 0, 0, iandex - 1)) = 255 And tsm = 0) Or tsm = 255))
                        baSegment(iCounter) = tsm

                    ElseIf bInstantiateFileProperty Then
                        ' Length state: a second 255 returns to scanning, so a run of 255s is
                        ' passed over. Otherwise the byte plus LengthCorrection gives the segment
                        ' length, and the buffer grows to length+2 so the marker and length byte
                        ' stay at indices 0 and 1.
                        If tsm = 255 Then
                            bInstantiateFileProperty = False
                        Else
                            iSegmentLength = CByte(tsm + LengthCorrection)
                            baSegment(iCounter) = tsm
                            bInstantiateFileProperty = False
                            bInstantiateLocationStarted = True

                            ReDim Preserve baSegment(iSegmentLength + 2 - 1)
                        End If
                    ElseIf bInstantiateLocationStarted = True Then
                        ' Collect state. With length byte 20 and LengthCorrection 1, the length is
                        ' 21 and the buffer holds 23 bytes; the segment completes at iCounter 22
                        ' and is trimmed back to 22 bytes before decoding. With correction 0, a
                        ' length byte of 20 gives 22 bytes and nothing is trimmed.
                        baSegment(iCounter) = tsm

                        If iCounter = iSegmentLength + 2 - 1 Then
                            ' A segment the decoder cannot read raises IndexOutOfRangeException,
                            ' which drops just that segment. bInstantiateLocationStarted is reset
                            ' afterward either way, so scanning resumes at the next byte.
                            Try
                                ReDim Preserve baSegment(baSegment.Length - 1 - LengthCorrection)
                                sRawLocation = New TrackstickLocation(baSegment, False, 0)

                                'HACK:  Something about Firmware 3 as dealing with the power on at the beginning that causes a duplicate record number 1 power on at the beginning of the record # 1
                                'and causes an infinite loop with 3.06/3.07 special case below
                                'The below work-around seems to work
                                'The reason this is here is due to the fact that I'm on a deadline and shouldn't be
                                'messing with the reader implicitly
                                If Math.Floor(FirmwareVersion) = 3 And FirmwareVersion >= 3.06 Then
                                    ' For firmware 3.06 and later within major version 3, a
                                    ' power-on record numbered 1 and dated on or before the fixed
                                    ' cutoff is dropped, as are invalid records. Other firmware
                                    ' drops only invalid records. Records added here use the
                                    ' default RecalcEstimatedSeconds of True.
                                    If Not (sRawLocation.RecordNumber = 1 And sRawLocation.PowerChange = TrackstickLocation.PowerState.On And sRawLocation.DateTime <= DateValue("01/01/2006")) And sRawLocation.IsValid Then
                                        'add normal firmware 3.06 and up record
                                        Me.Add(sRawLocation)
                                    Else
                                        'do nothing - this duplicate power on is not valid, will screw up the reports otherwise
                                    End If
                                Else
                                    'Safety First:  Make sure it's valid first
                                    If sRawLocation.IsValid Then
                                        Me.Add(sRawLocation)
                                    Else
                                        'do nothing - otherwise, add weird data records
                                    End If
                                End If

                            Catch iObe As IndexOutOfRangeException
                                'if there isn't a complete record in the file then this exception will be thrown
                            End Try

                            bInstantiateLocationStarted = False
                        End If

                    End If

                End If

                ' DynamicInvoke calls the delegate through late binding, and both IIf branches
                ' pass the same byte count. Sleep(0) yields the thread after each report.
                If UpdateProgressMethod IsNot Nothing Then
                    If iProgressCount = 0 OrElse (iandex Mod iProgressCount) = 0 OrElse _
                            iandex = TrackstickBytes.Length - 1 Then
                        UpdateProgressMethod.DynamicInvoke(IIf(iProgressCount = 0, iUpdateProgressCount, iUpdateProgressCount))
                        System.Threading.Thread.Sleep(0)
                    End If
                End If
                iCounter += 1
            Next

            ' Returns True even when segments were dropped. It returns False only for an
            ' unexpected exception, after showing its message, and keeps any records added before
            ' that point.
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    Public Overloads Function Add(ByVal TrackstickBytes() As Byte)
        ' Parses as a non-file stream: LengthCorrection 0 and no progress callback.
        Return Me.Add(TrackstickBytes, 0)
    End Function

    Default Public ReadOnly Property Item(ByVal Index As Integer) As TrackstickLocation
        Get
            Return DirectCast(Me.InnerList(Index), TrackstickLocation)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal location As TrackstickLocation) As TrackstickLocation
        Get
            Dim i As Integer
            ' IndexOf finds the argument and the stored element at that index is returned. A
            ' location not in the list gives index -1, which the ArrayList indexer rejects with an
            ' exception.
            i = Me.InnerList.IndexOf(location)
            Return DirectCast(Me.InnerList(i), TrackstickLocation)
        End Get
    End Property

    Public Overloads Sub Remove(ByVal location As TrackstickLocation)

    End Sub

    Public Overloads Sub Remove(ByVal Index As Integer)

    End Sub

    ''' <summary>
    ''' Uses a one-minute threshold.
    ''' </summary>
    Public Function GetStops() As TrackstickLocations

        Return GetStops(1)

    End Function

    ''' <summary>
    ''' Returns a new collection of clones, so later changes to it leave this one untouched.
    ''' CopyMetaData runs before adding so each clone gets the same settings, and False keeps the
    ''' clones' estimated seconds.
    ''' </summary>
    Public Function GetStops(ByVal minutes As Integer) As TrackstickLocations

        Dim it As TrackstickLocation

        Dim tloReturn As New TrackstickLocations

        tloReturn.CopyMetaData(Me)

        For Each it In Me.InnerList
            If it.Stopped(minutes) Then
                tloReturn.Add(it.Clone, False)
            End If
        Next

        Return tloReturn

    End Function

    ''' <summary>
    ''' Same pattern as GetStops, keeping records whose FastTrack flag is set.
    ''' </summary>
    Public Function GetFastTrackLocations() As TrackstickLocations

        Dim tloReturn As New TrackstickLocations

        tloReturn.CopyMetaData(Me)

        Dim it As TrackstickLocation

        For Each it In Me.InnerList
            If it.FastTrack Then
                tloReturn.Add(it.Clone, False)
            End If
        Next

        Return tloReturn

    End Function

    ''' <summary>
    ''' Splits the records, in stored order, into tracks of clones. A track ends before the current
    ''' record when the gap from the previous record exceeds that record's Duration plus 15 minutes,
    ''' when time runs backward, or when the record has EndOfTrack set. A power-on record also ends
    ''' the track and becomes the first record of the next one.
    ''' </summary>
    Public Function GetTracks(Optional ByVal ExcludePowerOn As Boolean = False) As TrackstickTracks

        Dim lPrev As TrackstickLocation
        Dim lCurrent As TrackstickLocation
        Dim sTrack As New TrackstickTrack
        Dim tstReturn As New TrackstickTracks

        Dim iMinuteDiff As Integer

        Dim bEndOfTime As Boolean
        Dim bEndOfTrack As Boolean

        Dim iCounter As Integer = 0

        Try

            sTrack.CopyMetaData(Me)
            tstReturn.CopyMetaData(Me)

            For iCounter = 0 To Me.Count - 1

                lCurrent = DirectCast(Me.Item(iCounter).Clone, TrackstickLocation)

                If lPrev Is Nothing Then
                    lPrev = lCurrent
                Else
                    ' For the first record, lPrev is the record itself and iMinuteDiff stays 0.
                    ' For example, a previous record at 10:00 with Duration 5 and a current one at
                    ' 10:21 give 21 > 20, so a new track starts; at 10:20 the current record stays
                    ' in the same track.
                    iMinuteDiff = DateDiff(DateInterval.Minute, lPrev.DateTime, lCurrent.DateTime)
                End If

                ' True only while nothing has been collected, so no empty track is emitted before
                ' the first record.
                bEndOfTime = (tstReturn.Count = 0) And (sTrack.Count = 0)
                bEndOfTrack = (iMinuteDiff > (lPrev.Duration + 15)) Or (iMinuteDiff < 0) Or (lCurrent.EndOfTrack)

                If (Not bEndOfTime) And (bEndOfTrack Or lCurrent.IsPowerOn) Then
                    'end the track
                    tstReturn.Add(sTrack)
                    sTrack = New TrackstickTrack
                    sTrack.CopyMetaData(Me)
                End If

                ' With ExcludePowerOn, power-change records still split tracks but are left out of
                ' them.
                If (Not ExcludePowerOn) Or ExcludePowerOn And lCurrent.PowerChange = TrackstickLocation.PowerState.None Then
                    'add the current record if we aren't skipping the power on state or if the power change is none
                    sTrack.Add(lCurrent, False)
                End If

                lPrev = lCurrent

            Next

            ' The last open track is added here. After an exception, the catch shows the message
            ' and returns only the tracks completed before it.
            If sTrack.Count > 0 Then
                tstReturn.Add(sTrack)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return tstReturn

    End Function

    ''' <summary>
    ''' Cuts each track from GetTracks into routes around stops, judging each record with
    ''' Stopped(StopThreshold). A route takes records while moving, including the move onto a stop,
    ''' and also while it has fewer than 3 records. A record that follows a stopped one closes the
    ''' route.
    ''' </summary>
    Public Function GetRoutes(ByVal StopThreshold As Integer) As TrackstickRoutes

        Dim tlNext As TrackstickLocation
        Dim sRoute As TrackstickRoute
        Dim trReturn As TrackstickRoutes
        Dim bCheckLastRecord As Boolean

        Dim tstTracks As TrackstickTracks = GetTracks()

        trReturn = New TrackstickRoutes

        Dim i, j, iCounter As Integer
        Dim tsTrack As TrackstickTrack
        Dim tlPrevious As TrackstickLocation
        iCounter = 0

        trReturn.CopyMetaData(Me)

        For j = 0 To tstTracks.Count - 1

            tsTrack = tstTracks.Item(j)

            ' tlPrevious starts as the track's first record, so the first comparison is that
            ' record against itself.
            tlPrevious = tsTrack.Item(0)
            bCheckLastRecord = True

            sRoute = New TrackstickRoute(StopThreshold)
            sRoute.CopyMetaData(Me)

            For i = 0 To tsTrack.Count - 1

                tlNext = tsTrack.Item(i)

                If (Not tlNext.Stopped(StopThreshold) And Not tlPrevious.Stopped(StopThreshold)) Or _
                        (tlNext.Stopped(StopThreshold) And Not tlPrevious.Stopped(StopThreshold)) Or (sRoute.Count < 3) Then
                    sRoute.Add(tlNext, False)
                    bCheckLastRecord = False
                Else
                    trReturn.Add(sRoute)
                    sRoute = New TrackstickRoute(StopThreshold)
                    sRoute.CopyMetaData(Me)
                    ' Steps back so the loop's increment resumes at the previous, stopped record,
                    ' which opens the new route; the stop is then both the end of one route and
                    ' the start of the next. The fewer-than-3 rule admits that record and the
                    ' current one, which keeps this step from repeating forever.
                    i -= 2
                    bCheckLastRecord = True
                End If

                tlPrevious = tlNext

            Next

            If sRoute.Count > 0 Then
                trReturn.Add(sRoute)
            End If

        Next

        Return trReturn

    End Function

    Public ReadOnly Property First() As TrackstickLocation
        Get
            Return lFirstLocation
        End Get
    End Property

    Public ReadOnly Property Last() As TrackstickLocation
        Get
            Return lLastLocation
        End Get
    End Property

    ''' <summary>
    ''' Reads the whole file and parses it with LengthCorrection 1 and no progress callback. Errors
    ''' while opening or reading are shown in a message box, and the collection is returned anyway,
    ''' empty or partly filled.
    ''' </summary>
    Public Shared Function OpenTrackstickFile(ByVal FileName As String) As TrackstickLocations
        Dim fs As FileStream
        Dim br As BinaryReader
        Dim tlLocations As New TrackstickLocations
        Try
            'read tsf file
            fs = New FileStream(FileName, FileMode.Open, FileAccess.Read)
            br = New BinaryReader(fs)
            tlLocations = New TrackstickLocations
            tlLocations.Add(br.ReadBytes(CInt(fs.Length)), 1, Nothing, 2000)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' The stream is closed before the reader. The Nothing checks cover a failure before
            ' either one was created.
            If Not fs Is Nothing Then
                fs.Close()
            End If
            If Not br Is Nothing Then
                br.Close()
            End If
        End Try
        Return tlLocations
    End Function

    ''' <summary>
    ''' The display settings are set first so every parsed record gets them. Temperature, time zone
    ''' and map-link settings stay as the constructor left them.
    ''' </summary>
    Public Shared Function OpenTrackstickFile(ByVal FileName As String, ByVal DateFormat As String, ByVal TimeFormat As String, ByVal LatLongUnit As LatLongUnit, ByVal SpeedUnit As SpeedUnit, ByVal CourseUnit As CourseUnit, ByVal AltitudeUnit As AltitudeUnit, ByVal DurationUnit As DurationUnit) As TrackstickLocations
        Dim fs As FileStream
        Dim br As BinaryReader
        Dim tlLocations As New TrackstickLocations

        'initialize the class
        tlLocations.DateFormat = DateFormat
        tlLocations.TimeFormat = TimeFormat
        tlLocations.LatLongUnit = LatLongUnit
        tlLocations.SpeedUnit = SpeedUnit
        tlLocations.CourseUnit = CourseUnit
        tlLocations.AltitudeUnit = AltitudeUnit
        tlLocations.DurationUnit = DurationUnit

        Try
            'read tsf file
            fs = New FileStream(FileName, FileMode.Open, FileAccess.Read)
            br = New BinaryReader(fs)
            tlLocations.Add(br.ReadBytes(CInt(fs.Length)), 1, Nothing, 2000)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If Not fs Is Nothing Then
                fs.Close()
            End If
            If Not br Is Nothing Then
                br.Close()
            End If
        End Try
        Return tlLocations
    End Function

    Public Property AltitudeUnit() As AltitudeUnit
        Get
            Return eAltitudeUnit
        End Get
        Set(ByVal value As AltitudeUnit)
            eAltitudeUnit = value
        End Set
    End Property

    Public Property CourseUnit() As CourseUnit
        Get
            Return eCourseUnit
        End Get
        Set(ByVal value As CourseUnit)
            eCourseUnit = value
        End Set
    End Property

    Public Property DateFormat() As String
        Get
            Return sDateFormat
        End Get
        Set(ByVal value As String)
            sDateFormat = value
        End Set
    End Property

    Public Property TimeFormat() As String
        Get
            Return sTimeFormat
        End Get
        Set(ByVal value As String)
            sTimeFormat = value
        End Set
    End Property

    ''' <summary>
    ''' The date and time formats joined by one space.
    ''' </summary>
    Public ReadOnly Property DateTimeFormat() As String
        Get
            Return (DateFormat & " " & TimeFormat)
        End Get
    End Property

    Public Property DurationUnit() As DurationUnit
        Get
            Return eDurationUnit
        End Get
        Set(ByVal value As DurationUnit)
            eDurationUnit = value
        End Set
    End Property

    Public Property LatLongUnit() As LatLongUnit
        Get
            Return eLatLongUnit
        End Get
        Set(ByVal value As LatLongUnit)
            eLatLongUnit = value
        End Set
    End Property

    Public Property SpeedUnit() As SpeedUnit
        Get
            Return eSpeedUnit
        End Get
        Set(ByVal value As SpeedUnit)
            eSpeedUnit = value
        End Set
    End Property

    Public Property TemperatureUnit() As TemperatureUnit
        Get
            Return eTempUnit
        End Get
        Set(ByVal value As TemperatureUnit)
            eTempUnit = value
        End Set
    End Property

    Public Property MapLink() As TrackstickLocation.InternetMapLink
        Get
            Return mlMapLink
        End Get
        Set(ByVal value As TrackstickLocation.InternetMapLink)
            mlMapLink = value
        End Set
    End Property

    ''' <summary>
    ''' Get a collection of TrackstickLocations that are not Stopped and with current 
    ''' entries extended to include the Stopped TrackstickLocations.
    ''' </summary>
    ''' <param name="LatThreshold">Maximum Latitude difference to consider as part of the same stop</param>
    ''' <param name="LongThreshold">Maximum Longitude difference to consider as part of the same stop</param>
    ''' <remarks>NOTE:  Not Stopped should equal FastTrack = True</remarks>
    Public Function GroupStops(ByVal LatThreshold As Double, ByVal LongThreshold As Double) As TrackstickLocations
        ' Merges runs of stopped records within each track into the first record of the run. A
        ' later stopped record within LatThreshold and LongThreshold of that first record extends
        ' its Duration to reach the later record's end, while one outside the thresholds starts a
        ' new stop. For example, a first record at 10:00 and a later stopped one at 10:05 with
        ' Duration 3 give 8 minutes. The records are clones, and Add recalculates estimated
        ' seconds in the result.
        Dim tstTracks As TrackstickTracks = GetTracks()
        Dim tlFirst As TrackstickLocation
        Dim tstTrack As TrackstickTrack
        Dim tlCurrent As TrackstickLocation
        Dim tlReturn As New TrackstickLocations
        Dim bInStop As Boolean = False
        Dim iMinuteDiff As Integer

        tlReturn.CopyMetaData(Me)

        For Each tstTrack In tstTracks
            For Each tlCurrent In tstTrack
                tlCurrent = CType(tlCurrent.Clone, TrackstickLocation)
                ' Power-on records pass through unchanged and neither open nor close a stop.
                If tlCurrent.IsPowerOn Then
                    tlReturn.Add(tlCurrent)
                Else
                    If tlCurrent.Stopped And bInStop Then
                        If Math.Abs(tlCurrent.Latitude - tlFirst.Latitude) <= LatThreshold And Math.Abs(tlCurrent.Longitude - tlFirst.Longitude) <= LongThreshold Then
                            'then add the difference just to the first
                            iMinuteDiff = DateDiff(DateInterval.Minute, tlFirst.DateTime, tlCurrent.DateTime.AddMinutes(tlCurrent.Duration))
                            tlFirst.setDuration(iMinuteDiff, False)
                        Else
                            'end the stop
                            tlReturn.Add(tlFirst)
                            tlFirst = tlCurrent
                        End If
                    ElseIf tlCurrent.Stopped And Not bInStop Then
                        bInStop = True
                        tlFirst = tlCurrent
                    ElseIf bInStop Then
                        tlReturn.Add(tlFirst)
                        bInStop = False
                        tlReturn.Add(tlCurrent)
                    Else
                        'add the current record as is
                        tlReturn.Add(tlCurrent)
                    End If
                End If
            Next
            ' Stops never span tracks: any open stop is emitted at the end of its track and the
            ' state is reset.
            If bInStop Then
                tlReturn.Add(tlFirst)
            End If
            bInStop = False
        Next
        If bInStop = True Then
            tlReturn.Add(tlFirst)
        End If
        Return tlReturn
    End Function

    ''' <summary>
    ''' Walks consecutive tracks from GetTracks, skipping tracks that hold only a power-on record.
    ''' When a track ends with a valid, stopped, non-power-on record within the thresholds of the
    ''' next accepted track's first record, that last record's Duration is stretched to the minutes
    ''' until the next track starts. The tracks hold clones, so only the returned flattened
    ''' collection shows the change.
    ''' </summary>
    Public Function ExtendStops(ByVal LatThreshold As Double, ByVal LongThreshold As Double, Optional ByVal SkipPowerOn As Boolean = True) As TrackstickLocations

        Dim tstTracks As TrackstickTracks = GetTracks()
        Dim tstPrevTrack As TrackstickTrack
        Dim tstNextTrack As TrackstickTrack
        Dim iPrev, iNext As Integer
        Dim tlCurrent As TrackstickLocation
        iPrev = 0
        iNext = 1
        Dim tlReturn As New TrackstickLocations

        tlReturn.CopyMetaData(Me)

        While iPrev <= tstTracks.Count - 2
            'get track twice, to be used as
            '1)prev track
            '2)next track
            While (iPrev <> tstTracks.Count - 2) AndAlso (tstTracks.Item(iPrev).Count = 1 And tstTracks.Item(iPrev).Item(0).IsPowerOn)
                iPrev = iPrev + 1
            End While

            If Not (tstTracks.Item(iPrev).Count = 1 And tstTracks.Item(iPrev).Item(0).IsPowerOn) Then
                tstPrevTrack = tstTracks.Item(iPrev)
            End If
            iPrev = iPrev + 1

            ' Finds the next track. With SkipPowerOn, that is any track that is not a lone
            ' power-on record; otherwise, it is any non-empty track whose first record is valid.
            ' That index then serves as the previous track on the next pass.
            While iPrev <> tstTracks.Count AndAlso Not ((SkipPowerOn And Not (tstTracks.Item(iPrev).Count = 1 And tstTracks.Item(iPrev).Item(0).IsPowerOn)) Or _
                    ((Not SkipPowerOn) And (tstTracks.Item(iPrev).Count <> 0 AndAlso tstTracks.Item(iPrev).Item(0).IsValid)))
                iPrev = iPrev + 1
            End While


            If iPrev < tstTracks.Count AndAlso Not ((SkipPowerOn And Not (tstTracks.Item(iPrev).Count = 1 And tstTracks.Item(iPrev).Item(0).IsPowerOn)) And _
                    ((Not SkipPowerOn) And (tstTracks.Item(iPrev).Count <> 0 AndAlso tstTracks.Item(iPrev).Item(0).IsValid))) Then
                tstNextTrack = tstTracks.Item(iPrev)
            End If

            Dim dLat As Double
            Dim dLong As Double

            ' tstPrevTrack and tstNextTrack keep their values from earlier passes when they are
            ' not reassigned.
            If Not tstPrevTrack Is Nothing AndAlso Not tstNextTrack Is Nothing AndAlso Not tstPrevTrack.Last Is Nothing AndAlso Not tstNextTrack.First Is Nothing Then
                If tstPrevTrack.Last.IsValid And Not tstPrevTrack.Last.IsPowerOn And tstPrevTrack.Last.Stopped Then
                    dLat = tstPrevTrack.Last.Latitude
                    dLong = tstPrevTrack.Last.Longitude

                    If Math.Abs(tstNextTrack.First.Latitude - dLat) <= LatThreshold And Math.Abs(tstNextTrack.First.Longitude - dLong) <= LongThreshold Then

                        ' For example, a stopped last record at 12:00 and a nearby next track
                        ' starting at 12:40 give a Duration of 40.
                        tstPrevTrack.Last.setDuration(DateDiff(DateInterval.Minute, tstPrevTrack.Last.DateTime, tstNextTrack.First.DateTime), True)
                    Else
                        'end the current stop
                    End If
                End If
            End If

        End While

        For Each tstTrack As TrackstickTrack In tstTracks
            For Each tlCurrent In tstTrack
                tlReturn.Add(tlCurrent)
            Next
        Next

        Return tlReturn

    End Function

    ''' <summary>
    ''' Copies the display, time zone and map-link settings plus the device and file metadata, but
    ''' no records or statistics. Call it before adding records, since Add stamps the settings onto
    ''' each one.
    ''' </summary>
    Public Sub CopyMetaData(ByVal locations As TrackstickLocations)
        Me.DateFormat = locations.DateFormat
        Me.TimeFormat = locations.TimeFormat
        Me.LatLongUnit = locations.LatLongUnit
        Me.SpeedUnit = locations.SpeedUnit
        Me.CourseUnit = locations.CourseUnit
        Me.AltitudeUnit = locations.AltitudeUnit
        Me.DurationUnit = locations.DurationUnit
        Me.TemperatureUnit = locations.TemperatureUnit
        Me.UseLocalTimeZone = locations.UseLocalTimeZone
        Me.UTCOffset = locations.UTCOffset
        Me.AutoAdjustForDaylightSavings = locations.AutoAdjustForDaylightSavings
        Me.MapLink = locations.MapLink

        Me.DeviceName = locations.DeviceName
        Me.SoftwareVersion = locations.SoftwareVersion
        Me.SoftwareName = locations.SoftwareName
        Me.DownloadDate = locations.DownloadDate
        Me.FirmwareVersion = locations.FirmwareVersion
        Me.ProductName = locations.ProductName
    End Sub

    ''' <summary>
    ''' Copies only the display, time zone and map-link settings that a single record carries.
    ''' </summary>
    Public Sub CopyMetaData(ByVal location As TrackstickLocation)
        Me.DateFormat = location.DateFormat
        Me.TimeFormat = location.TimeFormat
        Me.LatLongUnit = location.LatLongUnit
        Me.SpeedUnit = location.SpeedUnit
        Me.CourseUnit = location.CourseUnit
        Me.AltitudeUnit = location.AltitudeUnit
        Me.DurationUnit = location.DurationUnit
        Me.TemperatureUnit = location.TemperatureUnit
        Me.UseLocalTimeZone = location.UseLocalTimeZone
        Me.UTCOffset = location.UTCOffset
        Me.AutoAdjustForDaylightSavings = location.AutoAdjustForDaylightSavings
        Me.MapLink = location.MapLink
    End Sub

    ''' <summary>
    ''' Whether or not to display date/times in local time zone
    ''' </summary>
    Public Property UseLocalTimeZone() As Boolean
        Get
            Return bUseLocalTimeZone
        End Get
        Set(ByVal value As Boolean)
            bUseLocalTimeZone = value
        End Set
    End Property

    ''' <summary>
    ''' Whether or not to automatically adjusting date/times for conversions to daylight savings
    ''' </summary>
    Public Property AutoAdjustForDaylightSavings() As Boolean
        Get
            Return bAutoAdjustForDaylightSavings
        End Get
        Set(ByVal value As Boolean)
            bAutoAdjustForDaylightSavings = value
        End Set
    End Property

    ''' <summary>
    ''' The amount of time to adjust for UTC offset
    ''' </summary>
    Public Property UTCOffset() As TimeSpan
        Get
            Return tsUTCOffset
        End Get
        Set(ByVal value As TimeSpan)
            tsUTCOffset = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the property-block count when the 34-byte buffer starts with 255, 32, 0 and its byte
    ''' at index bytes(1)+1, which is 33, equals Trackstick.CheckSum of the buffer. It returns 0
    ''' when the header does not match and -1 if the check throws. The count is the big-endian
    ''' integer in bytes 3 to 6, so 0, 0, 0, 2 gives 2.
    ''' </summary>
    Private Function GetFilePropertiesLength(ByVal bytes As Byte()) As Integer
        Dim iReturn As Integer = 0
        Dim baLength() As Byte

        Try
            If (bytes(0) = 255) And (bytes(1) = 32) And (bytes(2) = 0) And (bytes(bytes(1) + 1) = Trackstick.CheckSum(bytes)) Then
                'then we have a valid set of properties
                baLength = New Byte(0 To 3) {0, 0, 0, 0}
                Array.Copy(bytes, 3, baLength, 0, 4)
                iReturn = BytesToInt(baLength)
            Else
                iReturn = 0
            End If
        Catch ex As Exception
            iReturn = -1
        End Try
        Return iReturn
    End Function

    ''' <summary>
    ''' Reads big-endian: each byte is shifted in below the ones before it. For the 4-byte array
    ''' used here, j is 3, so indices 0 to 3 are read, and {0,0,1,2} gives 258.
    ''' </summary>
    Private Function BytesToInt(ByVal bytes() As Byte) As Integer
        Dim iLength As Integer = 0
        Dim i As Integer
        Dim j As Integer

        j = Math.Min(3, bytes.Length)

        For i = 0 To j
            iLength <<= 8
            iLength += bytes(i)
        Next
        Return iLength
    End Function

    ''' <summary>
    ''' Get if this object has ever had locations added where the power was interrupted
    ''' </summary>
    Public ReadOnly Property PowerInterrupted() As Boolean
        Get
            Return bPowerInterrupted
        End Get
    End Property

    Public ReadOnly Property HasTemperature() As Boolean
        Get
            Return bHasTemperature
        End Get
    End Property

    ''' <summary>
    ''' This property and the ones below read the tracked extreme records, so they need at least one
    ''' added location. MaxSpeed parses the leading number of the formatted speed with Val and
    ''' converts it to Integer.
    ''' </summary>
    Public ReadOnly Property MaxSpeed() As Integer
        Get
            Return Val(Me.tlMaxSpeed.GetSpeed(False))
        End Get
    End Property

    Public ReadOnly Property MaxDuration() As Integer
        Get
            Return Me.tlMaxDuration.Duration
        End Get
    End Property

    Public ReadOnly Property MaxTemp() As Double
        Get
            Return CType(Me.tlMaxTemp.GetTemperature(False), Double)
        End Get
    End Property

    Public ReadOnly Property MinTemp() As Double
        Get
            Return CType(Me.tlMinTemp.GetTemperature(False), Double)
        End Get
    End Property

    Public ReadOnly Property MinDate() As Date
        Get
            Return Me.tlMinDate.DateTime
        End Get
    End Property

    Public ReadOnly Property MaxDate() As Date
        Get
            Return Me.tlMaxDate.DateTime
        End Get
    End Property

    Public ReadOnly Property MinRecordNumber() As Integer
        Get
            Return Me.tlMinRecordNumber.RecordNumber
        End Get
    End Property

    Public ReadOnly Property MaxRecordNumber() As Integer
        Get
            Return Me.tlMaxRecordNumber.RecordNumber
        End Get
    End Property

    Public ReadOnly Property PowerOnAsFirst() As Boolean
        Get
            Return Me.bPowerOnAsFirst
        End Get
    End Property

    ''' <summary>
    ''' Returns clones of records with at least one photo path, given this collection's settings and
    ''' keeping their estimated seconds.
    ''' </summary>
    Public Function GetPhotoLocations() As TrackstickLocations

        Dim it As TrackstickLocation

        Dim tloReturn As New TrackstickLocations

        tloReturn.CopyMetaData(Me)

        For Each it In Me.InnerList
            If it.PhotoPaths.Count > 0 Then
                tloReturn.Add(it.Clone, False)
            End If
        Next

        Return tloReturn

    End Function

    ''' <summary>
    ''' Returns the distinct, non-empty paths of photo files that exist at call time, in the order
    ''' first met across the records.
    ''' </summary>
    Public Function GetPhotoNames() As List(Of String)

        Dim iCounterI As Integer

        Dim slReturn As New List(Of String)
        Dim lRecord As TrackstickLocation

        For Each lRecord In Me.InnerList
            For iCounterI = 0 To lRecord.PhotoPaths.Count - 1
                If Not slReturn.Contains(lRecord.PhotoPaths(iCounterI)) AndAlso _
                        System.IO.File.Exists(lRecord.PhotoPaths(iCounterI)) Then
                    If Not lRecord.PhotoPaths(iCounterI) = "" Then
                        slReturn.Add(lRecord.PhotoPaths(iCounterI))
                    End If
                End If
            Next
        Next

        Return slReturn

    End Function

    ''' <summary>
    ''' Sums file sizes over GetPhotoNames, so each existing file counts once even when several
    ''' records share it.
    ''' </summary>
    Public Function GetPhotosSizeBytes() As Long

        Dim fiCurrent As System.IO.FileInfo

        Dim iCounterI As Integer

        Dim lReturn As Long = 0
        Dim alNames As List(Of String) = Me.GetPhotoNames

        For iCounterI = 0 To alNames.Count - 1
            fiCurrent = New System.IO.FileInfo(alNames.Item(iCounterI))
            lReturn += fiCurrent.Length
        Next

        Return lReturn

    End Function

    ''' <summary>
    ''' Same rules as the instance method, but duplicates are removed across all the given
    ''' collections.
    ''' </summary>
    Public Shared Function GetPhotoNames(ByVal locations() As TrackstickLocations) As List(Of String)

        Dim iCounterI, iCounterJ, iCounterK As Integer

        Dim slReturn As New List(Of String)

        For iCounterI = 0 To locations.Length - 1
            For iCounterJ = 0 To locations(iCounterI).Count - 1
                For iCounterK = 0 To locations(iCounterI).Item(iCounterJ).PhotoPaths.Count - 1
                    If Not slReturn.Contains(locations(iCounterI).Item(iCounterJ).PhotoPaths(iCounterK)) AndAlso _
                            System.IO.File.Exists(locations(iCounterI).Item(iCounterJ).PhotoPaths(iCounterK)) Then
                        If Not locations(iCounterI).Item(iCounterJ).PhotoPaths(iCounterK) = "" Then
                            slReturn.Add(locations(iCounterI).Item(iCounterJ).PhotoPaths(iCounterK))
                        End If
                    End If
                Next
            Next
        Next

        Return slReturn

    End Function

    ''' <summary>
    ''' Each bound returns LAT_LONG_NONE until a PowerState.None record has been added.
    ''' </summary>
    Public ReadOnly Property LatitudeBoundNorth() As Double
        Get
            Return dLatitudeBoundNorth
        End Get
    End Property

    Public ReadOnly Property LatitudeBoundSouth() As Double
        Get
            Return dLatitudeBoundSouth
        End Get
    End Property

    Public ReadOnly Property LongitudeBoundEast() As Double
        Get
            Return dLongitudeBoundEast
        End Get
    End Property

    Public ReadOnly Property LongitudeBoundWest() As Double
        Get
            Return dLongitudeBoundWest
        End Get
    End Property

    ''' <summary>
    ''' Reorders the records with TrackstickLocationComparer by re-adding them in sorted order.
    ''' First, Last and the power-interruption count are cleared beforehand, because Add sets First
    ''' only once and counts power-on records. The other trackers are left as they are, since the
    ''' set of records does not change. Re-adding also recomputes estimated seconds for the new
    ''' order.
    ''' </summary>
    Public Sub SortAscending()

        Dim taReturn As ArrayList
        Dim iCounterI As Integer

        taReturn = DirectCast(Me.InnerList.Clone, ArrayList)

        taReturn.Sort(New TrackstickLocation.TrackstickLocationComparer)

        Me.InnerList.Clear()

        Me.bPowerInterrupted = False
        Me.iPowerOnRecordCount = 0
        Me.lFirstLocation = Nothing
        Me.lLastLocation = Nothing

        For iCounterI = 0 To taReturn.Count - 1
            Me.Add(CType(taReturn(iCounterI), TrackstickLocation))
        Next

    End Sub

End Class
