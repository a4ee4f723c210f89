Imports Trackstick_IO

''' <summary>
''' Produces an RTF report. FileHeader and FileFooter wrap the output in a single RTF group. The
''' Write... methods add one block per date, location, track or route, and the Get...Header
''' methods return the summary block. All text is written through FileStreamWriter as raw RTF,
''' so any value put into it must not contain backslashes or braces.
''' </summary>
Public Class ExportRTF
    Inherits ExportMarkupLanguage


    'Base on the ExportMarkupLanguage, which we leverage as much
    'as possible to keep this file short. The only thing we leverage
    'not, are the WriteDate, WriteLocation, WriteTrack and WriteRoute
    '(
    'Any markup language will export a date, location, track, etc.
    'quite differently. The other parts of the document are basicly the same.
    '(for all supported file types)
    'EDIT: especially The FileHeader, GetLocationsHeader, GetTracksHeader, 
    'GetRoutesHeader and GetDatesHeader are virtually the same for most
    'markup languages

    'There's just 1, basic problem with supporting RTF as a export file type.
    'The size of the outputted file. There is so much metadata to save in
    'order to get the required output, that you can easily get to a file
    'larger than 1 or 2 MB ... for even a small dataset. This is why one
    'has to be careful when creating the outputted file. It might get huge!
    'In adition to this, I had to create a single (UNICODE) file,
    'the only one that works !!!


    'This class is initialized via the ExportMarkupLanguage,
    'the only thing you need to do is to pass on what IS initialized at
    'construction, and that's quite a lot of things
    '---------------------------------------------------------------------
    '(I'm not going to explain all constructors, check the base class)
    '---------------------------------------------------------------------

    Public Sub New(ByVal locations As TrackstickLocations, ByVal Continuous As Boolean)
        ' Each constructor only forwards its data source and the Continuous flag to the base
        ' class. There is one constructor per kind of source that can be exported.
        MyBase.New(locations, Continuous)
    End Sub

    '#10
    'All constructors should initialize this base class initializer ONLY
    '(even a non-default constructor)
    'EDIT: HEY! I don't do this at all times, because I'm UNCONSISTENT!       

    Public Sub New(ByVal tracks As TrackstickTracks, ByVal Continuous As Boolean)
        MyBase.New(tracks, Continuous)
    End Sub

    Public Sub New(ByVal routes As TrackstickRoutes, ByVal Continuous As Boolean)
        MyBase.New(routes, Continuous)
    End Sub

    Public Sub New(ByVal route As TrackstickRoute, ByVal Continuous As Boolean)
        MyBase.New(route, Continuous)
    End Sub

    Public Sub New(ByVal locations() As TrackstickLocations, ByVal Continuous As Boolean)
        MyBase.New(locations, Continuous)
    End Sub

    'more detail on the encoding :
    'http://www.microsoft.com/msdn/kb/en-us/q252/3/69.asp

    Protected Overrides Function FileHeader(ByVal FileName As String) As String


        ' Builds the RTF prolog. The font table defines only \f0. In the color table, the
        ' empty entry before the first ";" is color 0 (the reader's default), so blue becomes
        ' color 1, which the map link selects with \cf1. \fs16 is in half-points, so body text
        ' is 8 pt. \pard resets the paragraph formatting and \cf0 starts in the default color.
        ' The base header is appended after this prolog, so it renders in that font and size.
        Dim strReturn As String = ""

        'Create the header and opening tags (version, unicode, etc)
        '-----------------------------------------------------------------
        strReturn &= "{\rtf1\ansi\ansicpg1252\deff0\deflang1033" & _
                    "{\fonttbl" & _
                    "{" & _
                    "\f0\fnil\fcharset0 Microsoft Sans Serif;" & _
                    "}" & _
                    "}" & vbNewLine

        'Create the Color Table
        '-----------------------------------------------------------------
        strReturn &= "{" & _
                     "\colortbl ;" & _
                     "\red0\green0\blue255;" & _
                     "}" & vbNewLine

        'I'm honest, I don't know what these things do,
        'but it was worked out between macromedia and microsoft
        'or some other telecommunication company anyway,
        'so MS just implented it ...
        '-----------------------------------------------------------------
        strReturn &= "\viewkind4\uc1\pard\cf0\f0\fs16 " & vbNewLine

        'Get the base's FileHeader (defined in the top parent)
        '(The actual top location list (like '- London' or 
        ' '- My Latest Route') and the disclamer)
        '-----------------------------------------------------------------
        strReturn &= MyBase.FileHeader(FileName)

        'Tell what was returned !;)
        '-----------------------------------------------------------------
        Return strReturn

    End Function
    
    'Create the footer closing tags ( })
    '-----------------------------------------------------------------
    Protected Overrides Function FileFooter() As String
        ' Closes the group opened by "{\rtf1" in FileHeader. Every other brace in the header
        ' is balanced there, and each map link field closes its own braces, so this single
        ' brace ends the document. It has to be the last thing written, after every record.
        Return "}"
    End Function

    'Write the RTF-markup language for the Date,
    'Containing the first and the last Location of this Date
    '-----------------------------------------------------------------
    Protected Overrides Sub WriteDate(ByVal locations As TrackstickLocations, ByVal DateString As String)

        Dim strReturn As String = ""
        Dim strDateStart, strDateEnd As String
        ' Item(0).Item(0) and Last below assume the locations give at least one track, and
        ' that the first track has at least one location.
        Dim tracks As TrackstickTracks = locations.GetTracks(False)

        'Properties for date (ex.: 17/06/06)
        '-----------------------------------------------------------------
        strReturn &= "Date:\tab " & DateString & "\par" & vbNewLine
        ' Each field is followed by an empty \par, which gives a blank line between fields.
        ' The Distance line is the exception and goes straight into the dashed rule.
        strReturn &= "\par" & vbNewLine

        'Properties for first and last Location of current tHIS track)
        '(we only get the first and last date of the selected locations)
        '(remember that a TrackstickTrack is a TrackstickLocations too)
        '-----------------------------------------------------------------
        strDateStart = tracks.Item(0).Item(0).GetDateTime
        ' The end time is the last entry's DateTime plus its Duration in minutes. For example,
        ' 14:50 with a Duration of 10 gives 15:00. It is formatted with the user's date format
        ' and time format, joined by one space.
        strDateEnd = Format(tracks.Last.DateTime.AddMinutes( _
            tracks.Last.Duration), FormPreferences.GetDateFormat & _
            " " & FormPreferences.GetTimeFormat)
        strReturn &= "Dates:\tab " & strDateStart & " - " & strDateEnd & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Properties for first and last Record of current Date
        '-----------------------------------------------------------------
        strReturn &= "Records:\tab " & tracks.Item(0).Item(0).RecordNumber & " - " & tracks.Last.RecordNumber & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Properties for total Duration on current Date
        '-----------------------------------------------------------------
        strReturn &= "Duration:\tab " & tracks.GetDuration & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Properties for total Distance on current Date
        '-----------------------------------------------------------------
        strReturn &= "Distance:\tab " & tracks.GetDistance(True) & "\par" & vbNewLine

        'Write the line with '-' signs
        '-----------------------------------------------------------------
        strReturn &= "--------------------------------------------------------------------------------------------------------\par" & vbNewLine
        strReturn &= "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Write to the output file
        '-----------------------------------------------------------------
        FileStreamWriter.WriteLine(strReturn)

    End Sub

    'Write the full location (created by the Trackstick) in RTF markup
    '-----------------------------------------------------------------
    Protected Overrides Sub WriteLocation(ByVal location As TrackstickLocation)

        Dim strReturn As String = ""

        'There are 2 types of 'displayed' Locations:
        '(with or without position, lat and long)
        '(Time set, Power on and battery swop do not have a location)
        '(for the later's, there are only DateTime and RecordNumber)
        '(back to this later)

        'If this is a location without a position
        '(Location for Power On and Time set do not contain a position parameters)
        '-----------------------------------------------------------------
        If location.PowerChange <> TrackstickLocation.PowerState.None Then

            '1st the record number and date
            strReturn &= "Record " & location.RecordNumber & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine
            '2nd, the date (10/05/2006)
            strReturn &= "Date:\tab " & location.GetDateTime & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine
            '3rd, this = status (autumn, winter, summer, spring)
            strReturn &= "Status:\tab " & location.GetStatus & "\par" & vbNewLine
            ' The short form has no blank paragraph between the status line and the rule.
            strReturn &= "--------------------------------------------------------------------------------------------------------\par" & vbNewLine
            strReturn &= "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine

        Else

            '1st the record number and date
            strReturn &= "Record " & location.RecordNumber & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine
            '2nd, the date (10/05/2006)
            strReturn &= "Date:\tab " & location.GetDateTime & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine

            'Format in dec. degrees, this is always the base and
            'only the screen presentation is formatted dep. the user settings!!!
            Dim latitude, longitude As String
            ' Six decimals in decimal degrees, whatever the display settings. For example,
            ' 51.5 is written as "51.500000".
            latitude = Format(location.Latitude, "0.000000")
            longitude = Format(location.Longitude, "0.000000")
            ' Three tabs push the longitude into a second column on the same line as the
            ' latitude.
            strReturn &= "Latitude:\tab " & latitude & "\tab\tab\tab Longitude: " & longitude & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine

            '3rd, this = status (autumn, winter, summer, spring)
            strReturn &= "Status:\tab " & location.GetStatus & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine

            'Create the line with the location info
            strReturn &= "Course:\tab " & location.GetCourse & "\tab\tab\tab Altitude:\tab " & location.GetAltitude(True) & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine
            ' The fix flag is shown as "Y" or "N".
            strReturn &= "GPS Fix:\tab " & IIf(location.GPSFix, "Y", "N") & "\tab\tab\tab Signal:\tab " & location.Signal & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine
            'Only show the temp info, if this info is valid, this is from
            'version 1.97 of the Trackstick Software. Before that, no
            'temp. was given, now it is!
            If _
                location.Temperature >= TrackstickLocation.MIN_TEMP And _
                location.Temperature <= TrackstickLocation.MAX_TEMP Then
                'Add the temp info (if correct,
                'remember the Trackstick does not always stores correct temp)
                strReturn &= "Temp:\tab  " & location.GetTemperature(True).Replace(Chr(176), "\'b0") & "\par" & vbNewLine
                strReturn &= "\par" & vbNewLine
            End If
            ' Writes an RTF field. \fldinst holds the HYPERLINK target and \fldrslt holds the
            ' visible text, underlined and in color 1 (blue). The \* marks the instruction
            ' group as skippable for readers that do not know it. The URL goes in unescaped,
            ' twice, so it must not contain a backslash, a brace or a double quote.
            strReturn &= "Map Link:\tab{\field{\*\fldinst{HYPERLINK """ & _
                            location.GetMapLinkURL & """}}{\fldrslt{\ul\cf1 " & _
                            location.GetMapLinkURL & "}}}" & vbNewLine
            ' The field above ends without \par, so this paragraph mark ends the map link
            ' line.
            strReturn &= "\par" & vbNewLine
            strReturn &= "--------------------------------------------------------------------------------------------------------\par" & vbNewLine
            strReturn &= "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine

        End If

        'Write to the output file
        FileStreamWriter.WriteLine(strReturn)

    End Sub

    'Write this route (trip) towards the desired output
    '-----------------------------------------------------------------
    Protected Overrides Sub WriteRoute(ByVal route As TrackstickRoute, ByVal RouteNumber As Integer)

        Dim strReturn As String = ""

        'Create properties of the location by getting
        'the base classes values
        '-----------------------------------------------------------------
        strReturn &= "Route " & RouteNumber & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Get the first and last Record numbers of this Location
        '-----------------------------------------------------------------
        strReturn &= "Records:\tab " & route.Item(0).RecordNumber & " - " & route.Last.RecordNumber & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Get the first and last Dates & time`s of this location
        'Please note that the duration DateTime.last is the real end-time
        '-----------------------------------------------------------------
        Dim strDateStart, strDateEnd As String
        strDateStart = route.Item(0).GetDateTime
        ' The "Dates" end includes the last location's Duration. The "Travel Dates" end below
        ' does not, so the two end times differ by that Duration.
        strDateEnd = Format(route.Last.DateTime.AddMinutes( _
            route.Last.Duration), FormPreferences.GetDateFormat & _
            " " & FormPreferences.GetTimeFormat)
        strReturn &= "Dates:\tab " & strDateStart & " - " & strDateEnd & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Create duration `till real end-time (can be 00:00 if not set
        'only the last location's time is taken. route.Last.DateTime 
        'without adding the duration
        '-----------------------------------------------------------------
        strReturn &= "Duration:\tab " & route.GetDuration & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Properties of the Route (Trip)
        '-----------------------------------------------------------------
        strDateStart = route.TravelBegin.GetDateTime
        ' The end is taken without adding route.Last.Duration, unlike the "Dates" line above.
        strDateEnd = route.Last.GetDateTime
        strReturn &= "Travel Dates:\tab " & strDateStart & " - " & strDateEnd & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine
        strReturn &= "Travel Duration:\tab " & route.GetTravelDuration & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine
        strReturn &= "Distance:\tab " & route.GetDistance(True) & "\par" & vbNewLine

        'Write the line with '-' signs
        '-----------------------------------------------------------------
        strReturn &= "--------------------------------------------------------------------------------------------------------\par" & vbNewLine
        strReturn &= "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        ' Unlike the headers, each route block is written directly to the output as soon as it
        ' is built.
        FileStreamWriter.WriteLine(strReturn)

    End Sub

    'Write this track towards the desired output
    '-----------------------------------------------------------------
    Protected Overrides Sub WriteTrack(ByVal track As TrackstickTrack, ByVal TrackNumber As Integer)

        Dim strReturn As String = ""

        'Create properties of the location by getting
        'the base classes values
        '-----------------------------------------------------------------
        strReturn &= "Track " & TrackNumber & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Get the first and last Record numbers of this Location
        '-----------------------------------------------------------------
        strReturn &= "Records:\tab " & track.Item(0).RecordNumber & " - " & track.Last.RecordNumber & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Get the first and last Dates & time`s of this location
        'Please note that the duration DateTime.last is the real end-time
        '-----------------------------------------------------------------
        Dim strDateStart, strDateEnd As String
        strDateStart = track.Item(0).GetDateTime
        strDateEnd = Format(track.Last.DateTime.AddMinutes( _
            track.Last.Duration), FormPreferences.GetDateFormat & _
            " " & FormPreferences.GetTimeFormat)
        strReturn &= "Dates:\tab " & strDateStart & " - " & strDateEnd & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Create duration `till real end-time (can be 00:00 if not set
        'only the last location's time is taken. route.Last.DateTime 
        'without adding the duration
        '-----------------------------------------------------------------
        strReturn &= "Duration:\tab " & track.GetDuration & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        ' As in WriteDate, Distance is followed directly by the rule, with no blank paragraph.
        strReturn &= "Distance:\tab " & track.GetDistance(True) & "\par" & vbNewLine

        'Write the line with '-' signs
        '-----------------------------------------------------------------
        strReturn &= "--------------------------------------------------------------------------------------------------------\par" & vbNewLine
        strReturn &= "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        ' Written directly to the output, like the route and date blocks.
        FileStreamWriter.WriteLine(strReturn)

    End Sub

    'Get the text/label for the ExportLocations.Text
    '(we would not create all components by overring all these
    'Form (immediate derived of Form) members for nothing
    '-----------------------------------------------------------------
    Protected Overrides Function GetLocationsHeader() As String

        ' vbNullString is Nothing. Concatenating onto it with &= gives the same result as
        ' starting from "".
        Dim strReturn As String = vbNullString

        'Check whether we should export this
        '-----------------------------------------------------------------
        If TypeOf Me.DataSource Is TrackstickRoute Then Return GetRouteHeader()

        Dim strDateStart, strDateEnd As String
        Dim locations As TrackstickLocations
        ' The record and date lines below read Item(0) and Last. They need a
        ' TrackstickLocations source that yields at least one track with at least one
        ' location. Any other source type leaves tracks as this new, empty collection.
        Dim tracks As TrackstickTracks = New TrackstickTracks
        'Initialize things using the given DataSource (set by public method)
        '-----------------------------------------------------------------
        If TypeOf Me.DataSource Is TrackstickLocations Then
            'If not we get NULL, but THIS form should not hold it
            'We will just hold the generated Text and him out
            '(properly converted to track and routes)
            locations = CType(Me.DataSource, TrackstickLocations)
            tracks = locations.GetTracks(False)
        End If

        'Create the header, using parameters
        '-----------------------------------------------------------------
        strReturn &= "=========================================================================================\par" & vbNewLine

        'Don't output the device name isFROMTRACKSTICK = false)
        'if from route, this is used in the seperate class, is extra param
        '-----------------------------------------------------------------
        'if from track list, this is used in the sub form, not here ...
        If DeviceName <> "" Then

            'Get the device name, remember that if the user has given
            'no new name, the default is here !!! So no empty string!
            strReturn &= "Device Name:\tab " & DeviceName & "\par" & vbNewLine
            strReturn &= "Device Type:\tab " & (Me.ProductName) & " (v " & Me.FirmwareVersion & ")\par" & vbNewLine
            strReturn &= "Created By:\tab " & (Me.SoftwareName) & " " & Me.SoftwareVersion.Major & _
                                "." & Me.SoftwareVersion.Minor & "." & Me.SoftwareVersion.Revision & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine

        End If

        'Get the first and last record numbers
        '-----------------------------------------------------------------
        strReturn &= "Records:\tab " & tracks.Item(0).Item(0).RecordNumber & " - " & tracks.Last.RecordNumber & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Properties for first and last DateTime of all tracks
        'Properties for first and last Location of current tHIS track)
        '(we only get the first and last date of the selected locations)
        '(remember that a TrackstickTrack is a TrackstickLocations too)
        '-----------------------------------------------------------------
        strDateStart = tracks.Item(0).Item(0).GetDateTime
        ' Same end time as in WriteDate: the last track's DateTime plus its Duration in
        ' minutes.
        strDateEnd = Format(tracks.Last.DateTime.AddMinutes( _
            tracks.Last.Duration), FormPreferences.GetDateFormat & _
            " " & FormPreferences.GetTimeFormat)
        strReturn &= "Dates:\tab " & strDateStart & " - " & strDateEnd & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine
        'Properties for total Duration of ALL tracks
        'If not continuous, export track per track, so Header 
        'of the tracks wouldn`t make any sense, since that 1 is 
        'the only 'fragment' on the total
        If bContinuous Then

            strReturn &= "Duration:\tab " & tracks.GetDuration & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine

            'Properties for total Distance of all tracks
            '-----------------------------------------------------------------
            strReturn &= "Distance:\tab " & tracks.GetDistance(True) & "\par" & vbNewLine

        End If

        ' The header is closed with a rule of "=" and two blank paragraphs, whether or not the
        ' totals were added.
        strReturn &= "=========================================================================================\par" & vbNewLine
        strReturn &= "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Show the header in the textbox
        '-----------------------------------------------------------------
        Return strReturn

    End Function

    'Get the headers for the Track exports
    'To make the end-user understand it better.
    'If globals is taken with True, then this sub/function
    'will return additional info, because of extra params,
    'from the code class, wich we know (routes length,
    'number of dates, etc.)
    '-----------------------------------------------------------------
    Protected Overrides Function GetTracksHeader() As String

        ' With an empty DeviceName this returns "", so no separator lines are written at all.
        ' The routes and dates exports share this behaviour through the overrides below.
        Dim strReturn As String = ""

        'Don't output the device name if not from TRACKSTICK
        'If from route list, this is used in the seperate class,
        'is an extra param, so only used for (imported) tracks
        '-----------------------------------------------------------------
        If DeviceName <> "" Then

            'Header
            '-----------------------------------------------------------------
            strReturn &= "=========================================================================================\par" & vbNewLine

            'Get the device name, remember that if the user has given
            'no new name, the default is here !!! So no empty string!
            strReturn &= "Device Name:\tab " & DeviceName & "\par" & vbNewLine
            strReturn &= "Device Type:\tab " & (Me.ProductName) & " (v " & Me.FirmwareVersion & ")\par" & vbNewLine
            strReturn &= "Created By:\tab " & (Me.SoftwareName) & " " & Me.SoftwareVersion.Major & _
                                "." & Me.SoftwareVersion.Minor & "." & Me.SoftwareVersion.Revision & "\par" & vbNewLine

            strReturn &= "\par" & vbNewLine
            strReturn &= "=========================================================================================\par" & vbNewLine
            strReturn &= "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine


        End If

        'Show the header in the textbox
        '-----------------------------------------------------------------
        Return strReturn

    End Function

    ''' <summary>
    ''' Route lists use the same device-only header as tracks, with no records, dates or totals.
    ''' </summary>
    Protected Overrides Function GetRoutesHeader() As String
        Return GetTracksHeader()
    End Function

    ''' <summary>
    ''' Per-day exports use the same device-only header. Their dates and totals come from
    ''' WriteDate.
    ''' </summary>
    Protected Overrides Function GetDatesHeader() As String
        Return GetTracksHeader()
    End Function

    Protected Overridable Function GetRouteHeader() As String

        ' Starts as Nothing. The first &= turns it into an ordinary string.
        Dim strReturn As String = vbNullString
        Dim strDateStart, strDateEnd As String
        ' This default route is only replaced when DataSource is a TrackstickRoute. Item(0)
        ' and Last below need that route to hold at least one location.
        Dim route As New TrackstickRoute(FormPreferences.GetRouteThreshold)

        'Initialize things using the given DataSource (set by public method)
        '-----------------------------------------------------------------
        If TypeOf Me.DataSource Is TrackstickRoute Then

            'If not we get NULL, but THIS form should not hold it
            'We will just hold the generated Text and him out
            '(properly converted to track and routes)
            route = CType(Me.DataSource, TrackstickRoute)

        End If

        'Create the header, using parameters
        '-----------------------------------------------------------------
        strReturn &= "=========================================================================================\par" & vbNewLine

        'Don't output the device name if not from TRACKSTICK
        'If from route list, this is used in the seperate class,
        'is an extra param, so only used for (imported) tracks
        '-----------------------------------------------------------------
        If DeviceName <> "" Then

            'Get the device name, remember that if the user has given
            'no new name, the default is here !!! So no empty string!
            strReturn &= "Device Name:\tab " & DeviceName & "\par" & vbNewLine
            strReturn &= "Device Type:\tab " & (Me.ProductName) & " (v " & Me.FirmwareVersion & ")\par" & vbNewLine
            strReturn &= "Created By:\tab " & (Me.SoftwareName) & " " & Me.SoftwareVersion.Major & _
                                "." & Me.SoftwareVersion.Minor & "." & Me.SoftwareVersion.Revision & "\par" & vbNewLine

            strReturn &= "\par" & vbNewLine

        End If

        'Get the first and last record numbers
        '-----------------------------------------------------------------
        strReturn &= "Records:\tab " & route.Item(0).RecordNumber & " - " & route.Last.RecordNumber & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Properties for first and last Location of current route)
        '(we only get the first and last date of the selected locations)
        '(remember that a TrackstickRoute is a TrackstickLocations too)
        '-----------------------------------------------------------------
        strDateStart = route.Item(0).GetDateTime
        ' The end time is the last location's DateTime plus its Duration in minutes.
        strDateEnd = Format(route.Last.DateTime.AddMinutes( _
            route.Last.Duration), FormPreferences.GetDateFormat & _
            " " & FormPreferences.GetTimeFormat)
        strReturn &= "Dates:\tab " & strDateStart & " - " & strDateEnd & "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine
        'Properties for total Duration of ALL tracks, we only include them
        'if we are going to output a continouus file.
        'NOTE : If not continuous, export track per track, so we NEVER
        'include a Header for the whole Route, since this is only 1
        '-----------------------------------------------------------------
        If bContinuous Then

            strReturn &= "Duration:\tab " & route.GetDuration & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine

            'Properties of the Route (Trip)
            '-----------------------------------------------------------------
            strDateStart = route.TravelBegin.GetDateTime
            ' Same as in WriteRoute: the travel end time leaves out route.Last.Duration.
            strDateEnd = route.Last.GetDateTime
            strReturn &= "Travel Dates:\tab " & strDateStart & " - " & strDateEnd & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine
            strReturn &= "Travel Duration:\tab " & route.GetTravelDuration & "\par" & vbNewLine
            strReturn &= "\par" & vbNewLine
            strReturn &= "Distance:\tab " & route.GetDistance(True) & "\par" & vbNewLine

        End If

        strReturn &= "=========================================================================================\par" & vbNewLine
        strReturn &= "\par" & vbNewLine
        strReturn &= "\par" & vbNewLine

        'Show the header in the textbox
        '-----------------------------------------------------------------
        Return strReturn

    End Function


End Class
