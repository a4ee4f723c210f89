''' <summary>
''' The <b>TrackstickLocation</b> class represents a single point on a Trackstick track, including all GPS and
''' sensor data, and key data/time/temperature information about the point.  It is the value returned by most methods
''' which access a Trackstick physical device file or collection of <b>TrackstickLocation</b> values which have
''' been prepared through file processing of track data.<br/><br/>
''' This is a <b>read-only</b> reference type class, thus once this class has been instantiated with factory
''' provided data, it cannot be modified.  It can also be cloned from one instance to another.<br/><br/>
''' This class has special information for attributes like speed, altitude, location and heading which can be
''' returned in a variety of different units of measurement (thus it expects these other values to be set by
''' the entity that is loading and setting values within this read-only class).  This data can be queried and converted
''' into any unit of measurement, most differences dealing with GPS location styles.
''' </summary>
Partial Public Class TrackstickLocation
	Implements System.ICloneable

	#Region " Member Variables "
	''' <summary>
	''' The record entry of this individual point on the physical Trackstick device file.
	''' </summary>
	Protected iRecordNumber As Integer

	''' <summary>
	''' The date at the time this point was recorded from the Trackstick physical device memory.
	''' </summary>
	Protected dtDate As Date

	''' <summary>
	''' If an estimated timestamp has been performed between points, this value will indicate the number of seconds between the previous DateTime
	''' timestamp and this current one.
	''' </summary>
	Protected iEstimatedDateTimeSeconds As Integer

	''' <summary>
	''' The current format of the <b>date</b> to be used in returning date values and printing these values.  This value can be edited to show dates
	''' in the desired style.
	''' </summary>
	Protected sDateFormat As String

	''' <summary>
	''' The current format of the <b>time</b> to be used in returning date values and printing these values.  This value can be edited to show dates
	''' in the desired style.
	''' </summary>
	Protected sTimeFormat As String

	''' <summary>
	''' The latitude location of this specific point.
	''' </summary>
	Protected gLatitude As GeodeticLatLong

	''' <summary>
	''' The longitude location of this specific point.
	''' </summary>
	Protected gLongitude As GeodeticLatLong

	''' <summary>
	''' When displayed using a string format, this value represents the default unit of mesurement for latitude and longitude values.
	''' </summary>
	Protected eLatLongUnit As UnitsOfMeasurement.LatLongUnit

	''' <summary>
	''' Speed at the time of this location recording, as expressed in kilometers per hour (KPH).
	''' </summary>
	Protected dSpeedKPH As Double

	''' <summary>
	''' When displayed using a string format, this value represents the default unit of mesurement for speed values.
	''' </summary>
	Protected eSpeedUnit As UnitsOfMeasurement.SpeedUnit

	''' <summary>
	''' The course of travel at the time of this location point, in degrees as shown on a compass rose.  For example, <b>180</b>
	''' degrees equates to a course of travel southwards.
	''' </summary>
	Protected dCourse As Double

	''' <summary>
	''' When displayed using a string format, this value represents the default unit of mesurement for course values.
	''' </summary>
	Protected eCourseUnit As UnitsOfMeasurement.CourseUnit

	''' <summary>
	''' The altitude at the time of location recording, in the form of meters.
	''' </summary>
	Protected dAltitudeMeters As Double

	''' <summary>
	''' When displayed using a string format, this value represents the default unit of mesurement for altitude values.
	''' </summary>
	Protected eAltitudeUnit As UnitsOfMeasurement.AltitudeUnit

	''' <summary>
	''' Stores if GPS fix has been specified.  This is more relevant to older Trackstick units that
	''' show specified data that reflects previous units, and was more common on older Trackstick and GPS devices.
	''' </summary>
	Protected bGPSFixSpecified As Boolean

	''' <summary>
	''' Indicates if GPS fix is established.
	''' </summary>
	Protected bGPSFix As Boolean

	''' <summary>
	''' Is the unit currently in motion at the time of this specific location recording.
	''' </summary>
	Protected bInMotion As Boolean

	''' <summary>
	''' This flag is of the most importance on newer Trackstick units.  When FastTrack is specified, this means that the
	''' recording reporting rate has ramped up from a three minute report rating to a frequency of once every sixty seconds.
	''' </summary>
	Protected bFastTrack As Boolean

	''' <summary>
	''' Indicates if low power mode is enabled for this recording point.  This data is increasingly more present in later, newer
	''' Trackstick units with new artifacts introduced into Trackstick data.
	''' </summary>
	Protected bLowPowerMode As Boolean

	''' <summary>
	''' Communication and satellite signal strength, on a scale of 1-5.  In later Trackstick units, it is necessary to have at least one bar of signal
	''' (> 1) to deem that the recorded Trackstick point being read.
	''' </summary>
	Protected iSignal As Integer

	''' <summary>
	''' The number of minutes that the Tracktick unit has remained in a stayed motion at the time of collection, or if this is part of a
	''' larger process, this value will represent the time since the last recorded statement.
	''' </summary>
	Protected iDurationMinutes As Integer

	''' <summary>
	''' The original duration for a location before it was changed.  This is useful for the purposes of tracking within a loop
	''' whether a value has been recorded previously.
	''' </summary>
	Protected iOriginalDurationMinutes As Integer

	''' <summary>
	''' When displayed using a string format, this value represents the default unit of mesurement for duration values.
	''' </summary>
	Protected eDurationUnit As UnitsOfMeasurement.DurationUnit

	''' <summary>
	''' The temperature recorded at the time of this point in Celsius.  The temperature scale ranges from 60C (140F) to -10C (14F); any values
	''' outside of this range generally reflect that the temperature reading is not valid.
	''' </summary>
	Protected dTempCelsius As Double

	''' <summary>
	''' When displayed using a string format, this value represents the default unit of mesurement for temperature values.
	''' </summary>
	Protected eTempUnit As UnitsOfMeasurement.TemperatureUnit

	''' <summary>
	''' The end of a recored Trackstick path is indicated by an 'end of track' point on the devices physical memory, and correspondingly this
	''' parsed object.
	''' </summary>
	Protected bEndOfTrack As Boolean

	''' <summary>
	''' Storing specific power change state for Trackstick power on / off statements.
	''' </summary>
	Protected psPowerChange As PowerState

	''' <summary>
	''' Indicates whether <see cref="DateTime">DateTime</see> is converted to the local time zone of the machine running this program.
	''' </summary>
	Protected bUseLocalTimeZone As Boolean

	''' <summary>
	''' The time zone offset for this Trackstick point in relation to the fixed (typically Coordinated Universal Time - UTC) time system of the physical
	''' device collected data.
	''' </summary>
	Protected tsUTCOffset As TimeSpan

	''' <summary>
	''' States whether or not <see cref="DateTime">DateTime</see> should be adjusted for daylight savings time.
	''' </summary>
	Protected bAutoAdjustForDaylightSavings As Boolean

	''' <summary>
	''' The number of raw bytes in each record of data.
	''' </summary>
	Protected iRawBytesCount As Integer

	''' <summary>
	''' Is this a valid checksum on the data block.
	''' </summary>
	Protected bIsValidCheckSum As Boolean

	''' <summary>
	''' The absolute distance between this point and another in decimal miles.
	''' </summary>
	Protected dDPDistance As Double

	''' <summary>
	''' Default internet mapping link source.
	''' </summary>
	Protected mlMapLink As InternetMapLink

	''' <summary>
	''' List of paths for pictures/multimedia outputs of this specified location.
	''' </summary>
	Protected listPhotoPaths As List(Of String)

	''' <summary>
	''' The current track number for this track.
	''' </summary>
	Protected iTrackNumber As Integer
	#End Region

	#Region " Constants "
	''' <summary>
	''' Represents an invalid altitude.
	''' </summary>
	Public Shared ReadOnly Property INVALID_ALTITUDE() As Integer
		Get
			' getAltitudeInMeters returns this for all-&HFF bytes. GetObjectArray compares
			' Altitude with it to blank the column.
			Return -1000
		End Get
	End Property
	''' <summary>
	''' Represents an invalid speed.
	''' </summary>
	Public Shared ReadOnly Property INVALID_SPEED()
		Get
			Return -1
		End Get
	End Property
	''' <summary>
	''' Represents an invalid course.
	''' </summary>
	Public Shared ReadOnly Property INVALID_COURSE() As Integer
		Get
			Return -1
		End Get
	End Property
	''' <summary>
	''' Represents an error-ed temperature condition.
	''' </summary>
	Public Shared ReadOnly Property NO_TEMP() As Integer
		Get
			' A raw temperature reading of 0 decodes to exactly this value.
			Return -273
		End Get
	End Property
	''' <summary>
	''' The maximum temperature value represents anything higher is a value in error.
	''' </summary>
	Public Shared ReadOnly Property MAX_TEMP() As Integer
		Get
			' MIN_TEMP and MAX_TEMP are inclusive bounds in GetObjectArray. Values outside
			' them are blanked.
			Return 60
		End Get
	End Property
	''' <summary>
	''' The minimum temperature value represents anything lower is a value in error.
	''' </summary>
	Public Shared ReadOnly Property MIN_TEMP() As Integer
		Get
			Return -10
		End Get
	End Property
	''' <summary>
	''' Value indicating invalid signal.
	''' </summary>
	Public Shared ReadOnly Property INVALID_SIGNAL() As Integer
		Get
			Return -1
		End Get
	End Property
	#End Region

	#Region " Constructors "
	Public Sub New(ByVal theRecordBytes() As Byte, Optional ByVal IsCurrentLocation As Boolean = False, Optional ByVal RecordNumber As Integer = 0)
		' Check to see if the specification is for a current location first
		If IsCurrentLocation Then SetProperties(GetRecordBytes(theRecordBytes)) Else SetProperties(theRecordBytes)
		Me.bEndOfTrack = False
		' This must follow SetProperties, because IsPowerOn reads the date, checksum and
		' coordinates it sets. A power-on point gets PowerState.On; every other point starts
		' as None.
		If IsPowerOn() Then Me.psPowerChange = PowerState.On Else Me.psPowerChange = PowerState.None

		' Default units are applied after the record is decoded. Units set before this call do
		' not survive construction.
		DefaultUnits()

		' Set record number override if specified.
		If RecordNumber > 0 Then iRecordNumber = RecordNumber

		' The list is created after SetProperties, so photo paths start empty for every new
		' point.
		listPhotoPaths = New List(Of String)

		iEstimatedDateTimeSeconds = 0
		' -1 is the track number until a caller assigns one.
		iTrackNumber = -1
	End Sub
	#End Region

	#Region " Getting Properties and Locations of Class "
	''' <summary>
	''' The record entry of this individual point on the physical Trackstick device file.
	''' </summary>
	Public ReadOnly Property RecordNumber() As Integer
		Get
			Return iRecordNumber
		End Get
	End Property

	''' <summary>
	''' <para>The date and time (in the specific time zone offset) at which this physical location was taken on the Trackstick device, in its raw
	''' form as reflected on the physical device's hardware.</para>
	''' <para>This value can be converted to local times through the use of the <see cref="UseLocalTimeZone">UseLocalTimeZone</see>, <see cref="UTCOffset">UTC Offset</see> and <see cref="AutoAdjustForDaylightSavings">
	''' AutoAdjustForDaylightSavings</see> properties.</para>
	''' </summary>
	Public ReadOnly Property DateTime() As Date
		Get
			' 01/01/1900 marks a point with no recorded timestamp. Only the date part is
			' compared, so any time on that day is returned raw, with no offset, local-zone or
			' daylight adjustment. Both day and month are 01, so the literal parses the same
			' under day-first and month-first cultures.
			Dim dtdst As System.Globalization.DaylightTime
			' Check to see if this is a valid DateTime at all
			If System.DateTime.Compare(DateValue(dtDate), DateValue("01/01/1900")) = 0 Then
				Return dtDate
			Else
				' Adjust to Local Time Zone
				If Me.bUseLocalTimeZone Then Return dtDate.ToLocalTime
			End If
			' UseLocalTimeZone has already returned above, so offset and daylight handling
			' apply only when it is False. The offset is added first, so the daylight test
			' below looks at the shifted time. A zero TimeSpan equals Nothing and is skipped.
			Dim dtValue As Date = dtDate
			' Adjust UTC time zone offset (1st)
			If tsUTCOffset <> Nothing Then
				dtValue = dtValue.Add(tsUTCOffset)
			End If
			' Adjust for daylight savings time next
			dtdst = TimeZone.CurrentTimeZone.GetDaylightChanges(dtValue.Year)
			' Both the daylight test and the Delta use the time zone of the machine running
			' the program, not the zone implied by tsUTCOffset.
			If bAutoAdjustForDaylightSavings Then
				If (dtValue.IsDaylightSavingTime) Then dtValue = dtValue.Add(dtdst.Delta)
			End If
			' Return perfected value
			Return dtValue
		End Get
	End Property

	''' <summary>
	''' An <b>estimated</b> DateTime, calculated as the timestamp for the latest recorded time found in succession, accordingly adjusted for the number of seconds
	''' passing between this location refresh and the last DateTime timestamp formally recorded.<br/><br/>
	''' <see cref="TrackstickLocation.DateTime">DateTime</see> will always return the time data recorded as opposed to estimated.<br/><br/>
	''' This value is actually the <b>DateTime</b> value <b>PLUS</b> any number of estimated seconds that this data point has been reflected in the data since the last
	''' recorded timestamp.
	''' </summary>
	Public ReadOnly Property DateTimeEstimate() As Date
		Get
			' The estimate builds on the adjusted DateTime, so offset, local-zone and daylight
			' settings apply to it too. A 1900 sentinel date plus seconds is no longer
			' recognised as the sentinel.
			Return Me.DateTime.AddSeconds(iEstimatedDateTimeSeconds)
		End Get
	End Property

	''' <summary>
	''' If an estimated timestamp has been performed between points, this value will indicate the number of seconds between the previous DateTime
	''' timestamp and this current one.
	''' </summary>
	Public Property DateTimeEstimatedSeconds() As Integer
		Get
			Return iEstimatedDateTimeSeconds
		End Get
		Set(ByVal Value As Integer)
			iEstimatedDateTimeSeconds = Value
		End Set
	End Property

	''' <summary>
	''' Gets a formatted string reflecting the date/time of the reporting of this location according to the format data specified in <b>DateTimeFormat</b>.
	''' </summary>
	Public ReadOnly Property GetDateTime() As String
		Get
			Return Format(DateTime, DateTimeFormat)
		End Get
	End Property

	''' <summary>
	''' Gets a formatted string reflecting the date/time of the estimation time of this location point.  This value has additional second labels present
	''' which are not specified in the formatting for a normal <see cref="GetDateTime">formatted date/time</see> value.
	''' </summary>
	Public ReadOnly Property GetDateTimeEstimate() As String
		Get
			' The seconds are added only where the format contains ":mm". A TimeFormat without
			' that substring prints the estimate at the same precision as GetDateTime.
			Return Format(DateTimeEstimate, DateTimeFormat.Replace(":mm", ":mm:ss"))
		End Get
	End Property

	''' <summary>
	''' Gets a formatted string reflecting the date of the reporting of this location according to the format data specified in <b>DateFormat</b>.
	''' </summary>
	Public ReadOnly Property GetDate() As String
		Get
			Return Format(DateTime, DateFormat)
		End Get
	End Property

	''' <summary>
	''' Gets a formatted string reflecting the time of this location according to the forma data specified in <b>TimeFormat</b>.
	''' </summary>
	Public ReadOnly Property GetTime() As String
		Get
			Return Format(DateTime, TimeFormat)
		End Get
	End Property

	''' <summary>
	''' Gets the formatting string output for Date/Time values for this point using the standard framework CLR format.
	''' </summary>
	Public ReadOnly Property DateTimeFormat() As String
		Get
			Return DateFormat & " " & TimeFormat
		End Get
	End Property

	''' <summary>
	''' Gets or sets the formatting string output for date string values for all points on this class using the standard framework CLR format.
	''' </summary>
	Public Property DateFormat() As String
		Get
			Return sDateFormat
		End Get
		Set(ByVal Value As String)
			sDateFormat = Value
		End Set
	End Property

	''' <summary>
	''' Gets or sets the formatting string output for time string values for all points on this class using the standard framework CLR format.
	''' </summary>
	Public Property TimeFormat() As String
		Get
			Return sTimeFormat
		End Get
		Set(ByVal Value As String)
			sTimeFormat = Value
		End Set
	End Property

	''' <summary>
	''' <para>Gets the property value for altitude (elevation) for this location point <b>in the native measured unit of meters.</b><br/><br/>
	''' To convert this value to a string value of any specified unit of measurement, use the <b>GetAltitude([unit of measurement])</b> method instead.</para>
	''' </summary>
	Public ReadOnly Property Altitude() As Double
		Get
			Return dAltitudeMeters
		End Get
	End Property

	''' <summary>
	''' Gets or sets the default unit of measurement in which to display string expressions of altitude values.
	''' </summary>
	Public Property AltitudeUnit() As UnitsOfMeasurement.AltitudeUnit
		Get
			Return eAltitudeUnit
		End Get
		Set(ByVal Value As UnitsOfMeasurement.AltitudeUnit)
			eAltitudeUnit = Value
		End Set
	End Property

	''' <summary>
	''' Gets the value of altitude for this location as a string representation including the unit of measurement specified in
	''' <see cref="AltitudeUnit">AltitudeUnit</see>.  By default these values are expressed in meters, and the unit conversion is
	''' performed within this method in order that these values can be displayed.
	''' </summary>
	''' <param name="IncludeUnitLabel">Whether to append the unit label.</param>
	Public ReadOnly Property GetAltitude(Optional ByVal IncludeUnitLabel As Boolean = True) As String
		Get
			' No INVALID_ALTITUDE check is made here, so -1000 prints as "-1000.0 m".
			' GetObjectArray checks Altitude first. Feet use 3.2808399 ft per metre, so 100 m
			' prints as "328.1 ft".
			Select Case eAltitudeUnit
				Case UnitsOfMeasurement.AltitudeUnit.Feet
					Return Format(Altitude * 3.2808399, "0.0") & IIf(IncludeUnitLabel, " ft", "")
				Case UnitsOfMeasurement.AltitudeUnit.Meters
					Return Format(Altitude, "0.0") & IIf(IncludeUnitLabel, " m", "")
				Case Else
					Return Format(Altitude, "0.0") & IIf(IncludeUnitLabel, " m", "")
			End Select
		End Get
	End Property

	''' <summary>
	''' Get the exact value of the altitude of this location recording.
	''' </summary>
	Protected Function getAltitudeInMeters(ByVal byte1 As Byte, ByVal byte2 As Byte, ByVal byte3 As Byte, ByVal byte4 As Byte) As Double
		' The all-&HFF check must come before decoding. Otherwise those bytes mask to
		' 0x0FFFFFFF and decode as -0.1 m instead of INVALID_ALTITUDE.
		Dim bts() As Byte = New Byte() {byte1, byte2, byte3, byte4}
		' Check to see if this returns invalid
		If byte1 = &HFF And byte2 = &HFF And byte3 = &HFF And byte4 = &HFF Then Return INVALID_ALTITUDE
		' Process
		Dim l As Integer = convertToLong(bts)
		' The value is 28 bits wide (four 7-bit groups), and bit 27 is its sign. When it is
		' set, subtracting one and flipping all 28 bits gives the size of the negative number.
		' For example, 0x0FFFFFF6 becomes 0x0FFFFFF5, then 10 after the flip, then -10, which
		' returns -1.0 m.
		If (l >> 27) = 1 Then
			l -= 1
			l = &HFFFFFFF Xor l
			l *= -1
		End If
		Return CDbl(CDbl(l) / 10)
	End Function

	''' <summary>
	''' Gets the current speed value (in KPH = Kilometers per Hour representation) based on the original value.<br/><br/>
	''' This value can be read and displayed according to a different unit of measurement according to the <b>SpeedUnit</b> property.
	''' </summary>
	Public ReadOnly Property Speed() As Double
		Get
			Return dSpeedKPH
		End Get
	End Property

	''' <summary>
	''' Gets or sets the unit of measurement in which speeds will be expressed in.
	''' </summary>
	Public Property SpeedUnit() As UnitsOfMeasurement.SpeedUnit
		Get
			Return eSpeedUnit
		End Get
		Set(ByVal Value As UnitsOfMeasurement.SpeedUnit)
			eSpeedUnit = Value
		End Set
	End Property

	''' <summary>
	''' Gets the current speed value of the Trackstick according to the specified <b>SpeedUnit</b> preferences.
	''' </summary>
	''' <param name="IncludeUnitLabel">Whether to append the unit label.</param>
	Public ReadOnly Property GetSpeed(Optional ByVal IncludeUnitLabel As Boolean = True) As String
		Get
			' INVALID_SPEED gives an empty string, which GetObjectArray turns into 0. Values
			' are rounded to whole units. For example, 13.3 kph prints as "8 mph" (13.3 *
			' 0.621371 = 8.26).
			If (Me.Speed = INVALID_SPEED) Then Return ""
			Select Case Me.eSpeedUnit
				Case UnitsOfMeasurement.SpeedUnit.KilometersPerHour
					Return Format(CDbl(Me.Speed), "0") & IIf(IncludeUnitLabel, " kph", "")
				Case UnitsOfMeasurement.SpeedUnit.MilesPerHour
					Return Format(Me.Speed * 0.621371, "0") & IIf(IncludeUnitLabel, " mph", "")
				Case UnitsOfMeasurement.SpeedUnit.Knots
					Return Format(Me.Speed * 0.539956803, "0") & IIf(IncludeUnitLabel, " kts", "")
				Case Else
					Return Format(CDbl(Me.Speed), "0") & IIf(IncludeUnitLabel, " kph", "")
			End Select
		End Get
	End Property

	''' <summary>
	''' From the three bytes spefied from the speed of the Trackstick device, parse how many <b>kilometers per hour</b> the device
	''' is traveling at.  Note that this value can be expressed in Miles Per Hour mathematically by multiplying the KPH measurement by 0.6214
	''' (or simply 62% of this amount).
	''' </summary>
	Protected Function getSpeedKPH(ByVal byte1 As Byte, ByVal byte2 As Byte, ByVal byte3 As Byte) As Double
		' Speed is stored in tenths of a km/h in 21 bits. For example, {0, 1, 5} gives 133,
		' which is 13.3 kph. The all-&HFF check runs first because those bytes would otherwise
		' decode as a large valid speed.
		Dim bts() As Byte = New Byte() {byte1, byte2, byte3}
		' Check for validity
		If byte1 = &HFF And byte2 = &HFF And byte3 = &HFF Then Return INVALID_SPEED
		Dim l As Long = convertToLong(bts)
		Return l / 10.0
	End Function

	''' <summary>
	''' Gets the representation of the latitude, on a 0 to +/- 90.00000 degree basis.
	''' </summary>
	Public ReadOnly Property Latitude() As Double
		Get
			Return gLatitude.getDecimalDegrees
		End Get
	End Property

	''' <summary>
	''' Gets the representation of the latitude, formatted to the current <b>LatLongUnit</b> parameter.
	''' </summary>
	Public ReadOnly Property GetLatitude() As String
		Get
			Select Case eLatLongUnit
				Case UnitsOfMeasurement.LatLongUnit.DecimalDegrees
					Return Format(gLatitude.getDecimalDegrees, "0.000000")
				Case UnitsOfMeasurement.LatLongUnit.DMSP
					Return gLatitude.ToString
				Case Else
					Return Format(gLatitude.getDecimalDegrees, "0.000000")
			End Select
		End Get
	End Property

	''' <summary>
	''' Gets the representation of the longitude, on a 0 to +/- 180.00000 degree basis.
	''' </summary>
	Public ReadOnly Property Longitude() As Double
		Get
			Return gLongitude.getDecimalDegrees
		End Get
	End Property

	''' <summary>
	''' Gets the representation of the longitude, formatted to the current <b>LatLongUnit</b> parameter.
	''' </summary>
	Public ReadOnly Property GetLongitude() As String
		Get
			Select Case eLatLongUnit
				Case UnitsOfMeasurement.LatLongUnit.DecimalDegrees
					Return Format(gLongitude.getDecimalDegrees, "0.000000")
				Case UnitsOfMeasurement.LatLongUnit.DMSP
					Return gLongitude.ToString
				Case Else
					Return Format(gLongitude.getDecimalDegrees, "0.000000")
			End Select
		End Get
	End Property

	''' <summary>
	''' Gets or sets the default unit of measurement in which to display string expressions of latitude/longitude values.
	''' </summary>
	Public Property LatLongUnit() As UnitsOfMeasurement.LatLongUnit
		Get
			Return eLatLongUnit
		End Get
		Set(ByVal Value As UnitsOfMeasurement.LatLongUnit)
			eLatLongUnit = Value
		End Set
	End Property

	''' <summary>
	''' Geodetic data (Lat or Long) has been dissected into four separate bytes and have now been combined as an instance of this class.
	''' </summary>
	Protected Function getDeodetic(ByVal byte1 As Byte, ByVal byte2 As Byte, ByVal byte3 As Byte, ByVal byte4 As Byte) As GeodeticLatLong
		Dim bts() As Byte = New Byte() {byte1, byte2, byte3, byte4}
		Dim l As Long = convertToLong(bts)
		' The sign comes from bit 6 of the first byte, which is bit 27 of the 28-bit value.
		' The negation below uses the same 28-bit flip as the altitude decoder. The signed
		' integer and the 6 are passed to GeodeticLatLong as they stand.
		Dim s As Integer = (byte1 And &H7F) >> 6
		' If the sign bit is set (1), represent as a negative value
		If s = 1 Then l = -1 * ((l - 1) Xor &HFFFFFFF)
		' Return the value.
		Return (New GeodeticLatLong(l, 6))
	End Function

	''' <summary>
	''' Gets or sets the current course that the Trackstick device is traveling.
	''' </summary>
	Public Property Course() As Double
		Get
			Return dCourse
		End Get
		Set(ByVal value As Double)
			dCourse = value
		End Set
	End Property

	''' <summary>
	''' Gets or sets the unit of measurement in which courses will be expressed in.
	''' </summary>
	Public Property CourseUnit() As UnitsOfMeasurement.CourseUnit
		Get
			Return eCourseUnit
		End Get
		Set(ByVal Value As UnitsOfMeasurement.CourseUnit)
			eCourseUnit = Value
		End Set
	End Property

	''' <summary>
	''' Gets the source current course direction of travel.<br/><br/>
	''' It is possible to set the value of the preferred course unit format to an alternative value specified by
	''' <see cref="UnitsOfMeasurement.CourseUnit">UnitsOfMeasurement.CourseUnit</see>.
	''' </summary>
	Public ReadOnly Property GetCourse() As Object
		Get
			' The result is a Double in degrees or a direction string, depending on
			' CourseUnit, so callers must handle both types. An invalid course comes back as
			' -1 in degree mode.
			Select Case eCourseUnit
				Case UnitsOfMeasurement.CourseUnit.Degrees
					Return Course
				Case UnitsOfMeasurement.CourseUnit.CompassDirection
					Return GetCourseDirection(Course)
				Case Else
					Return Course
			End Select
		End Get
	End Property

	''' <summary>
	''' Gets the source current course direction of travel.
	''' </summary>
	Protected Function getCourseDegrees(ByVal byte1 As Byte, ByVal byte2 As Byte) As Double
		' Course is stored in tenths of a degree in 14 bits. For example, {&H0E, &H10} gives
		' 14 * 128 + 16 = 1808, which is 180.8°.
		Dim bts() As Byte = New Byte() {byte1, byte2}
		' Check for Validity
		If byte1 = &HFF And byte2 = &HFF Then Return INVALID_COURSE
		Dim l As Long = convertToLong(bts)
		Return l / 10.0
	End Function

	''' <summary>
	''' Based on the course measurement in degrees, this will provide an abbreviated compass rose reading of that direction.
	''' </summary>
	Public Function GetCourseDirection() As String
		Return GetCourseDirection(Me.Course)
	End Function

	''' <summary>
	''' Based on the course measurement in degrees, this will provide an abbreviated compass rose reading of that direction.
	''' </summary>
	Public Shared Function GetCourseDirection(ByVal dCourse As Double) As String
		' Each sector is 45° wide and centred on its point, and N wraps around 0. For example,
		' 100° reads as E. Values of 360 or more, and negatives other than INVALID_COURSE,
		' pass the N test.
		If dCourse = INVALID_COURSE Then Return ""
		If dCourse >= 337.5 Or dCourse < 22.5 Then Return "N"
		If dCourse >= 22.5 And dCourse < 67.5 Then Return "NE"
		If dCourse >= 67.5 And dCourse < 112.5 Then Return "E"
		If dCourse >= 112.5 And dCourse < 157.5 Then Return "SE"
		If dCourse >= 157.5 And dCourse < 202.5 Then Return "S"
		If dCourse >= 202.5 And dCourse < 247.5 Then Return "SW"
		If dCourse >= 247.5 And dCourse < 292.5 Then Return "W"
		If dCourse >= 292.5 And dCourse < 337.5 Then Return "NW"
		Return ""
	End Function

	''' <summary>
	''' Convert a group of bytes (seven significant bits each) into a Long value.
	''' </summary>
	Protected Function convertToLong(ByVal bytes() As Byte) As Long
		' Only the low seven bits of each byte count, and earlier bytes are more significant.
		' For example, {&H01, &H05} gives 1 * 128 + 5 = 133, and {&H81, &H85} gives the same.
		' Four bytes fit in 28 bits.
		Dim total As Long = 0
		Dim tmpByte As Byte, tmpV(2) As Byte
		For Each tmpByte In bytes
			total = total << 7
			tmpV(0) = tmpByte And &H7F
			total += tmpV(0)
		Next
		Return total
	End Function

	''' <summary>
	''' Sends back an integer value of the original conversted bytes.
	''' </summary>
	Protected Function convertToInt(ByVal bytes() As Byte) As Integer
		' This works the same way as convertToLong but totals into an Integer. Up to four
		' bytes (28 bits) fit.
		Dim total As Integer = 0
		Dim tmpByte As Byte, tmpV(2) As Byte
		For Each tmpByte In bytes
			total = total << 7
			tmpV(0) = tmpByte And &H7F
			total += tmpV(0)
		Next
		Return total
	End Function

	''' <summary>
	''' Splits a value into a byte collection of seven significant bits each.
	''' </summary>
	Protected Function convertToUSHORT(ByVal value As Long) As Byte()
		' This emits the least significant 7-bit group first, which is the reverse of the
		' order convertToLong reads. For example, 133 gives {5, 1}. Zero or a negative value
		' gives an empty array.
		Dim tmpLong As Long = value
		Dim tmpBytes() As Byte = {}, tmpByte As Byte
		While tmpLong > 0
			tmpByte = tmpLong And &H7F
			ReDim Preserve tmpBytes(tmpBytes.Length)
			tmpBytes(tmpBytes.Length - 1) = tmpByte
			tmpLong = tmpLong >> 7
		End While
		Return tmpBytes
	End Function

	''' <summary>
	''' Is the GPS fix at all specified?  This property is relevant for older Trackstick units which parse data that can indicate
	''' different aspects of basic navigation and location capabilities that are not part of current technology.
	''' </summary>
	Public ReadOnly Property GPSFixSpecified() As Boolean
		Get
			Return Me.bGPSFixSpecified
		End Get
	End Property

	''' <summary>
	''' Is GPS fix established?  This value indicates the GPS location and navigation abilities requires an exact location signal
	''' to get a correct and accurate longitude and latitude reading.  The Trackstick device can send and record GPS points which either
	''' have or do not have a fix.
	''' </summary>
	Public ReadOnly Property GPSFix() As Boolean
		Get
			Return Me.bGPSFix
		End Get
	End Property

	''' <summary>
	''' Is the unit currently in motion at the time this point was taken?
	''' </summary>
	Public ReadOnly Property InMotion() As Boolean
		Get
			Return Me.bInMotion
		End Get
	End Property

	''' <summary>
	''' Is this an established fasttrack period whereby the Trackstick unit reports its location more frequently?
	''' </summary>
	Public ReadOnly Property FastTrack() As Boolean
		Get
			Return Me.bFastTrack
		End Get
	End Property

	''' <summary>
	''' Is low power mode enabled for this point to save the battery life of the Trackstick device?
	''' </summary>
	Public ReadOnly Property LowPowerMode() As Boolean
		Get
			Return Me.bLowPowerMode
		End Get
	End Property

	''' <summary>
	''' Signal strength ranging from 1-5.
	''' </summary>
	Public ReadOnly Property Signal() As Integer
		Get
			Return iSignal
		End Get
	End Property

	''' <summary>
	''' <para>Gets the integer value of the number of minutes a unit has been reported as stayed at the time of this location collection.</para>
	''' <para>For a more verbose string formatted with text designators, use the <b>GetDuration</b> function instead.</para>
	''' </summary>
	Public ReadOnly Property Duration() As Integer
		Get
			Return iDurationMinutes
		End Get
	End Property

	''' <summary>
	''' Gets the original duration value for this point before the value was possibly modified by any internal system.  This is useful for the purposes of tracking within a loop
	''' whether a value has been recorded previously.
	''' </summary>
	Public ReadOnly Property DurationOriginal() As Integer
		Get
			Return iOriginalDurationMinutes
		End Get
	End Property

	''' <summary>
	''' Gets or sets the unit expression for the duration of the location's stay on the Trackstick's data storage.
	''' </summary>
	Public Property DurationUnit() As UnitsOfMeasurement.DurationUnit
		Get
			Return eDurationUnit
		End Get
		Set(ByVal Value As UnitsOfMeasurement.DurationUnit)
			eDurationUnit = Value
		End Set
	End Property

	''' <summary>
	''' <para>Gets the duration of the location's continuous reporting timeframe standard unit formatted string.</para>
	''' <para>The unit can be modified by changing the assignment param in <see cref="DurationUnit">DurationUnit</see>.</para>
	''' <para>For an integer-based direct access to a duration value, access the <see cref="Duration">Duration</see> property.</para>
	''' </summary>
	Public ReadOnly Property GetDuration() As String
		Get
			Return TrackstickLocations.FormatDuration(Me.Duration, eDurationUnit)
		End Get
	End Property

	''' <summary>
	''' Retrieves the total duration in minutes of the amount of time that this location has been stayed at this location according
	''' to the current Trackstick record.
	''' </summary>
	''' <returns>Integer</returns>
	Protected Function getDurationMinutes(ByVal byte1 As Byte, ByVal byte2 As Byte) As Integer
		' Two 7-bit groups cap a duration at 16383 minutes. The Long result always fits in the
		' Integer.
		Dim bts() As Byte = New Byte() {byte1, byte2}
		Dim l As Integer = convertToLong(bts)
		Return l
	End Function

	''' <summary>
	''' Returns true if this point has been stayed for more than one minute, or if its rounded speed is below one.
	''' </summary>
	Public Function Stopped() As Boolean
		' Math.Round rounds halves to even, so 0.5 kph counts as stopped and 1.5 does not.
		' INVALID_SPEED rounds to -1 and also counts as stopped.
		Return Stopped(1) Or Math.Round(Me.Speed) < 1
	End Function

	''' <summary>
	''' Returns true if this point constitutes being stayed for more than a user defined number of minutes.
	''' </summary>
	Public Function Stopped(ByVal Minutes As Integer) As Boolean
		' The comparison is strict: a duration equal to Minutes is not a stop.
		Return Me.Duration > Minutes
	End Function

	''' <summary>
	''' Gets the temperature of the device in degrees celsius as reported from the Trackstick device.
	''' </summary>
	Protected Function getTemperatureCelsius(ByVal MSB3 As Byte, ByVal LSB7 As Byte) As Double
		' Shifting a Byte left and then right drops bit 7, so this equals LSB7 And &H7F (0 to
		' 127).
		Dim iLSB7 As Byte = LSB7 << 1
		iLSB7 = iLSB7 >> 1
		' Bits 4 to 6 of MSB3, shifted left by 3, land on bits 7 to 9. Added to the low seven
		' bits, they give a 10-bit reading from 0 to 1023.
		Dim iMSB3 As Byte = MSB3 And &H70
		Dim iMSB3i As Short = iMSB3
		iMSB3i <<= 3
		Dim iTemp As Short = iMSB3i + iLSB7
		' iTemp is at most 1023, so the divisor is never zero. A reading of 0 gives a ratio of
		' 0, and Log(0) is negative infinity. The result is then exactly -273, the NO_TEMP
		' value.
		Dim dResistance As Double = (iTemp / (1024 - iTemp))
		' Worked example: a reading of 512 gives a ratio of 1 and a log of 0. Then 4250 /
		' 14.2617 - 273 = 25.0 °C.
		Dim dCelcius As Double = Math.Log(dResistance) + 14.261744966442953
		dCelcius = 4250 / dCelcius - 273
		Return dCelcius
	End Function

	''' <summary>
	''' Defines a set duration that was originally recorded by the Trackstick device's data storage.
	''' </summary>
	Friend Sub setDuration(ByVal minutes As Integer, Optional ByVal PreserveOriginalDuration As Boolean = False)
		iDurationMinutes = minutes
		' Without the flag, the original duration follows the new one. Pass True to keep the
		' first recorded value for loop comparisons.
		If Not PreserveOriginalDuration Then iOriginalDurationMinutes = iDurationMinutes
	End Sub

	''' <summary>
	''' Defines a new date for entry from the estimate procedure and can adjust its date/time value accordingly.
	''' </summary>
	Friend Sub setDate(ByVal DateValue As Date)
		dtDate = DateValue
	End Sub

	''' <summary>
	''' Retrieves the distance in decimal miles that this current point is from another (an absolute value).
	''' </summary>
	Public Function GetDistance(ByVal Destination As TrackstickLocation) As Double
		' Returns 0 when either point is a power-on placeholder, because its (0, 0)
		' coordinates are not a real fix.
		Return GetDistance(Me, Destination)
	End Function

	''' <summary>
	''' Gets the distance between two geometric points specified as two Trackstick data locations in decimal miles (an absolute value).  This will use a
	''' two-dimensional calculation ignoring any altitude data between the two points if applicable.
	''' </summary>
	Public Shared Function GetDistance(ByVal PointA As TrackstickLocation, ByVal PointB As TrackstickLocation) As Double
		' Can't compute distance with a specific power on / off data location
		If PointA.IsPowerOn() Or PointB.IsPowerOn() Then Return 0
		' Using Haversine Formula, alls angles of measurement in this function adhere to radians
		Dim fRadLat1 As Double = (PointA.Latitude * Math.PI) / 180.0
		Dim fRadLong1 As Double = (PointA.Longitude * Math.PI) / 180.0
		Dim fRadLat2 As Double = (PointB.Latitude * Math.PI) / 180.0
		Dim fRadLong2 As Double = (PointB.Longitude * Math.PI) / 180.0

		Dim fRadLongD As Double = fRadLong2 - fRadLong1
		Dim fRadLatD As Double = fRadLat2 - fRadLat1

		' Haversine: a is the squared half-chord between the points, and c is the central
		' angle in radians.
		Dim a As Double = Math.Pow(Math.Sin(fRadLatD / 2), 2) + Math.Cos(fRadLat1) * Math.Cos(fRadLat2) * Math.Pow(Math.Sin(fRadLongD / 2), 2)
		Dim c As Double = 2 * Math.Atan2(Math.Sqrt(a), Math.Sqrt(1 - a))
		' 3963.189 is Earth's mean radius in statute miles, so the result is in miles. For
		' example, one degree of latitude gives 0.017453 * 3963.189 ≈ 69.17 miles.
		Return 3963.189 * c
	End Function

	''' <summary>
	''' Indicates the number of raw bytes that is used for this length of the full record.
	''' </summary>
	Public ReadOnly Property RawRecordLength() As Integer
		Get
			Return Me.iRawBytesCount
		End Get
	End Property

	''' <summary>
	''' Indicates whether or not this data point contains a valid checksum for its data block (a confirmation that the data
	''' used to record this point is from an extraction which has integrity in its stream.).
	''' </summary>
	Private ReadOnly Property IsValidChecksum() As Boolean
		Get
			Return bIsValidCheckSum
		End Get
	End Property

	''' <summary>
	''' Is this record a completely valid Trackstick reading?  This process will check that the point has a recorded date
	''' and that the checksum of this data block is valid.
	''' </summary>
	Public Function IsValid() As Boolean
		' This compares the full raw dtDate, not the zone-adjusted DateTime. A point counts as
		' valid only if its date differs from the sentinel and its checksum passed.
		Return Not (System.DateTime.Compare(dtDate, DateValue("01/01/1900")) = 0) And IsValidChecksum
	End Function

	''' <summary>
	''' Specifies a specific location that appears as a result of the standard Trackstick data output whereby the
	''' device is initially powered on, yet has not yet initialized a fix on a GPS location.  During this time
	''' the device provides an initial point of (0, 0) lat/long as an interim until the fix has been completed.
	''' </summary>
	Public Function IsPowerOn() As Boolean
		' A power-on placeholder must be valid and sit exactly at (0, 0). An invalid record at
		' (0, 0) is not treated as power-on.
		Return (IsValid() AndAlso Latitude = 0.0 AndAlso Longitude = 0.0)
	End Function

	''' <summary>
	''' Returns the current power change state for this point of data.
	''' </summary>
	Public ReadOnly Property PowerChange() As PowerState
		Get
			Return psPowerChange
		End Get
	End Property

	''' <summary>
	''' Gets the numeric temperature value.  Always returns temperaturess as being in degrees Celsius.
	''' </summary>
	Public ReadOnly Property Temperature() As Double
		Get
			Return dTempCelsius
		End Get
	End Property

	''' <summary>
	''' Gets or sets the unit of measurement in which temperatures will be expressed in (Celsius or Fahrenheit).
	''' </summary>
	Public Property TemperatureUnit() As UnitsOfMeasurement.TemperatureUnit
		Get
			Return eTempUnit
		End Get
		Set(ByVal Value As UnitsOfMeasurement.TemperatureUnit)
			eTempUnit = Value
		End Set
	End Property

	''' <summary>
	''' Gets the string value of the temperature according to the current temperature data unit measure location.
	''' </summary>
	''' <param name="IncludeUnitLabel">Whether to append the unit label.</param>
	Public ReadOnly Property GetTemperature(Optional ByVal IncludeUnitLabel As Boolean = True) As String
		Get
			Select Case eTempUnit
				Case UnitsOfMeasurement.TemperatureUnit.Celsius
					Return Format(dTempCelsius, "0.0") & IIf(IncludeUnitLabel, Chr(176) & "C", "")
				Case UnitsOfMeasurement.TemperatureUnit.Fahrenheit
					' For example, 25.0 °C prints as "77.0°F". No range check is made here.
					Return Format((dTempCelsius * 1.8) + 32, "0.0") & IIf(IncludeUnitLabel, Chr(176) & "F", "")
				Case Else
					Return Format(dTempCelsius, "0.0") & IIf(IncludeUnitLabel, Chr(176) & "C", "")
			End Select
		End Get
	End Property

	''' <summary>
	''' Gets the status of the current location as a string.
	''' </summary>
	Public Function GetStatus() As String
		Select Case Me.PowerChange
			Case PowerState.Off
				Return "Power Off"
			Case PowerState.On
				Return "Power On"
			' This uses the same test as Stopped(1): more than one minute shows the stay,
			' otherwise the speed string, which is empty when speed is invalid.
			Case PowerState.None
				' Determine if the unit has been stayed for more than a minute
				If Me.Duration > 1 Then
					Return "Stopped " & Me.GetDuration
				Else
					Return Me.GetSpeed
				End If
		End Select
		' Return nothing
		Return ""
	End Function

	''' <summary>
	''' Gets the string object of the current Trackstick object entirely.
	''' </summary>
	Public Overrides Function ToString() As String
		Return Me.ToString(False)
	End Function

	''' <summary>
	''' Gets the string object of the current Trackstick object entirely.  The output string will represent
	''' the date/time either as a standard <see cref="DateTime">DateTime</see> or as a computed/estimated version of the time as requested.
	''' </summary>
	Public Overloads Function ToString(ByVal UseDateTimeEstimate As Boolean) As String
		Dim sStatus As String = Me.GetStatus
		Dim sDir As String = GetCourseDirection(Me.Course)
		Dim sDateTime As String
		If UseDateTimeEstimate Then sDateTime = Me.GetDateTimeEstimate Else sDateTime = Me.GetDateTime
		If sStatus <> "" Then sDateTime &= " " & sStatus
		' The heading is added only for points that GetStatus did not report as stopped.
		If Me.Duration <= 1 Then sDateTime &= " " & sDir
		Return sDateTime
	End Function

	''' <summary>
	''' Set to true in order that this object converts <b>GetDateTime()</b> to the proper local time.  This uses
	''' <see cref="DateTime.ToLocalTime">DateTime.ToLocalTime</see> (to the current time zone offset of the
	''' machine running this specific program).
	''' </summary>
	Public Property UseLocalTimeZone() As Boolean
		Get
			Return Me.bUseLocalTimeZone
		End Get
		Set(ByVal Value As Boolean)
			Me.bUseLocalTimeZone = Value
		End Set
	End Property

	''' <summary>
	''' The <see cref="TimeSpan">TimeSpan</see> UTC Time Zone Offset of this point.  A <b>positive</b> offset
	''' results in the <see cref="DateTime">DateTime</see> setting being <b>increased by this offset</b>.
	''' </summary>
	Public Property UTCOffset() As TimeSpan
		Get
			Return Me.tsUTCOffset
		End Get
		Set(ByVal Value As TimeSpan)
			Me.tsUTCOffset = Value
		End Set
	End Property

	''' <summary>
	''' <para>Gets or sets a Boolean value indicating whether or not to adjust the <see cref="DateTime">DateTime</see>
	''' property for daylight savings time after adding the <see cref="UTCOffset">UTC time zone offset</see>.</para>
	''' <para>The <b>Daylight Savings Delta</b> is taken from the current time zone setting of the system.  If this needs to be
	''' overridden, set the value of <b>AutoAdjustForDaylightSavings</b> to False and adjust the UTC offset time span value instead.</para>
	''' </summary>
	Public Property AutoAdjustForDaylightSavings() As Boolean
		Get
			Return Me.bAutoAdjustForDaylightSavings
		End Get
		Set(ByVal Value As Boolean)
			Me.bAutoAdjustForDaylightSavings = Value
		End Set
	End Property

	''' <summary>
	''' <para>Sets the value of the possible fields (in order):</para>
	''' <para><b>[0]RecordNumber [1]DateTime [2]Latitude [3]Longitude [4]Speed [5]Course [6]GPSFix [7]InMotion [8]Signal [9]Duration [10]Altitude [11]MapLinkURL [12]Status [13]Location [14]Temperature [15]DateString [16]PowerChange [17]NextPowerChangeDate [18]PhotoCount [19]EstimatedDateTime [20]EstimatedNextDateTime</b></para>
	''' <para>If the value of this data is an error or power on / off statement, it will simply return the object array
	''' for basic information.</para>
	''' </summary>
	Public Function GetObjectArray() As Object()
		' Twenty-one slots, indices 0 to 20, in the order given in the summary. Every branch
		' fills all of them, so table columns line up whatever the point's state.
		Dim oReturn(20) As Object
		Dim iIndex As Integer = 0

		' Does this data point contain necessary, actual data points (it must have a valid timestamp)
		If Me.IsValid Then
			' Valid
			If Not Me.PowerChange = PowerState.None Then
				oReturn(iIndex) = Me.RecordNumber : iIndex += 1
				oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Me.DateTime) : iIndex += 1
				oReturn(iIndex) = DBNull.Value : iIndex += 1
				oReturn(iIndex) = DBNull.Value : iIndex += 1
				' Speed and duration get 0 rather than DBNull in marker rows, so those columns
				' stay numeric.
				oReturn(iIndex) = 0 : iIndex += 1
				oReturn(iIndex) = DBNull.Value : iIndex += 1
				oReturn(iIndex) = DBNull.Value : iIndex += 1
				oReturn(iIndex) = DBNull.Value : iIndex += 1
				oReturn(iIndex) = DBNull.Value : iIndex += 1
				oReturn(iIndex) = 0 : iIndex += 1
				oReturn(iIndex) = "----" : iIndex += 1
				oReturn(iIndex) = DBNull.Value : iIndex += 1
				oReturn(iIndex) = Me.GetStatus : iIndex += 1
				' The row keeps a reference to this point itself, so a display can get back to
				' the full object.
				oReturn(iIndex) = Me : iIndex += 1
				' The temperature is kept only within MIN_TEMP to MAX_TEMP inclusive. Readings
				' outside that range, NO_TEMP among them, become DBNull.
				If Me.Temperature >= TrackstickLocation.MIN_TEMP And Me.Temperature <= TrackstickLocation.MAX_TEMP Then
					oReturn(iIndex) = Me.GetTemperature()
				Else
					oReturn(iIndex) = DBNull.Value
				End If
				iIndex += 1
				oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Format(Me.DateTime, "MM/dd/yyyy")) : iIndex += 1
				oReturn(iIndex) = Me.PowerChange : iIndex += 1
				' The next power-change time is DateTime plus Duration. For example, 10:00
				' with 90 minutes gives 11:30.
				oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Me.DateTime.AddMinutes(Me.Duration)) : iIndex += 1
				oReturn(iIndex) = Me.PhotoPaths.Count : iIndex += 1
				oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Me.DateTimeEstimate) : iIndex += 1
				oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Me.DateTimeEstimate.AddMinutes(Me.Duration))
			Else
				oReturn(iIndex) = Me.RecordNumber : iIndex += 1
				oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Me.DateTime) : iIndex += 1
				oReturn(iIndex) = Me.GetLatitude : iIndex += 1
				oReturn(iIndex) = Me.GetLongitude : iIndex += 1
				' The speed is in the current SpeedUnit, not kph. GetSpeed(False) gives a
				' whole number with no label, so CInt can parse it. An invalid speed gives ""
				' and is stored as 0.
				oReturn(iIndex) = CInt(IIf(Me.GetSpeed(False) = "", "0", Me.GetSpeed(False))) : iIndex += 1
				oReturn(iIndex) = Me.GetCourse : iIndex += 1
				oReturn(iIndex) = IIf(Me.GPSFix, "Y", "N") : iIndex += 1
				oReturn(iIndex) = IIf(Me.InMotion, "Y", "N") : iIndex += 1
				oReturn(iIndex) = Me.Signal : iIndex += 1
				oReturn(iIndex) = Me.Duration : iIndex += 1
				' Altitude should be a pretty value to show as part of a standard object array
				oReturn(iIndex) = IIf(Me.Altitude = TrackstickLocation.INVALID_ALTITUDE, DBNull.Value, Me.GetAltitude()) : iIndex += 1
				oReturn(iIndex) = Me.GetMapLinkURL() : iIndex += 1
				oReturn(iIndex) = Me.GetStatus : iIndex += 1
				oReturn(iIndex) = Me : iIndex += 1
				If Me.Temperature >= TrackstickLocation.MIN_TEMP And Me.Temperature <= TrackstickLocation.MAX_TEMP Then
					oReturn(iIndex) = Me.GetTemperature()
				Else
					oReturn(iIndex) = DBNull.Value
				End If
				iIndex += 1
				oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Format(Me.DateTime, "MM/dd/yyyy")) : iIndex += 1
				oReturn(iIndex) = Me.PowerChange : iIndex += 1
				oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Me.DateTime.AddMinutes(Me.Duration)) : iIndex += 1
				oReturn(iIndex) = Me.PhotoPaths.Count : iIndex += 1
				oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Me.DateTimeEstimate) : iIndex += 1
				oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Me.DateTimeEstimate.AddMinutes(Me.Duration))
			End If
		Else
			' Error, an average case where data is not parsed, report an error accordingly.
			oReturn(iIndex) = Me.RecordNumber : iIndex += 1
			oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Me.DateTime) : iIndex += 1
			oReturn(iIndex) = "----" : iIndex += 1
			oReturn(iIndex) = "----" : iIndex += 1
			oReturn(iIndex) = DBNull.Value : iIndex += 1
			oReturn(iIndex) = "----" : iIndex += 1
			oReturn(iIndex) = "----" : iIndex += 1
			oReturn(iIndex) = "----" : iIndex += 1
			oReturn(iIndex) = "----" : iIndex += 1
			oReturn(iIndex) = DBNull.Value : iIndex += 1
			oReturn(iIndex) = "----" : iIndex += 1
			' A failed checksum is reported on its own. Any other invalid point, which has a
			' valid checksum, has the sentinel date.
			oReturn(iIndex) = "----" : iIndex += 1
			' Error accordingly
			If Not Me.IsValidChecksum Then
				oReturn(iIndex) = "invalid checksum"
			Else
				oReturn(iIndex) = "error"
			End If
			iIndex += 1
			oReturn(iIndex) = Me : iIndex += 1
			If Me.Temperature >= TrackstickLocation.MIN_TEMP And Me.Temperature <= TrackstickLocation.MAX_TEMP Then
				oReturn(iIndex) = Me.GetTemperature()
			Else
				oReturn(iIndex) = DBNull.Value
			End If
			iIndex += 1
			oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Format(Me.DateTime, "MM/dd/yyyy")) : iIndex += 1
			' Invalid rows always report None and have no next power-change time, whatever
			' psPowerChange holds.
			oReturn(iIndex) = PowerState.None : iIndex += 1
			oReturn(iIndex) = DBNull.Value : iIndex += 1
			oReturn(iIndex) = Me.PhotoPaths.Count : iIndex += 1
			oReturn(iIndex) = IIf((System.DateTime.Compare(DateValue(Me.DateTime), DateValue("01/01/1900")) = 0), DBNull.Value, Me.DateTimeEstimate) : iIndex += 1
			oReturn(iIndex) = DBNull.Value

		End If

		Return oReturn
	End Function

	''' <summary>
	''' Gets or sets the internet mapping link source used for map URLs of this location.
	''' </summary>
	Public Property MapLink() As InternetMapLink
		Get
			Return mlMapLink
		End Get
		Set(ByVal Value As InternetMapLink)
			mlMapLink = Value
		End Set
	End Property

	''' <summary>
	''' Gets the URL link by using the default map link provider or else.
	''' </summary>
	Public Function GetMapLinkURL() As String
		Return GetMapLinkURL(Me.Latitude, Me.Longitude, Me.mlMapLink)
	End Function

	''' <summary>
	''' Gets the URL link by using the default map link provider or else.
	''' </summary>
	Public Shared Function GetMapLinkURL(ByVal latitude As Double, ByVal longitude As Double, ByVal maplink As InternetMapLink) As String
		Select Case maplink
			Case InternetMapLink.GoogleMaps
				Return "http://maps.google.com/maps?q=" & latitude.ToString(Globalization.CultureInfo.InvariantCulture) & "+" & longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "&h=en&t=h"
			Case InternetMapLink.MapQuest
				Return "http://www.mapquest.com/maps/map.adp?searchtype=address&formtype=address&latlongtype=decimal&latitude=" & latitude.ToString(Globalization.CultureInfo.InvariantCulture) & "&longitude=" & longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "&zoom=9"
			Case InternetMapLink.LiveLocal
				Return "http://local.live.com/default.aspx?v=2&cp=" & latitude.ToString(Globalization.CultureInfo.InvariantCulture) & "~" & longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "&lvl=16&style=h&rtp=pos." & latitude.ToString(Globalization.CultureInfo.InvariantCulture) & "_" & longitude.ToString(Globalization.CultureInfo.InvariantCulture) & "_"
			Case Else
				Return ""
		End Select
	End Function

	''' <summary>
	''' Clone this Trackstick object to a specific power change state in order to indicate a power on or off statement from a given timestamp or record.
	''' </summary>
	Public Overloads Function Clone(ByVal PowerChange As PowerState) As Object
		' A power-off copy is moved to the end of the stay, with a duration of 0. For example,
		' 10:00 with 90 minutes gives an Off marker at 11:30. The raw dtDate is shifted, not
		' the adjusted DateTime.
		Dim tl As TrackstickLocation = CType(Me.Clone(), TrackstickLocation)
		tl.psPowerChange = PowerChange
		If PowerChange = PowerState.Off Then
			tl.setDate(tl.dtDate.AddMinutes(tl.Duration))
			' Passing False also resets DurationOriginal to 0 on the Off marker.
			tl.setDuration(0, False)
		End If
		Return tl
	End Function

	''' <summary>
	''' True indicates the last end of track point on the Trackstick storage device.
	''' </summary>
	Public Property EndOfTrack() As Boolean
		Get
			Return Me.bEndOfTrack
		End Get
		Set(ByVal Value As Boolean)
			Me.bEndOfTrack = Value
		End Set
	End Property

	''' <summary>
	''' Gets the set of locations from this DateTime split into days if the Duration time is greater than a day from the current
	''' DateTime.
	''' </summary>
	Public Function GetLocationsByDay() As TrackstickLocations
		' This splits one long stay into per-day pieces. For example, DateTime 22:00 with
		' Duration 3000 gives pieces of 120, 1440 and 1440 minutes, starting at 22:00, then
		' midnight, then the next midnight.
		Dim tsLocations As New TrackstickLocations
		tsLocations.CopyMetaData(Me)
		Dim StartDate As Date = Me.DateTime.ToShortDateString
		Dim tlCurrent As TrackstickLocation = CType(Me.Clone(), TrackstickLocation)
		' The first piece runs from DateTime to the following midnight, or to the end of the
		' stay if that comes sooner. StartDate comes from the short date string, so it is
		' midnight of that day.
		tlCurrent.setDuration(Math.Min(Me.Duration, DateDiff(DateInterval.Minute, Me.DateTime, StartDate.AddDays(1))))
		tsLocations.CopyMetaData(tlCurrent)
		tsLocations.Add(tlCurrent, True)
		' When the stay ends before that midnight, the remainder is zero and the
		' loop adds no further pieces.
		Dim iDurationLeft As Integer = Me.Duration - tlCurrent.Duration
		Dim dtNext As Date = dtDate.AddMinutes(tlCurrent.Duration)
		Dim idx As Integer = 0
		While iDurationLeft > 0
			tlCurrent = CType(Me.Clone(), TrackstickLocation)
			' Clones after the first start with no photos. Photos are handed out by day in the
			' loop below.
			tlCurrent.PhotoPaths.Clear()
			Dim dtAddDate As Date = dtNext.AddDays(idx)
			tlCurrent.setDate(dtAddDate)
			' Every full day takes 1440 minutes and the last piece takes what remains.
			' setDuration without the preserve flag also makes each piece's DurationOriginal
			' its own piece length.
			If iDurationLeft > 1440 Then
				tlCurrent.setDuration(1440)
				iDurationLeft -= 1440
			Else
				tlCurrent.setDuration(iDurationLeft)
				iDurationLeft = 0
			End If
			tsLocations.Add(tlCurrent, True)
			idx += 1
			dtAddDate = dtAddDate.AddMinutes(DateDiff(DateInterval.Minute, CDate(dtAddDate.ToShortDateString), CDate((Me.DateTime.ToShortDateString)).AddDays(idx)))
		End While
		' Assign a multimedia path to the object
		Dim icpc As Integer = Me.PhotoPaths.Count - 1
		Dim icplc As Integer = tsLocations.Count - 1
		' Each photo goes to the first piece on the same calendar day as its EXIF time. A
		' photo whose day matches no piece is attached to none.
		For e As Integer = 0 To icpc
			For nd As Integer = 0 To icplc
				If DateDiff(DateInterval.Day, EXIF.GetDateTime(Me.PhotoPaths(e)), tsLocations.Item(nd).DateTime) = 0 Then
					tsLocations.Item(nd).PhotoPaths.Add(Me.PhotoPaths(e))
					Exit For
				End If
			Next
		Next
		Return tsLocations
	End Function

	''' <summary>
	''' Builds a record bytes collection from the <b>current status</b> data read from the physical Trackstick.
	''' </summary>
	Private Function GetRecordBytes(ByVal CurrentLocation() As Byte) As Byte()
		' This builds a 32-byte record from a current-status block and then appends a
		' checksum, so the result is 33 bytes long.
		Dim bytes() As Byte
		ReDim bytes(31)
		Dim bMXDine As Byte = CurrentLocation(3)
		' These flags come from byte 3 of the status block. fxLocation needs bits 0 and 1 set,
		' and fxGeo needs bits 0 and 2, so either one implies fxDate.
		Dim fxDate As Boolean = (bMXDine And &H1) = &H1
		Dim fxLocation As Boolean = (bMXDine And &H3) = &H3
		Dim fxGeo As Boolean = (bMXDine And &H5) = &H5
		Dim dt As Date = Now
		bytes(0) = &HFF
		bytes(1) = &H1F
		bytes(2) = &H81
		bytes(3) = &H0
		bytes(4) = &H0
		' The header time comes from this computer's clock. Only the last two digits of the
		' year are kept, so the value is 0 to 99.
		bytes(5) = CByte(Right(CStr(dt.Year), 2))
		bytes(6) = CByte(dt.Month)
		bytes(7) = CByte(dt.Day)
		bytes(8) = CByte(dt.Hour)
		bytes(9) = CByte(dt.Minute)

		' Sets Date information
		If fxDate Then
			bytes(10) = CurrentLocation(5)
			bytes(11) = CurrentLocation(6)
			bytes(12) = CurrentLocation(7)
			bytes(13) = CurrentLocation(8)
		Else
			bytes(10) = 0
			bytes(11) = 0
			bytes(12) = 0
			bytes(13) = 0
		End If

		' Sets Location information
		If fxDate Then
			bytes(14) = CurrentLocation(9)
			bytes(15) = CurrentLocation(10)
			bytes(16) = CurrentLocation(11)
			bytes(17) = CurrentLocation(12)
		Else
			bytes(14) = 0
			bytes(15) = 0
			bytes(16) = 0
			bytes(17) = 0
		End If

		' Sets Geo Information
		If fxGeo Then
			bytes(18) = CurrentLocation(17)
			bytes(19) = CurrentLocation(18)
			bytes(20) = CurrentLocation(19)
		Else
			' Missing fields are filled with &HFF. The decoders in this class read all-&HFF
			' groups as invalid, not as zero.
			bytes(18) = 255
			bytes(19) = 255
			bytes(20) = 255
		End If

		' Set Temperature Information
		If fxGeo Then
			bytes(21) = CurrentLocation(20)
			bytes(22) = CurrentLocation(21)
		Else
			bytes(21) = 255
			bytes(22) = 255
		End If

		' Sets Altitude information
		If fxLocation Then
			bytes(23) = CurrentLocation(13)
			bytes(24) = CurrentLocation(14)
			bytes(25) = CurrentLocation(15)
			bytes(26) = CurrentLocation(16)
		Else
			bytes(23) = 255
			bytes(24) = 255
			bytes(25) = 255
			bytes(26) = 255
		End If

		bytes(27) = &H1   ' (unknown header) setting used by Trackstick when current status information is logged

		' Sets information for the actual status of the Trackstick and it records
		If fxDate Then
			' Only the fix (bit 0 of the status flags) has a record flag to go to.
			bytes(28) = bMXDine And &H1
		Else
			bytes(28) = 0
		End If

		' Unknown final constants
		bytes(29) = 0
		bytes(30) = 0
		bytes(31) = 0
		' Add a checksum to the end of the Trackstick record bytes
		Dim CG As Byte = Trackstick.CheckSum(bytes)
		' The checksum is computed over the first 32 bytes only, so it must be taken before
		' the array grows by one byte.
		ReDim Preserve bytes(bytes.Length)
		bytes(bytes.Length - 1) = CG
		Return bytes
	End Function

	''' <summary>
	''' Gets the list of picture paths associated with this instance of TrackstickLocation.
	''' </summary>
	Public Property PhotoPaths() As List(Of String)
		Get
			Return listPhotoPaths
		End Get
		Set(ByVal Value As List(Of String))
			listPhotoPaths = Value
		End Set
	End Property
	#End Region

	#Region " Specification-based Property retrieval "
	''' <summary>
	''' Gets the latitude data for this specific Trackstick location in its original data form.
	''' </summary>
	Public ReadOnly Property GetGeodeticLatitude() As GeodeticLatLong
		Get
			Return gLatitude
		End Get
	End Property

	''' <summary>
	''' Gets the longitude data for this specific Trackstick location in its original data form.
	''' </summary>
	Public ReadOnly Property GetGeodeticLongitude() As GeodeticLatLong
		Get
			Return gLongitude
		End Get
	End Property

	''' <summary>
	''' Gets or sets the current track number for this location.
	''' </summary>
	Public Property TrackNumber() As Integer
		Get
			Return iTrackNumber
		End Get
		Set(ByVal Value As Integer)
			iTrackNumber = Value
		End Set
	End Property
	#End Region

	#Region " Enumerations and Types "
	''' <summary>
	''' Specifies the state of "power" for a given location point in the data collection set of a trackstick object instance.<br/><br/>
	''' This primarily references the <b>beginning of transmission</b> (the initial GPS load) and the <b>end of transmission</b> (indicating that
	''' the trackstick hardware has been turned off).
	''' </summary>
	Public Enum PowerState
		''' <summary>
		''' Indicating that the power for a physical Trackstick hardware has just been turned on; as such, this represents the beginning-of point reference
		''' for GPS location fix initialization.
		''' </summary>
		[On]
		''' <summary>
		''' Indicating that this point is normal and does not represent a power on or off state.
		''' </summary>
		None
		''' <summary>
		''' Indicating that the power for a physical Trackstick hardware has just been turned off; as such, this represents the end-of point reference
		''' for the end of transmission of data for this physical device tracking set.
		''' </summary>
		Off
	End Enum

	''' <summary>
	''' Specifies a proper internet map link source for a given trackstick's mapping purpose in order.
	''' </summary>
	Public Enum InternetMapLink
		''' <summary>
		''' Indicates that this map source should use Google Maps for its source of mapping products.
		''' </summary>
		GoogleMaps = 0
		''' <summary>
		''' Indicates that this map source should use MapQuest for its source of mapping products.
		''' </summary>
		MapQuest = 1
		''' <summary>
		''' Indicates that this map source should use Microsoft's Live Local for its source of mapping products.
		''' </summary>
		LiveLocal = 2
	End Enum
	#End Region

	#Region " Classes "
	''' <summary>
	''' This is an IComparer for sorting TrackstickLocation objects chronologically. Both
	''' arguments must be TrackstickLocation, or the CType calls throw.
	''' </summary>
	Public Class TrackstickLocationComparer
		Implements IComparer
		Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
			Dim t1 As TrackstickLocation = CType(x, TrackstickLocation)
			Dim t2 As TrackstickLocation = CType(y, TrackstickLocation)
			' Points are ordered by adjusted DateTime, then RecordNumber, then PowerChange.
			' That last tie-break follows PowerState's declaration order (On, None, Off). So
			' on the same time and record, a power-on marker sorts before the normal point and
			' a power-off marker after it. Reordering the enum changes the sort.
			If t1.DateTime.CompareTo(t2.DateTime) = 0 Then
				If t1.RecordNumber.CompareTo(t2.RecordNumber) = 0 Then
					Return t1.PowerChange.CompareTo(t2.PowerChange)
				Else
					Return t1.RecordNumber.CompareTo(t2.RecordNumber)
				End If
			Else
				Return t1.DateTime.CompareTo(t2.DateTime)
			End If
		End Function
	End Class
	#End Region

End Class
