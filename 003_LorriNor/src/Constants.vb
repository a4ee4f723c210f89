' Holds shared message text, folder names and helpers for the Windows Forms program: a US-English
' number and date culture for the UI thread, copying of the user's display preferences onto
' location and track collections, output path building, a FileOk handler for save dialogs, and a
' message box that can be shown from any thread. The save-dialog handler calls GetWebPageFileName,
' so for web page exports the overwrite check looks at the path that will really be written. The
' module keeps no state of its own; preference values are read from FormPreferences each time a
' helper runs.
Imports Trackstick_IO.UnitsOfMeasurement

Module Constants

    Public Const DEVICE_NAME As String = "Calmeren"
    Public Const UPDATE_SOFTWARE_MESSAGE As String = "A software update for LorriNor is available." + vbNewLine + vbNewLine _
        + "Updating your software is highly recommended to guarantee Calmeren functionality." + vbNewLine + vbNewLine _
        + "Would you like to go to Calmeren.com now to download the latest software?"
    ''' <summary>
    ''' Binds to the ANSI entry point LoadLibraryA of kernel32; the returned module handle is
    ''' IntPtr.Zero when the library cannot be loaded.
    ''' </summary>
    Public Declare Function LoadLibrary Lib "kernel32.dll" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr

    Public Const FLICKR_API_KEY_DEV As String = "YOUR_FLICKR_API_KEY_DEV"
    Public Const FLICKR_API_SECRET_DEV As String = "YOUR_FLICKR_API_SECRET_DEV"

    Public Const FLICKR_API_KEY As String = "YOUR_FLICKR_API_KEY"
    Public Const FLICKR_API_SECRET As String = "YOUR_FLICKR_API_SECRET"

    Public Const IMAGES_FOLDER_NAME As String = "images"
    Public Const MISC_FOLDER_NAME As String = "misc"

    ''' <summary>
    ''' Application.CurrentCulture is the culture of the calling thread, so this only affects the
    ''' thread it runs on. A CultureInfo made with New is not read-only, which is why the separators
    ''' and patterns can be changed after it is assigned.
    ''' </summary>
    Public Sub SetCurrentCulture_US_English()
        System.Windows.Forms.Application.CurrentCulture = New System.Globalization.CultureInfo("en-us")
        System.Windows.Forms.Application.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        System.Windows.Forms.Application.CurrentCulture.NumberFormat.NumberGroupSeparator = ","
        System.Windows.Forms.Application.CurrentCulture.NumberFormat.CurrencyGroupSeparator = ","
        System.Windows.Forms.Application.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = "."
        System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.DateSeparator = "/"
        ' Example: this pattern shows noon on 5 March 2010 as "Friday, March 05, 2010 12:00:00
        ' PM", while the short pattern below shows it as "3/5/2010".
        System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.FullDateTimePattern = "dddd, MMMM dd, yyyy h:mm:ss tt"
        System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.ShortDatePattern = "M/d/yyyy"
    End Sub

    ''' <summary>
    ''' Copies the formats and units chosen in FormPreferences onto the collection, so that its
    ''' formatted getters use them. The UTC offset and the daylight-saving flag come from the caller
    ''' rather than from the preferences. The two overloads set the same members and must be kept in
    ''' step.
    ''' </summary>
    Public Sub ApplyPreferences(ByVal locations As Trackstick_IO.TrackstickLocations, _
                         ByVal UTCOffset As TimeSpan, _
                         ByVal AutoAdjustForDaylightSavings As Boolean)
        locations.DateFormat = FormPreferences.DateFormat
        locations.TimeFormat = FormPreferences.TimeFormat
        locations.LatLongUnit = FormPreferences.LatLongUnit
        locations.SpeedUnit = FormPreferences.SpeedUnit
        locations.CourseUnit = FormPreferences.CourseUnit
        locations.AltitudeUnit = FormPreferences.AltitudeUnit
        locations.DurationUnit = FormPreferences.DurationUnit
        locations.TemperatureUnit = FormPreferences.TemperatureUnit
		locations.MapLink = FormPreferences.MapLink
		locations.UTCOffset = UTCOffset
        locations.AutoAdjustForDaylightSavings = AutoAdjustForDaylightSavings
    End Sub

    ''' <summary>
    ''' Same copy as the overload for locations, applied to a track collection.
    ''' </summary>
    Public Sub ApplyPreferences(ByVal tracks As Trackstick_IO.TrackstickTracks, _
                         ByVal UTCOffset As TimeSpan, _
                         ByVal AutoAdjustForDaylightSavings As Boolean)
        tracks.DateFormat = FormPreferences.DateFormat
        tracks.TimeFormat = FormPreferences.TimeFormat
        tracks.LatLongUnit = FormPreferences.LatLongUnit
        tracks.SpeedUnit = FormPreferences.SpeedUnit
        tracks.CourseUnit = FormPreferences.CourseUnit
        tracks.AltitudeUnit = FormPreferences.AltitudeUnit
        tracks.DurationUnit = FormPreferences.DurationUnit
        tracks.TemperatureUnit = FormPreferences.TemperatureUnit
        tracks.MapLink = FormPreferences.MapLink
        tracks.UTCOffset = UTCOffset
        tracks.AutoAdjustForDaylightSavings = AutoAdjustForDaylightSavings
    End Sub

    ''' <summary>
    ''' Inserts a folder named after the device just above the file. Example: "C:\out\trip.csv" with
    ''' "Calmeren" gives "C:\out\Calmeren\trip.csv".
    ''' </summary>
    Public Function GetDeviceNameSubDirFileName(ByVal FileName As String, ByVal DeviceName As String)
        Dim DeviceNameSubDirFileName As String
        Dim DeviceNameFileName As String

        DeviceNameFileName = FileName
        Dim FileNameNoPath As String = System.IO.Path.GetFileName(DeviceNameFileName)
        DeviceNameSubDirFileName = System.IO.Path.GetDirectoryName(DeviceNameFileName)
        DeviceNameSubDirFileName = System.IO.Path.Combine(DeviceNameSubDirFileName, DeviceName)
        DeviceNameSubDirFileName = System.IO.Path.Combine(DeviceNameSubDirFileName, FileNameNoPath)

        Return DeviceNameSubDirFileName
    End Function

    ''' <summary>
    ''' Builds "&lt;folder&gt;\&lt;name&gt; (Web Page)\&lt;name&gt;.html" from a file name. Example:
    ''' "C:\out\trip.*" gives "C:\out\trip (Web Page)\trip.html".
    ''' </summary>
    Public Function GetWebPageFileName(ByVal FileName As String)
        Dim WebPageFileName As String
        Dim WebPageSubDirFileName As String
        Dim WebPageFileNameNoPath As String

        WebPageFileName = FileName
        WebPageFileNameNoPath = System.IO.Path.GetFileNameWithoutExtension(FileName)
        ' The last two characters are taken to be the ".*" that the save-dialog handler appends.
        ' If what remains ends in ".html", the user typed that extension, so it is stripped as
        ' well. Example: "C:\out\trip.html.*" is cut to "C:\out\trip.html", whose extension is
        ' ".html".
        If System.IO.Path.GetExtension(Strings.Left(FileName, FileName.Length - 2)) = ".html" Then
			' Seven characters are the length of ".html.*", so "trip.html.*" becomes "trip". This
			' avoids the doubled name "trip.html (Web Page)".
			WebPageFileNameNoPath = Strings.Left(System.IO.Path.GetFileName(FileName), System.IO.Path.GetFileName(FileName).Length - 7)
		End If
        WebPageSubDirFileName = System.IO.Path.GetDirectoryName(WebPageFileName)
		WebPageSubDirFileName = System.IO.Path.Combine(WebPageSubDirFileName, WebPageFileNameNoPath + " (Web Page)")
        WebPageSubDirFileName = System.IO.Path.Combine(WebPageSubDirFileName, WebPageFileNameNoPath + ".html")

        Return WebPageSubDirFileName
    End Function

    ''' <summary>
    ''' The save dialogs' own overwrite prompt is off, so their FileOk handlers call this to add the
    ''' extension and ask before a file is replaced.
    ''' </summary>
    Public Sub SaveFileDialog_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Dialogs of any other type pass through untouched.
        If TypeOf sender Is System.Windows.Forms.SaveFileDialog Then
            Dim iDialog As SaveFileDialog
            Dim arrFilter(), sSelectedFilter, sFileName As String

            iDialog = CType(sender, SaveFileDialog)

            ' The Filter string alternates description and pattern, for example
            ' "CSV|*.csv|KML|*.kml". FilterIndex is 1-based, so index n selects element n*2-1:
            ' index 2 gives "*.kml", and dropping the leading "*" leaves ".kml". Each pattern is
            ' assumed to be a single "*.ext".
            arrFilter = iDialog.Filter.Split("|")
            sSelectedFilter = arrFilter(iDialog.FilterIndex * 2 - 1)
            sSelectedFilter = sSelectedFilter.Substring(1)

            ' Example: "trip" becomes "trip.csv"; "trip.txt" becomes "trip.txt.csv".
            If sSelectedFilter <> System.IO.Path.GetExtension(iDialog.FileName) Then
                iDialog.FileName &= sSelectedFilter
            End If
            sFileName = iDialog.FileName

            ' The name is cleared and the method returns before the overwrite check.
            If sSelectedFilter = ".kmz" And sFileName.Contains("#") Then
                MsgBox("Google Earth (*.kmz) file names cannot contain the '#' character.", MsgBoxStyle.Exclamation)
                iDialog.FileName = ""
                Exit Sub
            End If

            ' A selected ".*" pattern means a web page export, so the real target is the derived
            ' .html path. The dialog's FileName keeps its ".*" form.
            If sSelectedFilter = ".*" Then
                sFileName = GetWebPageFileName(sFileName)
            End If

            ' Any answer other than Yes clears the dialog's FileName. The handler never sets
            ' e.Cancel itself.
            If IO.File.Exists(sFileName) Then
                Dim dgr1 As DialogResult = MsgBox("File " & sFileName & " already exists." & vbNewLine & "Do you want to replace it?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, iDialog.Title)

                If Not dgr1 = DialogResult.Yes Then
                    iDialog.FileName = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The signature matches the MessageBox.Show overload that takes owner, text, caption, buttons
    ''' and icon, so AddressOf below binds to that overload.
    ''' </summary>
    Public Delegate Function DelegateSharedMessageBox(ByVal owner As System.Windows.Forms.IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult

    ''' <summary>
    ''' Shows a message box on the thread of the program's windows, also when called from a worker:
    ''' MessageBox.Show is marshalled there with Invoke (through the owner, else the first open
    ''' window), and the caller waits until the box is closed.
    ''' </summary>
    Public Function SharedMainThreadMessageBox(ByVal owner As System.Windows.Forms.IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon) As System.Windows.Forms.DialogResult
        Dim action As DelegateSharedMessageBox = AddressOf System.Windows.Forms.MessageBox.Show
        Dim ctlInvoker As Control = TryCast(owner, Control)
        ' When the owner is not a Control, the first open form is used to reach the UI thread.
        ' With no forms open, the box is shown directly on the calling thread.
        If ctlInvoker Is Nothing AndAlso Application.OpenForms.Count > 0 Then ctlInvoker = Application.OpenForms(0)

        ' Invoke blocks until the box closes. Its Object result is converted to DialogResult by
        ' the late-bound return.
        If ctlInvoker IsNot Nothing AndAlso ctlInvoker.InvokeRequired Then Return ctlInvoker.Invoke(action, owner, text, caption, buttons, icon)
        Return action(owner, text, caption, buttons, icon)
    End Function

End Module
