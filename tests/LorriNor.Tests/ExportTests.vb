Imports ICSharpCode.SharpZipLib.Zip
Imports Trackstick_IO
Imports Xunit

Public Class ExportTests

    ''' <summary>
    ''' Each export type of the locations window writes three locations and a power-on as its
    ''' format, with the locations' coordinates.
    ''' </summary>
    <Theory>
    <InlineData(LorriNor.FormMain.ExportFileType.KMZFlyThrough)>
    <InlineData(LorriNor.FormMain.ExportFileType.KMZTimeLine)>
    <InlineData(LorriNor.FormMain.ExportFileType.KMZPushpins)>
    <InlineData(LorriNor.FormMain.ExportFileType.WebPage)>
    <InlineData(LorriNor.FormMain.ExportFileType.RichText)>
    <InlineData(LorriNor.FormMain.ExportFileType.CSV)>
    <InlineData(LorriNor.FormMain.ExportFileType.GPX)>
    <InlineData(LorriNor.FormMain.ExportFileType.KMZFlyThrough, "de-DE")>
    <InlineData(LorriNor.FormMain.ExportFileType.KMZPushpins, "de-DE")>
    <InlineData(LorriNor.FormMain.ExportFileType.WebPage, "de-DE")>
    <InlineData(LorriNor.FormMain.ExportFileType.GPX, "de-DE")>
    Public Sub ExportHoldsTheLocationsInItsFormat(ByVal ExportType As LorriNor.FormMain.ExportFileType, Optional ByVal CultureName As String = "")
        ' A culture with a decimal comma still writes the coordinates with a point.
        Dim userCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' The thread's culture was saved just above so the Finally block can restore it. de-DE
        ' writes decimals with a comma, which the coordinate checks at the end would catch.
        If CultureName <> "" Then Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(CultureName)
        Dim t0 As New Date(2008, 6, 28, 14, 5, 0)
        Dim locations As New TrackstickLocations
        locations.DeviceName = "Ann's logger"
        locations.ProductName = "GPS Logger"
        locations.FirmwareVersion = 3.07
        locations.SoftwareName = "LorriNor"
        ' Three fixes, then a zero-position record that reads as a power-on, then four 0xFF bytes
        ' as erased memory that add no location. Record 3 stops for five minutes.
        locations.Add(Join(Record(1, t0, 45.51234, -75.25678, 13.3, 90, 80), Record(2, t0.AddMinutes(1), 45.52345, -75.26789, 20, 90, 85),
                           Record(3, t0.AddMinutes(2), 45.53456, -75.2789, 0, 90, 90, durationMinutes:=5), Record(4, t0.AddMinutes(9), 0, 0),
                           New Byte() {&HFF, &HFF, &HFF, &HFF}), False)
        locations.SoftwareVersion = New Version(2, 0, 1, 0)
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N"))
        ' The extension is picked by indexing with the enum value, so this relies on the seven
        ' types being 0 to 6 in this order; WebPage, for example, gives "html". The folder name
        ' has spaces and parentheses, and the folder doesn't exist yet.
        Dim fileName As String = IO.Path.Combine(folder, "trip (Web Page)", "trip." & {"kmz", "kmz", "kmz", "html", "rtf", "csv", "gpx"}(ExportType))

        ' The culture is restored in Finally even when the export throws, so the next test on this
        ' thread doesn't run in de-DE.
        Try
            Assert.True(LorriNor.FormMain.ExportFile(locations, ExportType, fileName))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = userCulture
        End Try

        Dim text As String
        Select Case ExportType
            Case LorriNor.FormMain.ExportFileType.KMZFlyThrough, LorriNor.FormMain.ExportFileType.KMZTimeLine, LorriNor.FormMain.ExportFileType.KMZPushpins
                ' A KMZ is a zip archive. It must carry the icon image and a KML entry named after
                ' the file, trip.kml.
                Using zip As New ZipFile(fileName)
                    Assert.NotNull(zip.GetEntry("images/icons.png"))
                    Using reader As New IO.StreamReader(zip.GetInputStream(zip.GetEntry("trip.kml")))
                        text = reader.ReadToEnd
                    End Using
                End Using
                Assert.Equal("kml", XDocument.Parse(text).Root.Name.LocalName)
            Case LorriNor.FormMain.ExportFileType.WebPage
                text = IO.File.ReadAllText(fileName)
                Assert.Contains("<html", text.ToLower)
                ' This is the exact text the page must hold for the first location: the month,
                ' day, two-digit year, hour and minute of 14:05 on 28 June 2008, with the
                ' coordinates written with points.
                Assert.Contains("setAll(6,28,08,14,5,1,8,90,262.5,45.51234,-75.25678,4,true)", text)
                ' The page's images are copied into an _images folder beside it.
                Assert.True(IO.File.Exists(IO.Path.Combine(folder, "trip (Web Page)", "_images", "odometer", "9.gif")))
            Case LorriNor.FormMain.ExportFileType.RichText
                text = IO.File.ReadAllText(fileName)
                Assert.StartsWith("{\rtf1", text)
            Case LorriNor.FormMain.ExportFileType.CSV
                text = IO.File.ReadAllText(fileName)
                ' A header row plus one row per location (three fixes and the power-on) makes 5
                ' rows. Blank lines left by either line ending are dropped.
                Dim rows() As String = text.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Assert.Equal(5, rows.Length)
                Assert.StartsWith("Record,Date,Latitude,Longitude,", rows(0))
                ' Every row has the header's field count, so no value brings in a comma of its
                ' own.
                Assert.All(rows, Sub(row) Assert.Equal(rows(0).Split(","c).Length, row.Split(","c).Length))
            Case Else
                text = IO.File.ReadAllText(fileName)
                Assert.Equal("{http://www.topografix.com/GPX/1/1}gpx", XDocument.Parse(text).Root.Name.ToString)
        End Select
        ' Each format must carry all six coordinates exactly as written; under de-DE, a decimal
        ' comma would make these checks fail.
        For Each coordinate As String In {"45.51234", "-75.25678", "45.52345", "-75.26789", "45.53456", "-75.2789"}
            Assert.Contains(coordinate, text)
        Next
    End Sub

End Class
