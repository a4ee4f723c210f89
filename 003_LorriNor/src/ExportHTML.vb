' Writes a Trackstick data source out as one HTML page with a Google Maps view, a clickable table
' of records and a panel of VML gauges. GetLocationsHeader writes the head, the page's script
' functions and the opening of the record table. WriteDates, WriteDate, WriteTrack and WriteRoute
' pass each location to WriteLocation, which appends one row. FileWriteLocations then emits the
' initializeMap function, and FileFooter closes the table and draws the gauges; the page is only
' well formed when the pieces come in that order. The row colour, row number and line number
' fields are never reset, so a second export from the same instance continues their alternation
' and numbering.
Imports System.math
Imports Trackstick_IO
Imports ElbeVex

Public Class ExportHTML
    Inherits ExportMarkupLanguage

#Region " Private Variables "
    ''' <summary>
    ''' Background of the next table row. WriteLocation puts it into the row and its mouse-out
    ''' handler, then flips it between #FFFFFF and #DDDDDD, so rows alternate starting with white.
    ''' </summary>
    Private DataRowBGColor As String = "#FFFFFF"
    ''' <summary>
    ''' Counts the rows written. It is incremented before a row is built, so the first row is 1 and
    ''' its arrow image gets the id arrow1, the id that setArrow and clearArrows look up in the
    ''' page.
    ''' </summary>
    Private iRowNum As Integer = 0
    ''' <summary>
    ''' Suffix for the JavaScript variable of each track line (polyline0, polyline1, ...). It starts
    ''' at 0 and grows only when an encoding is non-empty.
    ''' </summary>
    Private iPolylineCount As Integer
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Each constructor hands its data source and the Continuous flag straight to the base class.
    ''' The fields above start at their declared values; bContinuous, read while the header is
    ''' built, decides whether track lines are drawn.
    ''' </summary>
    Public Sub New(ByVal locations As TrackstickLocations, ByVal Continuous As Boolean)
        MyBase.New(locations, Continuous)
    End Sub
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
#End Region

#Region " ExportHTML Methods "
    ''' <summary>
    ''' Builds the JavaScript that draws every track of the data source as a map line, choosing the
    ''' branch by the runtime type of DataSource. A single route or a route list matches no branch
    ''' and gives an empty string. The result is pasted into the body of initAll in the page header.
    ''' </summary>
    Private Function GetPolyline() As String
        Dim i As Integer

        Dim out As String = ""

        ' Each track is encoded by the overload below, which also advances the shared line
        ' counter.
        If TypeOf DataSource Is TrackstickTracks Then
            Dim ltracks As TrackstickTracks = DataSource
            For i = 0 To ltracks.Count - 1
                out = out + GetPolyline(ltracks.Item(i)) + vbCrLf
            Next
        ElseIf TypeOf DataSource Is TrackstickTrack Then
            ' A lone track is encoded directly, with no trailing line break.
            out = out + GetPolyline(CType(DataSource, TrackstickTrack))
        ElseIf TypeOf DataSource Is TrackstickLocations Then
            Dim oLocations As TrackstickLocations = DataSource
            ' A location list is first split into tracks by GetTracks(True). Tracks with no points
            ' are skipped, so the encoder is never called for them.
            Dim ltracks As TrackstickTracks = oLocations.GetTracks(True)
            For i = 0 To ltracks.Count - 1
                If ltracks.Item(i).Count > 0 Then
                    out = out + GetPolyline(ltracks.Item(i)) + vbCrLf
                End If
            Next
        ElseIf TypeOf DataSource Is TrackstickLocations() Then
            ' For an array of location lists, each entry is split into tracks the same way and all
            ' of their lines are joined.
            Dim oLocations() As TrackstickLocations = DataSource
            Dim ltracks As TrackstickTracks
            For i = 0 To oLocations.Length - 1
                ltracks = oLocations(i).GetTracks(True)
                Dim j As Integer
                For j = 0 To ltracks.Count() - 1
                    out = out + GetPolyline(ltracks.Item(j))
                Next
            Next
        End If

        Return out
    End Function
    ''' <summary>
    ''' Encodes one track into JavaScript that declares a line variable and adds it to the map as an
    ''' overlay. The variable name carries iPolylineCount, so lines from several tracks never share
    ''' a name.
    ''' </summary>
    Private Function GetPolyline(ByVal track As TrackstickTrack) As String
        Dim out As String = ""

        Dim temp As String = ""

        ' The style and encoding settings are fixed constants, so every track is drawn with the
        ' same settings.
        Dim polyline As New EncodedPolyline("#ff0000", 5, 2, 18, 0.00007, track)
        ' The encoder is given the variable name, and the overlay statement below refers to that
        ' same name.
        temp = polyline.DPEncodeGoogleMaps("polyline" & iPolylineCount)

        ' An empty encoding adds nothing and leaves the counter unchanged. With tracks A (empty)
        ' and B, the page gets only polyline0, and it belongs to B.
        If temp <> "" Then
            out = out & temp & vbCrLf
            out = out & "map.addOverlay(polyline" & iPolylineCount & ");"
            iPolylineCount = iPolylineCount + 1
        End If
        Return out
    End Function

    ''' <summary>
    ''' Closes the record table opened at the end of GetLocationsHeader and writes the rest of the
    ''' body: the button bar, the hidden map chooser and the gauge panel. The element ids used here
    ''' (mm1, ododig1, needlehr, needlespeed, speedID and the rest) are the names the header's
    ''' script functions write to, so renaming one here breaks the matching function there.
    ''' </summary>
    Protected Overrides Function FileFooter() As String
        Dim str As String = ""
        ' A black row of spacer images one pixel high gives the columns minimum widths of 32, 44,
        ' 64 and 76 pixels.
        str = str & "<tr bgcolor=""#000000""><!--control row-->"
        str = str & "<td><img src=""_images/spacer.gif"" width=""32"" height=""1"" /></td>"
        str = str & "<td><img src=""_images/spacer.gif"" width=""44"" height=""1"" /></td>"
        str = str & "<td><img src=""_images/spacer.gif"" width=""64"" height=""1"" /></td>"
        str = str & "<td colspan=""2""><img src=""_images/spacer.gif"" width=""76"" height=""1"" /></td>"
        str = str & "</tr>"
        str = str & "</table>"

        str = str & "</div>"
        str = str & "<div id=""bottomRec"" style=""position:absolute; width:245px; height:48px; top:352px; left:505px; z-index:5;"">"
        str = str & "<table cellpadding=""0"" cellspacing=""0"" style=""width:245px; margin-left:0px;"" bgcolor=""#000000"">"
        str = str & "<tr><td align=""right"" bgcolor=""#000000""><img src=""_images/bottomright.gif"" width=""17"" height=""12"" style=""padding-top:10px"" /></td>"
        str = str & "</tr>"
        str = str & "<tr><td bgcolor=""#FFFFFF"" style=""padding:3px; padding-top:6px"">"
        ' Clear All reruns initAll, which zeroes the gauges and creates a new map.
        str = str & "<button onclick=""initAll();"">Clear All</button>&nbsp;&nbsp;"
        str = str & "<button onclick=""if (confirm('Be sure to minimize all your margins or set your paper to landscape.')) window.print();"">Print</button>&nbsp;&nbsp;"
        str = str & "<button onclick=""alert('Click any record in the table for a map and gauge representation\n\nDouble-click the record for a Satellite image map.');"">Help</button>&nbsp;&nbsp;"
        ' Shows the selMap panel. Its radio buttons decide which site showSatMap opens when a row
        ' is double-clicked.
        str = str & "<button onclick=""MM_showHideLayers('selMap','','show')"" style=""width:97px"">Set Ext. Maps</button></td>"
        str = str & "</tr></table>"
        str = str & "</div>"
        str = str & "<div id=""selMap"" style=""position:absolute;width:245px;height:125px;top:247px;left:505px;background-color:#006633;color:#FFFFFF;visibility:hidden;z-index:7"">"
        str = str & "<form name=""mapSel"" id=""mapSel""><table width=""100%""  border=""0"" cellspacing=""0"" cellpadding=""4"">"
        str = str & "<tr class=""t11b"">"
        str = str & "<td>Choose your Map </td>"
        str = str & "<td align=""right""><span style=""border:1px solid #ffffff; cursor:pointer"" onclick=""MM_showHideLayers('selMap','','hide')"">&nbsp;X&nbsp;</span></td>"
        str = str & "</tr>"
        str = str & "<tr class=""t10"">"
        str = str & "<td colspan=""2"">When you double-click a row in the table above you will be taken to an external mapping site. Here you may choose which it will be.<br /><br /></td>"
        str = str & "</tr>"
        str = str & "<tr class=""t11b"">"
        str = str & "<td colspan=""2"">"
        ' Value 1 is checked by default. showSatMap switches on these values as the strings "1"
        ' and "2".
        str = str & "<input name=""whichMap"" type=""radio"" value=""1"" checked=""checked"" onclick=""MM_showHideLayers('selMap','','hide')""/>Google Maps (satellite imagery)<br /><br />"
        str = str & "<input name=""whichMap"" type=""radio"" value=""2"" onclick=""MM_showHideLayers('selMap','','hide')""/>MapQuest (addresses)" & vbTab & "</td>"
        str = str & "</tr>"
        str = str & "</table></form>"
        str = str & "</div>"
        str = str & "<div id=""displayBack"" style=""position:absolute; width:750px; height:170px; top:407px; left:0px; z-index:5""><img src=""_images/metalplate.jpg"" width=""750"" height=""170"" /></div>"
        str = str & "<div id=""display"" style=""position:absolute; width:722px; height:150px; top:412px; left:14px; z-index:6"">"
        str = str & "<table width=""722"" border=""0"" cellspacing=""1"" cellpadding=""4"">"
        str = str & "<tr align=""center"">"
        str = str & "<td><img src=""_images/clock/clock.jpg"" width=""150"" height=""150"" /></td>"
        ' The speedometer and altimeter faces start with no image. The script at the end of the
        ' body fills them in once these elements exist.
        str = str & "<td><img src="""" width=""150"" height=""150"" id=""speedID""/></td>"
        str = str & "<td><img src=""_images/compass/compass.jpg"" width=""150"" height=""150"" /></td>"
        str = str & "<td><img src="""" width=""150"" height=""150"" id=""altID""/></td>"
        str = str & "</tr>"
        str = str & "</table>"
        str = str & "<div id=""date"" style=""position:absolute; width:78px; height:15px; z-index:6; left: 53px; top: 89px"">"
        ' Six digit images, two each for month, day and year, which setDateTime writes to.
        str = str & "<img id=""mm1"" src=""_images/odometer/0.gif"" width=""11"" height=""15"" /><img id=""mm2"" src=""_images/odometer/0.gif"" width=""11"" height=""15"" />&nbsp;<img id=""dd1"" src=""_images/odometer/0.gif"" width=""11"" height=""15"" /><img id=""dd2"" src=""_images/odometer/0.gif"" width=""11"" height=""15"" />&nbsp;<img id=""yy1"" src=""_images/odometer/0.gif"" width=""11"" height=""15"" /><img id=""yy2"" src=""_images/odometer/0.gif"" width=""11"" height=""15"" />"
        str = str & "</div>"
        str = str & "<div id=""timeUnit"" style=""position:absolute; width:13px; height:7px; z-index:6; left: 84px; top: 46px"">"
        str = str & "<img src="""" width=""13"" height=""7"" id=""timeWhich""/>"
        str = str & "</div>"
        ' VML groups are drawn over the dial images. Each needle is a line starting at the dial
        ' centre (75,75), and the header's script turns it by setting style.rotation. On the
        ' clock, the shorter, thicker line is the hour hand.
        str = str & "<v:group id=""time"" coordsize=""150 150"" style=""width: 150px; height: 150px; position: absolute; top: 5px; left: 17px; z-index:8"">"
        str = str & "<v:group id=""needlehr"" style=""width: 100%; height: 100%; position: relative; top: -2px; left: -1px;"">"
        str = str & "<v:line from=""75,75"" to=""75,47"">"
        str = str & "<v:stroke weight=""5px"" endcap=""round"" color=""#ffcc00""/>"
        str = str & "</v:line>"
        str = str & "</v:group>"
        str = str & "<v:group id=""needlemins"" style=""width: 100%; height: 100%; position: relative; top: -2px; left: -1px;"">"
        str = str & "<v:line from=""75,75"" to=""75,27"">"
        str = str & "<v:stroke weight=""3px"" endcap=""round"" color=""#E75929""/>"
        str = str & "</v:line>"
        str = str & "</v:group>"
        str = str & "</v:group>"
        ' The four needle groups sit at left 17, 195, 376 and 555 pixels, so each lies over one of
        ' the four 150-pixel images in the table above, in the same order.
        str = str & "<v:group id=""speedo"" coordsize=""150 150"" style=""width:150px; height:150px; position: absolute; top: 5px; left: 195px; z-index:8"">"
        str = str & "<v:group id=""needlespeed"" style=""width: 100%; height: 100%; position: relative; top: 0px; left: 0px;"">"
        str = str & "<v:line from=""75,75"" to=""75,27"">"
        str = str & "<v:stroke weight=""3px"" endcap=""round"" color=""#E75929""/>"
        str = str & "</v:line>"
        str = str & "</v:group>"
        str = str & "</v:group>"
        str = str & "<div id=""odometer"" style=""position:absolute; width:55px; height:14px; z-index:6; left: 244px; top: 118px"">"
        ' Five digit images that show the record number, set by setRec.
        str = str & "<img id=""ododig1"" src=""_images/odometer/0.gif"" width=""11"" height=""15"" /><img id=""ododig2"" src=""_images/odometer/0.gif"" width=""11"" height=""15"" /><img id=""ododig3"" src=""_images/odometer/0.gif"" width=""11"" height=""15"" /><img id=""ododig4"" src=""_images/odometer/0.gif"" width=""11"" height=""15"" /><img id=""ododig5"" src=""_images/odometer/0.gif"" width=""11"" height=""15"" />"
        str = str & "</div>"
        str = str & "<v:group id=""compass"" coordsize=""150 150"" style=""width: 150px; height: 150px; position: absolute; top: 5px; left: 376px; z-index:8"">"
        str = str & "<v:group id=""needlecomp"" style=""width: 100%; height: 100%; position: relative; top: 0px; left: 0px;"">"
        str = str & "<v:line from=""75,75"" to=""75,27"">"
        str = str & "<v:stroke weight=""3px"" endcap=""round"" color=""#E75929""/>"
        str = str & "</v:line>"
        str = str & "</v:group>"
        str = str & "</v:group>"
        ' The altimeter has two needles, and setAlt turns both from the same height.
        str = str & "<v:group id=""altimeter"" coordsize=""150 150"" style=""width: 150px; height: 150px; position: absolute; top: 5px; left: 555px; z-index:8"">"
        str = str & "<v:group id=""needlealt10000"" style=""width: 100%; height: 100%; position: relative; top: 0px; left: 0px;"">"
        str = str & "<v:line from=""75,75"" to=""75,47"">"
        str = str & "<v:stroke weight=""5px"" endcap=""round"" color=""#ffcc00""/>"
        str = str & "</v:line>"
        str = str & "</v:group>"
        str = str & "<v:group id=""needlealt1000"" style=""width: 100%; height: 100%; position: relative; top: 0px; left: 0px;"">"
        str = str & "<v:line from=""75,75"" to=""75,27"">"
        str = str & "<v:stroke weight=""3px"" endcap=""round"" color=""#E75929""/>"
        str = str & "</v:line>"
        str = str & "</v:group>"
        str = str & "</v:group>"
        str = str & "</div>"
        ' Runs inline while the page loads, after speedID and altID exist, and picks the English
        ' or metric dial faces from the unitMeasure value set in the header.
        str = str & "<script>"
        str = str & "if (unitMeasure == ""E"") {"
        str = str & "speedID.src='_images/speedo/speedometer_english.jpg';"
        str = str & "altID.src='_images/altimeter/altimeter_english.jpg';"
        str = str & "} else {"
        str = str & "speedID.src='_images/speedo/speedometer_metric.jpg';"
        str = str & "altID.src='_images/altimeter/altimeter_metric.jpg';"
        str = str & "}"
        str = str & "</script>"
        str = str & "</body>"
        str = str & "</html>"
        Return str
    End Function
    ''' <summary>
    ''' Every kind of source uses the same page header, so the page layout is the same for dates,
    ''' routes, tracks and locations.
    ''' </summary>
    Protected Overrides Function GetDatesHeader() As String
        Return GetLocationsHeader()
    End Function
    ''' <summary>
    ''' Writes everything from the doctype up to an open record table: the VML setup, the styles,
    ''' the map library and the script that drives the gauges and the map. The output ends inside an
    ''' open table, so FileFooter must be written after the rows to close it.
    ''' </summary>
    Protected Overrides Function GetLocationsHeader() As String
        Dim str As String = ""
        str = str & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Strict//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-strict.dtd"">" & vbCrLf
        str = str & "<html xmlns=""http://www.w3.org/1999/xhtml"" xmlns:v=""urn:schemas-microsoft-com:vml"">" & vbCrLf
        str = str & "<head>"
        str = str & "<title>TrackStick HTML</title>" & vbCrLf
        str = str & "<meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"" />" & vbCrLf
        str = str & "<xml:namespace ns=""urn:schemas-microsoft-com:vml"" prefix=""v"" />" & vbCrLf
        str = str & "</head>"
        str = str & "<object id=""VMLRender"" codebase=""vgx.dll"" classid=""CLSID:10072CEC-8CC1-11D1-986E-00A0C955B42E"">" & vbCrLf
        str = str & "</object>" & vbCrLf
        str = str & "<style type=""text/css"">" & vbCrLf
        str = str & "v\:* {" & vbCrLf
        str = str & "behavior:url(#default#VML);" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & ".t11b {" & vbCrLf
        str = str & "color: #FFFFFF;" & vbCrLf
        str = str & "font-family: Tahoma, Arial;" & vbCrLf
        str = str & "font-size: 11px;" & vbCrLf
        str = str & "font-weight: bold;" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "a.t12b {" & vbCrLf
        str = str & "font-family: Tahoma, Arial;" & vbCrLf
        str = str & "font-size: 12px;" & vbCrLf
        str = str & "font-weight: bold;" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & ".an12b {" & vbCrLf
        str = str & "color:#FF0000;" & vbCrLf
        str = str & "font-family: 'Arial Narrow';" & vbCrLf
        str = str & "font-size:11px;" & vbCrLf
        str = str & "font-weight:bold;" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & ".t10 {" & vbCrLf
        str = str & "font-family: Tahoma, Arial;" & vbCrLf
        str = str & "font-size: 10px;" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "button {" & vbCrLf
        str = str & "font-size:9px;" & vbCrLf
        str = str & "height:22px;" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "</style>" & vbCrLf
        ' Loads the Google Maps API, which provides GMap2, GMarker, GLatLng and the other G names
        ' used below.
        str = str & "<script language=""javascript"" src=""http://maps.google.com/maps?file=api&v=2&key=YOUR_GOOGLE_MAPS_API_KEY"" type=""text/javascript""></script>" & vbCrLf
        str = str & "<script language=""JavaScript1.2"">" & vbCrLf
        ' The unit choice is fixed when the file is written: IsMetric gives "M", otherwise "E".
        ' The page's unit labels and dial faces follow that value.
        str = str & "var unitMeasure = """ & IIf(FormPreferences.IsMetric, "M", "E") & """;" & vbTab & "//E = English, M = Metric" & vbCrLf
        str = str & "var map;" & vbCrLf
        str = str & "var marker;" & vbCrLf
        str = str & "var zoomed = false;" & vbCrLf
        str = str & "var arrowNum = -1;" & vbCrLf
        ' Shows each date field on two digit images, chosen by image file name. Values below 10
        ' get a leading 0 image, so yy=7 shows 0 and 7. The hands turn 30 degrees per hour and 6
        ' per minute, so 14:30 gives 420 and 180 degrees, and hr 14 picks the pm image.
        str = str & "function setDateTime(mm,dd,yy,hr,mins) {" & vbCrLf
        str = str & "if (mm<10) {" & vbCrLf
        str = str & "mm1.src='_images/odometer/0.gif';" & vbCrLf
        str = str & "mm2.src='_images/odometer/'+mm+'.gif';" & vbCrLf
        str = str & "} else {" & vbCrLf
        str = str & "mm1.src='_images/odometer/'+mm.toString().charAt(0)+'.gif';" & vbCrLf
        str = str & "mm2.src='_images/odometer/'+mm.toString().charAt(1)+'.gif';" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "if (dd<10) {" & vbCrLf
        str = str & "dd1.src='_images/odometer/0.gif';" & vbCrLf
        str = str & "dd2.src='_images/odometer/'+dd+'.gif';" & vbCrLf
        str = str & "} else {" & vbCrLf
        str = str & "dd1.src='_images/odometer/'+dd.toString().charAt(0)+'.gif';" & vbCrLf
        str = str & "dd2.src='_images/odometer/'+dd.toString().charAt(1)+'.gif';" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "if (yy<10) {" & vbCrLf
        str = str & "yy1.src='_images/odometer/0.gif';" & vbCrLf
        str = str & "yy2.src='_images/odometer/'+yy+'.gif';" & vbCrLf
        str = str & " } else {" & vbCrLf
        str = str & "yy1.src='_images/odometer/'+yy.toString().charAt(0)+'.gif';" & vbCrLf
        str = str & "yy2.src='_images/odometer/'+yy.toString().charAt(1)+'.gif';" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "var deghrs=(parseFloat(hr)*30);" & vbCrLf
        str = str & "var degmins=(parseFloat(mins)*6);" & vbCrLf
        str = str & "needlehr.style.rotation = deghrs;" & vbCrLf
        str = str & "needlemins.style.rotation = degmins;" & vbCrLf
        str = str & "if (hr >= 12) timeWhich.src = '_images/clock/pm.gif';" & vbCrLf
        str = str & "else timeWhich.src = '_images/clock/am.gif';" & vbCrLf
        str = str & "}" & vbCrLf
        ' The needle rests at -136 degrees for zero and turns offset degrees per unit of speed.
        ' Speed 100 gives -136 + 123.63636 = -12.36 degrees. Speeds over 220 park the needle at
        ' the zero position and raise an alert.
        str = str & "function setSpeed(speed) {" & vbCrLf
        str = str & "var zeroed = -136;" & vbCrLf
        str = str & "var offset = 1.2363636;" & vbCrLf
        str = str & "if (speed > 220) {" & vbCrLf
        str = str & "needlespeed.style.rotation = zeroed;" & vbCrLf
        str = str & "alert('Cannot display speeds in excess of 220 MPH or 220 KM/H accurately.');" & vbCrLf
        str = str & "} else {" & vbCrLf
        str = str & "var deg=(parseFloat(speed)*offset);" & vbCrLf
        str = str & "needlespeed.style.rotation = zeroed + deg;" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "}" & vbCrLf
        ' The course in degrees sets the compass needle directly. Anything above 359 resets the
        ' needle to 0 and raises an alert.
        str = str & "function setDir(deg) {" & vbCrLf
        str = str & "if (deg > 359) {" & vbCrLf
        str = str & "needlecomp.style.rotation = 0;" & vbCrLf
        str = str & "alert('Degrees in excess of 359 start you around again.');" & vbCrLf
        str = str & "} else {" & vbCrLf
        str = str & "needlecomp.style.rotation = deg;" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "}" & vbCrLf
        ' Both altimeter needles come from one height. 2500 gives 2500/1000*36 = 90 degrees on the
        ' first and (2500-1000)/100*36 = 540 on the second.
        str = str & "function setAlt(hgt) {" & vbCrLf
        str = str & "var deg10000=((parseFloat(hgt)/1000)*36);" & vbCrLf
        str = str & "var deg1000=(((parseFloat(hgt)-1000)/100)*36);" & vbCrLf
        str = str & "needlealt10000.style.rotation = deg10000;" & vbCrLf
        str = str & "needlealt1000.style.rotation = deg1000;" & vbCrLf
        str = str & "}" & vbCrLf
        ' Pads the record number with leading zeros to five characters, based on its original
        ' length, then maps each character to a digit image. 42 becomes 00042. A number with more
        ' than five digits shows only its first five.
        str = str & "function setRec(rc) {" & vbCrLf
        str = str & "rcl=rc.toString().length;" & vbCrLf
        str = str & "if (rcl<2) rc='0'+rc;" & vbCrLf
        str = str & "if (rcl<3) rc='0'+rc;" & vbCrLf
        str = str & "if (rcl<4) rc='0'+rc;" & vbCrLf
        str = str & "if (rcl<5) rc='0'+rc;" & vbCrLf
        str = str & "ododig1.src='_images/odometer/'+rc.charAt(0)+'.gif';" & vbCrLf
        str = str & "ododig2.src='_images/odometer/'+rc.charAt(1)+'.gif';" & vbCrLf
        str = str & "ododig3.src='_images/odometer/'+rc.charAt(2)+'.gif';" & vbCrLf
        str = str & "ododig4.src='_images/odometer/'+rc.charAt(3)+'.gif';" & vbCrLf
        str = str & "ododig5.src='_images/odometer/'+rc.charAt(4)+'.gif';" & vbCrLf
        str = str & "}" & vbCrLf
        ' Removes the previous click marker first, so row clicks leave at most one green marker on
        ' the map. A new marker, whose info window opens on click, is added only when addMarker is
        ' true. The map pans to the point either way.
        str = str & "function setMap(lat,lon,zoom,speed,dir,alt,rec, addMarker) {" & vbCrLf
        str = str & "if (marker != null) { map.removeOverlay(marker);}" & vbCrLf
        str = str & "if (addMarker) {" & vbCrLf
        str = str & "var icon = new GIcon();" & vbCrLf
        str = str & "icon.image = ""http://labs.google.com/ridefinder/images/mm_20_green.png"";" & vbCrLf
        str = str & "icon.shadow = ""http://labs.google.com/ridefinder/images/mm_20_shadow.png"";" & vbCrLf
        str = str & "icon.iconSize = new GSize(12, 20);" & vbCrLf
        str = str & "icon.shadowSize = new GSize(22, 20);" & vbCrLf
        str = str & "icon.iconAnchor = new GPoint(6, 20);" & vbCrLf
        str = str & "icon.infoWindowAnchor = new GPoint(5, 1);" & vbCrLf
        str = str & "marker = new GMarker(new GLatLng(lat, lon), icon);" & vbCrLf
        str = str & "map.addOverlay(marker);" & vbCrLf
        str = str & "if (unitMeasure==""E"") {" & vbCrLf
        str = str & "var speedunit = "" MPH "";" & vbCrLf
        str = str & "var altunit = "" feet"";" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "if (unitMeasure==""M"") {" & vbCrLf
        str = str & "var speedunit = "" KM/H"";" & vbCrLf
        str = str & "var altunit = "" meters"";" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "var html = ""<span style=font-family:Tahoma,Arial;font-size:11px><b>Trackstick Record #"" + rec + ""</b><br>Latitude: "" + lat + ""&deg;<br>Longitude: "" + lon + ""&deg;<br>Status: "" + speed + speedunit + ""<br>Course: "" + dir + ""&deg;<br>Altitude: "" + alt + altunit + ""</span>"";" & vbCrLf
        str = str & "GEvent.addListener(marker, ""click"", function() {" & vbCrLf
        str = str & "marker.openInfoWindowHtml(html);" & vbCrLf
        str = str & "});" & vbCrLf
        str = str & "} " & vbCrLf
        str = str & "map.panTo(new GLatLng(lat,lon));" & vbCrLf
        str = str & "}" & vbCrLf
        ' Opens a new window on whichever external map the selMap radio buttons select, centred on
        ' lat,lon.
        str = str & "function showSatMap(lat,lon,zoom) {" & vbCrLf
        str = str & "for (i=0;i<document.mapSel.whichMap.length;i++) {" & vbCrLf
        str = str & "if (document.mapSel.whichMap[i].checked) {" & vbCrLf
        str = str & "switch (document.mapSel.whichMap[i].value) {" & vbCrLf
        str = str & "case ""1"":" & vbCrLf
        str = str & "window.open('http://maps.google.com/maps?q='+lat+','+lon+'&spn=0.003897,0.007308&t=h&hl=en');" & vbCrLf
        str = str & "break;" & vbCrLf
        str = str & "case ""2"":" & vbCrLf
        str = str & "window.open('http://www.mapquest.com/maps/map.adp?searchtype=address&formtype=latlong&latlongtype=decimal&latitude='+lat+'&longitude='+lon+'&zoom=9');" & vbCrLf
        str = str & "break;" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "}" & vbCrLf
        ' The argument order differs from setMap. Here a is the record number, b the speed, c the
        ' course, d the altitude, x and y the latitude and longitude, and z the zoom; setMap
        ' receives them rearranged into its own order.
        str = str & "function setAll(mm,dd,yy,hr,mins,a,b,c,d,x,y,z, addMarker) {" & vbCrLf
        str = str & "setDateTime(mm,dd,yy,hr,mins);" & vbCrLf
        str = str & "setRec(a);" & vbCrLf
        str = str & "setSpeed(b);" & vbCrLf
        str = str & "setDir(c);" & vbCrLf
        str = str & "setAlt(d);" & vbCrLf
        str = str & "setMap(x,y,z,b,c,d,a, addMarker);" & vbCrLf
        str = str & "}" & vbCrLf
        ' Uses the attachEvent event model, so initAll runs once the page has loaded and
        ' mapContainer exists.
        str = str & "window.attachEvent(""onload"", initAll);" & vbCrLf
        ' Resets all gauges, creates the map, then calls initializeMap, which FileWriteLocations
        ' writes in a later script block. initializeMap runs first, so the map has its centre
        ' before the track lines appended below are added.
        str = str & "function initAll() {" & vbCrLf
        str = str & "setDateTime(0,0,0,0,0);" & vbCrLf
        str = str & "setRec(0);" & vbCrLf
        str = str & "setSpeed(0);" & vbCrLf
        str = str & "setDir(0);" & vbCrLf
        str = str & "setAlt(0);" & vbCrLf
        str = str & "map = new GMap2(document.getElementById(""mapContainer""));" & vbCrLf
        str = str & "map.addControl(new GLargeMapControl());" & vbCrLf
        str = str & "initializeMap();" & vbCrLf
        ' Track lines are added only for continuous exports. The generated statements become part
        ' of initAll's body.
        If bContinuous Then
            str = str & GetPolyline()
        End If
        str = str & "}" & vbCrLf
        ' MM_findObj finds an element by name, form field or id across frames and layers.
        ' MM_showHideLayers takes its arguments in threes (name, an ignored value, show or hide)
        ' and sets each element's visibility.
        str = str & "function MM_findObj(n, d) { //v4.01" & vbCrLf
        str = str & "var p,i,x;  if(!d) d=document; if((p=n.indexOf(""?""))>0&&parent.frames.length) {" & vbCrLf
        str = str & "d=parent.frames[n.substring(p+1)].document; n=n.substring(0,p);}" & vbCrLf
        str = str & "if(!(x=d[n])&&d.all) x=d.all[n]; for (i=0;!x&&i<d.forms.length;i++) x=d.forms[i][n];" & vbCrLf
        str = str & "for(i=0;!x&&d.layers&&i<d.layers.length;i++) x=MM_findObj(n,d.layers[i].document);" & vbCrLf
        str = str & "if(!x && d.getElementById) x=d.getElementById(n); return x;" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "function MM_showHideLayers() { //v6.0" & vbCrLf
        str = str & "var i,p,v,obj,args=MM_showHideLayers.arguments;" & vbCrLf
        str = str & "for (i=0; i<(args.length-2); i+=3) if ((obj=MM_findObj(args[i]))!=null) { v=args[i+2];" & vbCrLf
        str = str & "if (obj.style) { obj=obj.style; v=(v=='show')?'visible':(v=='hide')?'hidden':v; }" & vbCrLf
        str = str & "obj.visibility=v; }" & vbCrLf
        str = str & "}" & vbCrLf
        ' arrowNum holds the row whose arrow is lit, or -1 for none. clearArrows resets that
        ' arrow's image, and setArrow lights row x, using the arrow ids written by WriteLocation.
        str = str & "function clearArrows() {" & vbCrLf
        str = str & "if (arrowNum > -1) {" & vbCrLf
        str = str & "el = document.getElementById(""arrow""+arrowNum);" & vbCrLf
        str = str & "el.src=""_images/noarrow.gif"";" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "function setArrow(x) {" & vbCrLf
        str = str & "el = document.getElementById(""arrow""+x);" & vbCrLf
        str = str & "el.src=""_images/arrow.gif"";" & vbCrLf
        str = str & "arrowNum = x;" & vbCrLf
        str = str & "}" & vbCrLf
        str = str & "//-->" & vbCrLf
        str = str & "</script>" & vbCrLf
        str = str & "</head>" & vbCrLf
        str = str & "<body>" & vbCrLf
        ' initAll draws the map into this 500x400 container.
        str = str & "<div id=""mapContainer"" style=""position:absolute; width:500px; height:400px; top:0px; left:0px; z-index:5;""></div>" & vbCrLf
        str = str & "<div id=""topRec"" style=""position:absolute; width:245px; height:24px; top:0px; left:505px; z-index:5;"">" & vbCrLf
        str = str & "<table cellpadding=""0"" cellspacing=""0"" style=""width:245px; margin-left:0px;font-family:Tahoma,Arial;font-size:10px"" bgcolor=""#000000"">" & vbCrLf
        str = str & "<tr valign=""top"" bgcolor=""#000000"">" & vbCrLf
        str = str & "<td width=""39"" align=""center"" valign=""middle""><strong style=""color:#FFFFFF"">#</strong></td>" & vbCrLf
        str = str & "<td width=""50"" style=""padding-left:5px""><strong style=""color:#FFFFFF"">Date/<br />Time</strong></td>" & vbCrLf
        str = str & "<td width=""70"" style=""padding-left:5px""><strong style=""color:#FFFFFF"">Lat/<br />Long</strong></td>" & vbCrLf
        str = str & "<td width=""60"" style=""padding-left:5px"" valign=""bottom""><strong style=""color:#FFFFFF"">Status</strong></td>" & vbCrLf
        str = str & "<td width=""17"" align=""right""><img src=""_images/topright.gif"" width=""17"" height=""12"" /></td>" & vbCrLf
        str = str & "</tr>" & vbCrLf
        str = str & "</table>" & vbCrLf
        str = str & "</div>" & vbCrLf
        ' Scrolling area for the record rows. The table opened next stays open for WriteLocation's
        ' rows.
        str = str & "<div id=""records"" style=""position:absolute; width:270px; left:505px; height:328px; top:24px; overflow:auto;"">" & vbCrLf
        str = str & "<table width=""244"" border=""0"" cellpadding=""3"" cellspacing=""1"" bgcolor=""#000000"" class=""t10"">" & vbCrLf
        Return str
    End Function
    Protected Overrides Function GetRoutesHeader() As String
        Return GetLocationsHeader()
    End Function
    Protected Overrides Function GetTracksHeader() As String
        Return GetLocationsHeader()
    End Function
    ''' <summary>
    ''' Writes each location of one date as a table row, in list order. Rows from all dates go into
    ''' the same table.
    ''' </summary>
    Protected Overrides Sub WriteDate(ByVal locations As TrackstickLocations, ByVal DateString As String)
        Dim l As Integer = 0

        For l = 0 To locations.Count - 1
            WriteLocation(locations.Item(l))
        Next    ' number of locations
    End Sub
    ''' <summary>
    ''' Appends one table row for a location, with click handlers that pass its values to the page's
    ''' gauge and map functions. A power change record gets a shorter row that sets only the clock
    ''' and record number and zeroes the other gauges.
    ''' </summary>
    Protected Overrides Sub WriteLocation(ByVal location As TrackstickLocation)
        Dim c As String = ""
        Dim out As String

        ' The date parts go into the click handler as bare JavaScript numbers. The year keeps its
        ' last two digits, so 2007 becomes 07 and setDateTime shows 0 and 7.
        Dim mm As String = DatePart(DateInterval.Month, location.DateTime)
        Dim dd As String = DatePart(DateInterval.Day, location.DateTime)
        Dim yy As String = Right(DatePart(DateInterval.Year, location.DateTime), 2)

        Dim hr As String = DatePart(DateInterval.Hour, location.DateTime)
        Dim mins As String = DatePart(DateInterval.Minute, location.DateTime)

        Dim rec As String = location.RecordNumber

        Dim speed As String
        Dim dir As String
        Dim alt As String

        ' A power change record carries no motion values, so its gauges are given zeros.
        If location.PowerChange <> TrackstickLocation.PowerState.None Then
            speed = "0"
            dir = "0"
            alt = "0"
        Else
            speed = location.GetSpeed(False)
            ' Invariant culture keeps a period as the decimal mark, so a value such as 12.5 adds
            ' no extra comma to the JavaScript argument list it is placed in.
            dir = location.Course.ToString(Globalization.CultureInfo.InvariantCulture)
            alt = CDbl(location.GetAltitude(False)).ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Dim lat As String = location.Latitude.ToString(Globalization.CultureInfo.InvariantCulture)
        Dim lon As String = location.Longitude.ToString(Globalization.CultureInfo.InvariantCulture)

        ' Incremented before the row is built, so the number in setArrow and the arrow image's id
        ' agree.
        iRowNum += 1

        'Miscellaneous table starting row
        If location.PowerChange <> TrackstickLocation.PowerState.None Then
            'power notice row
            out = c
            ' This row has no ondblclick handler and no setMap call, so clicking a power row
            ' leaves the map where it is.
            out = out & "<tr valign=""top"" bgcolor=""" & DataRowBGColor & """ onClick=""clearArrows();setArrow(" & iRowNum & ");setDateTime(" & mm & "," & dd & "," & yy & "," & hr & "," & mins & ");setRec(" & rec & ");setSpeed(0);setDir(0);setAlt(0);"" onMouseOver=""this.style.backgroundColor='#FFFFCC';"" onMouseOut=""this.style.backgroundColor='" & DataRowBGColor & "';"" title=""Click once for map and gauge readout and twice for satellite map."">" & vbCrLf
            out = out & "<td align=""right"">" & location.RecordNumber & "<br><img name=""arrow"" src=""_images/noarrow.gif"" width=""32"" height=""10"" id = ""arrow" & iRowNum & """></td>" & vbCrLf
            out = out & "<td>" & location.GetDate & "<br>" & location.GetTime & "</td>" & vbCrLf
            out = out & "<td></td>" & vbCrLf
            out = out & "<td>" & location.GetStatus & "</td>" & vbCrLf
            out = out & "</tr>" & vbCrLf
        Else
            'normal information row
            Dim probableLine As Boolean = (location.Duration <= 1) And (location.PowerChange = TrackstickLocation.PowerState.None)

            out = c
            ' The row's values are written into the handler as literals, e.g.
            ' setAll(3,5,07,14,30,42,...,4,true). The 4 is the zoom passed on to setMap and
            ' showSatMap, and LCase turns True into the JavaScript literal true.
            out = out & "<tr valign=""top"" bgcolor=""" & DataRowBGColor & """ onClick=""clearArrows();setArrow(" & iRowNum & ");setAll(" & mm & "," & dd & "," & yy & "," & hr & "," & mins & "," & rec & "," & speed & "," & dir & "," & alt & "," & lat & "," & lon & ",4," & LCase(CStr(probableLine)) & ");"" ondblclick=""showSatMap(" & lat & "," & lon & ",4);"" onMouseOver=""this.style.backgroundColor='#FFFFCC';"" onMouseOut=""this.style.backgroundColor='" & DataRowBGColor & "';"" title=""Click once for map and gauge readout and twice for satellite map."">" & vbCrLf
            out = out & "<td align=""right"">" & location.RecordNumber & "<br><img name=""arrow"" src=""_images/noarrow.gif"" width=""32"" height=""10"" id = ""arrow" & iRowNum & """></td>" & vbCrLf
            out = out & "<td>" & location.GetDate & "<br>" & location.GetTime & "</td>" & vbCrLf
            out = out & "<td>" & location.GetLatitude & "<br>" & location.GetLongitude & "</td>" & vbCrLf
            out = out & "<td>" & location.GetStatus & "</td>" & vbCrLf
            out = out & "</tr>" & vbCrLf
        End If

        ' The colour is flipped only after the row is built, because both the row and its
        ' mouse-out handler use the current value.
        If DataRowBGColor = "#FFFFFF" Then
            DataRowBGColor = "#DDDDDD"
        Else
            DataRowBGColor = "#FFFFFF"
        End If

        ' Each row goes straight to the output stream, so rows appear in the order the locations
        ' are written.
        FileStreamWriter.WriteLine(out)
    End Sub
    ''' <summary>
    ''' Routes and tracks are written row by row, the same way as a date. Their numbers are not
    ''' shown in the table.
    ''' </summary>
    Protected Overrides Sub WriteRoute(ByVal route As TrackstickRoute, ByVal RouteNumber As Integer)
        Dim l As Integer = 0
        For l = 0 To route.Count - 1
            WriteLocation(route.Item(l))
        Next    ' number of locations
    End Sub
    Protected Overrides Sub WriteTrack(ByVal track As TrackstickTrack, ByVal TrackNumber As Integer)
        Dim l As Integer = 0
        For l = 0 To track.Count - 1
            WriteLocation(track.Item(l))
        Next    ' number of locations
    End Sub
    ''' <summary>
    ''' Widens the four map bounds to cover every date, then writes each date's rows. LAT_LONG_NONE
    ''' means unset: an unset bound takes the first real value it meets, and a date whose own bound
    ''' is unset leaves it alone. For example, a south bound of 45.2 moves to 44.9 for a date with
    ''' south 44.9, and stays put for a date with 45.5.
    ''' </summary>
    Protected Overrides Sub WriteDates(ByVal dates() As TrackstickLocations)
        Dim k As Integer

        For k = 0 To dates.Length - 1

            If ((dates(k).LatitudeBoundSouth < dLatitudeBoundSouth) Or (dLatitudeBoundSouth = TrackstickLocations.LAT_LONG_NONE)) And (dates(k).LatitudeBoundSouth <> TrackstickLocations.LAT_LONG_NONE) Then
                dLatitudeBoundSouth = dates(k).LatitudeBoundSouth
            End If
            If ((dates(k).LatitudeBoundNorth > dLatitudeBoundNorth) Or (dLatitudeBoundNorth = TrackstickLocations.LAT_LONG_NONE)) And (dates(k).LatitudeBoundSouth <> TrackstickLocations.LAT_LONG_NONE) Then
                dLatitudeBoundNorth = dates(k).LatitudeBoundNorth
            End If
            If ((dates(k).LongitudeBoundWest < dLongitudeBoundWest) Or (dLongitudeBoundWest = TrackstickLocations.LAT_LONG_NONE)) And (dates(k).LongitudeBoundWest <> TrackstickLocations.LAT_LONG_NONE) Then
                dLongitudeBoundWest = dates(k).LongitudeBoundWest
            End If
            If ((dates(k).LongitudeBoundEast > dLongitudeBoundEast) Or (dLongitudeBoundEast = TrackstickLocations.LAT_LONG_NONE)) And (dates(k).LongitudeBoundEast <> TrackstickLocations.LAT_LONG_NONE) Then
                dLongitudeBoundEast = dates(k).LongitudeBoundEast
            End If

            ' The date text comes from the first location, so each entry must hold at least one
            ' location.
            Dim DateString As String = dates(k).Item(0).GetDate
            WriteDate(dates(k), DateString)
        Next 'number of dates
    End Sub
    ''' <summary>
    ''' Lets the base class write its part first, so any bounds widened in the meantime are in
    ''' place. It then writes the initializeMap function that initAll calls on load.
    ''' </summary>
    Protected Overrides Sub FileWriteLocations()
        Dim out As String = ""
        MyBase.FileWriteLocations()

        out = out & "<script language=""JavaScript1.2"">" & vbCrLf
        out = out & "function initializeMap() {" & vbCrLf
        ' Only when all four bounds are set is the map fitted to them, centred on their midpoint
        ' at the zoom that makes the box fit. Otherwise it shows the whole world, centred on 0,0
        ' at zoom 0.
        If ((dLatitudeBoundNorth <> TrackstickLocations.LAT_LONG_NONE) And (dLatitudeBoundSouth <> TrackstickLocations.LAT_LONG_NONE)) And ((dLongitudeBoundEast <> TrackstickLocations.LAT_LONG_NONE) And (dLongitudeBoundWest <> TrackstickLocations.LAT_LONG_NONE)) Then
            out = out & "var bounds = new GLatLngBounds(" & vbCrLf
            out = out & "new GLatLng(" & dLatitudeBoundSouth & "," & dLongitudeBoundWest & ")," & vbCrLf
            out = out & "new GLatLng(" & dLatitudeBoundNorth & "," & dLongitudeBoundEast & "));" & vbCrLf
            out = out & "map.setCenter(bounds.getCenter(), map.getBoundsZoomLevel(bounds));" & vbCrLf
        Else
            out = out & "map.setCenter(new GLatLng(0, 0), 0);" & vbCrLf
        End If

        ' Stop markers are added inside initializeMap, after the centre has been set.
        out = out & vbCrLf & Me.GetStopMarkerDeclarations() & vbCrLf

        out = out & "}" & vbCrLf
        out = out + "</script>" & vbCrLf
        FileStreamWriter.WriteLine(out)
    End Sub

    ''' <summary>
    ''' Picks the overload by the runtime type of DataSource. A single track or any route source
    ''' gets no stop markers.
    ''' </summary>
    Private Function GetStopMarkerDeclarations() As String
        Dim str As String = ""

        If TypeOf DataSource Is TrackstickLocations Then
            Dim oLocations As TrackstickLocations = DataSource
            str = GetStopMarkerDeclarations(oLocations)
        ElseIf TypeOf DataSource Is TrackstickTracks Then
            str = GetStopMarkerDeclarations(CType(DataSource, TrackstickTracks))
        ElseIf TypeOf DataSource Is TrackstickLocations() Then
            str = GetStopMarkerDeclarations(CType(DataSource, TrackstickLocations()))
        End If

        Return str
    End Function
    ''' <summary>
    ''' Declares a red marker, with an info window on click, for each stop that GetStops returns.
    ''' Each marker's variable is named from its record number, e.g. marker42, and is assigned
    ''' without var, so it is a page-wide global; a repeated record number reuses the same name.
    ''' IncludeIconDeclaration is False when the caller has already declared icon once for several
    ''' lists.
    ''' </summary>
    Private Function GetStopMarkerDeclarations(ByVal locations As TrackstickLocations, Optional ByVal IncludeIconDeclaration As Boolean = True) As String
        Dim str As String = ""
        Dim i As Integer
        Dim mm, dd, yy, hr, mins, spd, dir, alt, lat, lon, rec, html As String

        If IncludeIconDeclaration Then
            str = str & "var icon = new GIcon();" & vbCrLf
            str = str & "icon.image = ""http://labs.google.com/ridefinder/images/mm_20_red.png"";" & vbCrLf
            str = str & "icon.shadow = ""http://labs.google.com/ridefinder/images/mm_20_shadow.png"";" & vbCrLf
            str = str & "icon.iconSize = new GSize(12, 20);" & vbCrLf
            str = str & "icon.shadowSize = new GSize(22, 20);" & vbCrLf
            str = str & "icon.iconAnchor = new GPoint(6, 20);" & vbCrLf
            str = str & "icon.infoWindowAnchor = new GPoint(5, 1);" & vbCrLf & vbCrLf
        End If

        Dim srchlocations As TrackstickLocations = locations.GetStops
        For i = 0 To srchlocations.Count - 1
            Dim l As TrackstickLocation = srchlocations.Item(i)
            ' Only stops whose PowerChange is None (no power change) get a marker.
            If l.PowerChange = TrackstickLocation.PowerState.None Then
                mm = DatePart(DateInterval.Month, l.DateTime)
                dd = DatePart(DateInterval.Day, l.DateTime)
                yy = Right(DatePart(DateInterval.Year, l.DateTime), 2)

                hr = DatePart(DateInterval.Hour, l.DateTime)
                mins = DatePart(DateInterval.Minute, l.DateTime)

                rec = l.RecordNumber

                If l.PowerChange <> TrackstickLocation.PowerState.None Then
                    spd = "0"
                    dir = "0"
                    alt = "0"
                Else
                    ' The info window's status line shows GetStatus, unlike row clicks, which pass
                    ' the numeric speed.
                    spd = l.GetStatus()
                    dir = l.Course
                    alt = l.GetAltitude()
                End If
                lat = l.Latitude
                lon = l.Longitude
                str = str & "marker" & l.RecordNumber & " = new GMarker(new GLatLng(" & lat & ", " & lon & "), icon);" & vbCrLf
                str = str & "map.addOverlay(marker" & l.RecordNumber & ");" & vbCrLf
                str = str & "if (unitMeasure==""E"") {" & vbCrLf
                str = str & "var speedunit = "" MPH "";" & vbCrLf
                str = str & "var altunit = "" feet"";" & vbCrLf
                str = str & "}" & vbCrLf
                str = str & "if (unitMeasure==""M"") {" & vbCrLf
                str = str & "var speedunit = "" KM/H"";" & vbCrLf
                str = str & "var altunit = "" meters"";" & vbCrLf
                str = str & "}" & vbCrLf
                ' The text is fixed into a JavaScript string literal at export time. Only altunit
                ' is appended when the marker is clicked, so only that unit follows unitMeasure.
                html = """<span style=font-family:Tahoma,Arial;font-size:11px><b>Trackstick Record #" & rec & "</b><br>Latitude: " & lat & "&deg;<br>Longitude: " & lon & "&deg;<br>Status: " & spd & "<br>Course: " & dir & "&deg;<br>Altitude: " & alt & """ + altunit + ""</span>""" & vbCrLf

                ' The listener closes over the literal, so each marker opens its own record's
                ' details.
                str = str & "GEvent.addListener(marker" & l.RecordNumber & ", ""click"", function() {" & vbCrLf
                str = str & "marker" & l.RecordNumber & ".openInfoWindowHtml(" & html & ");" & vbCrLf
                str = str & "});" & vbCrLf & vbCrLf
            End If
        Next

        Return str
    End Function

    ''' <summary>
    ''' Declares icon once, then adds each track's stops without declaring it again, since all the
    ''' markers share that one icon variable.
    ''' </summary>
    Private Function GetStopMarkerDeclarations(ByVal tracks As TrackstickTracks) As String
        Dim str As String = ""
        Dim i As Integer

        str = str & "var icon = new GIcon();" & vbCrLf
        str = str & "icon.image = ""http://labs.google.com/ridefinder/images/mm_20_red.png"";" & vbCrLf
        str = str & "icon.shadow = ""http://labs.google.com/ridefinder/images/mm_20_shadow.png"";" & vbCrLf
        str = str & "icon.iconSize = new GSize(12, 20);" & vbCrLf
        str = str & "icon.shadowSize = new GSize(22, 20);" & vbCrLf
        str = str & "icon.iconAnchor = new GPoint(6, 20);" & vbCrLf
        str = str & "icon.infoWindowAnchor = new GPoint(5, 1);" & vbCrLf & vbCrLf

        For i = 0 To tracks.Count - 1
            str = str & GetStopMarkerDeclarations(tracks.Item(i), False)
        Next

        Return str
    End Function

    ''' <summary>
    ''' Works the same as the track version, but for an array of location lists.
    ''' </summary>
    Private Function GetStopMarkerDeclarations(ByVal locations() As TrackstickLocations) As String
        Dim str As String = ""
        Dim i As Integer

        str = str & "var icon = new GIcon();" & vbCrLf
        str = str & "icon.image = ""http://labs.google.com/ridefinder/images/mm_20_red.png"";" & vbCrLf
        str = str & "icon.shadow = ""http://labs.google.com/ridefinder/images/mm_20_shadow.png"";" & vbCrLf
        str = str & "icon.iconSize = new GSize(12, 20);" & vbCrLf
        str = str & "icon.shadowSize = new GSize(22, 20);" & vbCrLf
        str = str & "icon.iconAnchor = new GPoint(6, 20);" & vbCrLf
        str = str & "icon.infoWindowAnchor = new GPoint(5, 1);" & vbCrLf & vbCrLf

        For i = 0 To locations.Length - 1
            str = str & GetStopMarkerDeclarations(locations(i), False)
        Next

        Return str
    End Function
#End Region

End Class
