''' <summary>
''' A GPX file (1.1, or 1.0) read into locations: the track points (trkpt) and waypoints (wpt) that
''' have a time, with their elevation, speed (m/s), course, fix and satellite count where given;
''' speed and course are also read from a point's extensions.
''' </summary>
Public Class FileFormatGPX
    Inherits FileFormatGPSLog

    Private xdGPX As Xml.XmlDocument

    Public Sub New(ByVal FileName As String, ByVal UTCOffset As TimeSpan, ByVal AutoAdjustForDaylightSavings As Boolean)
        MyBase.New(UTCOffset, AutoAdjustForDaylightSavings)
        xdGPX = New Xml.XmlDocument
        xdGPX.Load(FileName)
        sSoftwareName = xdGPX.DocumentElement.GetAttribute("creator")
        tlLocations.SoftwareName = sSoftwareName

        Dim points As New List(Of GPSPoint)
        For Each xePoint As Xml.XmlElement In xdGPX.GetElementsByTagName("*")
            If xePoint.LocalName <> "trkpt" And xePoint.LocalName <> "wpt" Then Continue For
            Dim sTime As String = GetChildText(xePoint, "time")
            If sTime = "" Then Continue For
            Dim point As New GPSPoint
            point.Time = DateTimeOffset.Parse(sTime, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AssumeUniversal).UtcDateTime
            point.Latitude = Double.Parse(xePoint.GetAttribute("lat"), Globalization.CultureInfo.InvariantCulture)
            point.Longitude = Double.Parse(xePoint.GetAttribute("lon"), Globalization.CultureInfo.InvariantCulture)
            point.AltitudeMeters = GetChildNumber(xePoint, "ele")
            point.SpeedKPH = GetDescendantNumber(xePoint, "speed") * 3.6
            point.Course = GetDescendantNumber(xePoint, "course")
            point.Fix = (GetChildText(xePoint, "fix") <> "none")
            Dim dSatellites As Double? = GetChildNumber(xePoint, "sat")
            If dSatellites.HasValue Then point.Satellites = CInt(dSatellites.Value)
            points.Add(point)
        Next
        AddPoints(points)
    End Sub

    ''' <summary>
    ''' An HTML table of the file's metadata (name, description, author, copyright, link, time,
    ''' keywords, creator) for a description in Google Earth; "" when the file has none.
    ''' </summary>
    Public Function GetSourceFileMetaDataTable() As String
        ' GPX 1.1 keeps these in a metadata element, GPX 1.0 directly in the gpx element.
        Dim xeMetadata As Xml.XmlElement = GetChild(xdGPX.DocumentElement, "metadata")
        If xeMetadata Is Nothing Then xeMetadata = xdGPX.DocumentElement
        Dim xeAuthor As Xml.XmlElement = GetChild(xeMetadata, "author")
        Dim xeCopyright As Xml.XmlElement = GetChild(xeMetadata, "copyright")
        Dim xeLink As Xml.XmlElement = GetChild(xeMetadata, "link")
        Dim sEmail As String = GetChildText(xeMetadata, "email")
        Dim xeEmail As Xml.XmlElement = GetChild(xeAuthor, "email")
        If xeEmail IsNot Nothing Then sEmail = xeEmail.GetAttribute("id") & "@" & xeEmail.GetAttribute("domain")

        Dim rows As New List(Of String())
        rows.Add({"Name:", GetChildText(xeMetadata, "name")})
        rows.Add({"Description:", GetChildText(xeMetadata, "desc")})
        ' A GPX 1.1 author is a person with a name, a GPX 1.0 author the name itself.
        Dim sAuthor As String = ""
        If xeAuthor IsNot Nothing Then sAuthor = If(GetChild(xeAuthor, "name") Is Nothing, xeAuthor.InnerText.Trim, GetChildText(xeAuthor, "name"))
        rows.Add({"Author:", sAuthor})
        rows.Add({"E-mail:", sEmail})
        rows.Add({"Copyright:", If(xeCopyright Is Nothing, "", (xeCopyright.GetAttribute("author") & " " & GetChildText(xeCopyright, "year")).Trim)})
        rows.Add({"Link:", If(xeLink Is Nothing, GetChildText(xeMetadata, "url"), xeLink.GetAttribute("href"))})
        rows.Add({"Time:", GetChildText(xeMetadata, "time")})
        rows.Add({"Keywords:", GetChildText(xeMetadata, "keywords")})
        rows.Add({"Creator:", xdGPX.DocumentElement.GetAttribute("creator")})

        Dim sText As String = ""
        For Each row As String() In rows
            If row(1) = "" Then Continue For
            sText &= "<TR>" & vbNewLine
            sText &= "<TD><nobr>" & row(0) & "</nobr></TD>" & vbNewLine
            sText &= "<TD>" & Net.WebUtility.HtmlEncode(row(1)) & "</TD>" & vbNewLine
            sText &= "</TR>" & vbNewLine
        Next
        If sText = "" Then Return ""
        Return "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbNewLine & sText & "</TABLE>"
    End Function

    ''' <summary>
    ''' The first child element of that local name (any namespace); Nothing when there is none.
    ''' </summary>
    Private Shared Function GetChild(ByVal parent As Xml.XmlElement, ByVal localName As String) As Xml.XmlElement
        If parent Is Nothing Then Return Nothing
        For Each child As Xml.XmlNode In parent.ChildNodes
            If TypeOf child Is Xml.XmlElement AndAlso child.LocalName = localName Then Return CType(child, Xml.XmlElement)
        Next
        Return Nothing
    End Function

    Private Shared Function GetChildText(ByVal parent As Xml.XmlElement, ByVal localName As String) As String
        Dim child As Xml.XmlElement = GetChild(parent, localName)
        If child Is Nothing Then Return ""
        Return child.InnerText.Trim
    End Function

    Private Shared Function GetChildNumber(ByVal parent As Xml.XmlElement, ByVal localName As String) As Double?
        Dim dValue As Double
        If Double.TryParse(GetChildText(parent, localName), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dValue) Then Return dValue
        Return Nothing
    End Function

    ''' <summary>
    ''' A number in the first element of that local name below the point, as GPX 1.0 writes speed
    ''' and course and GPX 1.1 files write them in extensions; Nothing when there is none.
    ''' </summary>
    Private Shared Function GetDescendantNumber(ByVal parent As Xml.XmlElement, ByVal localName As String) As Double?
        Dim dValue As Double
        For Each descendant As Xml.XmlElement In parent.GetElementsByTagName("*")
            If descendant.LocalName = localName AndAlso Double.TryParse(descendant.InnerText.Trim, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dValue) Then Return dValue
        Next
        Return Nothing
    End Function

End Class
