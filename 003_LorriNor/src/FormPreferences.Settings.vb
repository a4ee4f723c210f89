Imports Trackstick_IO
Imports Trackstick_IO.UnitsOfMeasurement

''' <summary>
''' The Options window. Each option control keeps its value in the user setting of the same name
''' (My.Settings), so the Shared members below read the preferences from any thread, before any
''' form exists, and across runs.
''' </summary>
Partial Class FormPreferences

    ''' <summary>
    ''' The date formats in the order of cboDateFormats' items.
    ''' </summary>
    Private Shared ReadOnly DATE_FORMATS() As String = {"MM/dd/yyyy", "MM/dd/yy", "dddd, MMMM dd, yyyy", "dd-MMMM-yyyy", "dd-MMM-yy"}

    ''' <summary>
    ''' AddFlickrUser and RemoveFlickerUser each read the whole FlickrUsers setting, change it and
    ''' write it back. Locking on this object makes those steps run as one, so two calls on
    ''' different threads cannot both start from the old text, where the later save would drop the
    ''' other's change.
    ''' </summary>
    Private Shared ReadOnly SyncFlickrUsers As New Object

#Region " Loading and storing "
    ''' <summary>
    ''' Each control gets the setting of its own name, converted according to the control's type.
    ''' cboTimeZone is tested before the general ComboBox case because its setting holds a zone
    ''' name, while other combo boxes store an index; for example, cboDateFormats = 2 selects the
    ''' third item, which matches DATE_FORMATS(2).
    ''' </summary>
    Private Sub FormPreferences_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For Each ctl As Control In GetSettingControls(Me)
            Dim value As Object = My.Settings(ctl.Name)
            If TypeOf ctl Is CheckBox Then
                CType(ctl, CheckBox).Checked = CBool(value)
            ElseIf TypeOf ctl Is RadioButton Then
                CType(ctl, RadioButton).Checked = CBool(value)
            ElseIf ctl Is cboTimeZone Then
                cboTimeZone.SelectedItem = CStr(value)
            ElseIf TypeOf ctl Is ComboBox Then
                Dim cbo As ComboBox = CType(ctl, ComboBox)
                ' An index too large for the item list (say 7 with five items) leaves the
                ' selection as it is instead of throwing. A stored -1 passes the check and clears
                ' the selection.
                If CInt(value) < cbo.Items.Count Then cbo.SelectedIndex = CInt(value)
            ElseIf TypeOf ctl Is NumericUpDown Then
                CType(ctl, NumericUpDown).Value = CDec(value)
            ElseIf TypeOf ctl Is TrackBar Then
                CType(ctl, TrackBar).Value = CInt(value)
            ElseIf TypeOf ctl Is TextBox Then
                ctl.Text = CStr(value)
            End If
        Next
        ShowRightAlignedNumbers(nudMatchThreshold)
        ' The list is cleared first so it holds only the stored user names, in the order
        ' GetFlickrUserLines returns them.
        cboFlickrUsr.Items.Clear()
        For Each sUser As String In GetFlickrUserLines().Keys
            cboFlickrUsr.Items.Add(sUser)
        Next
        ' The preferred user is selected only if it is still stored; otherwise nothing is selected
        ' and btnRemoveUser stays as cboFlickrUsr_SelectedIndexChanged last left it.
        If cboFlickrUsr.Items.Contains(FlickrUser) Then cboFlickrUsr.SelectedItem = FlickrUser
        ' Both labels are set directly because the ValueChanged handlers do not run when Load
        ' assigns a slider the value it already has.
        lblPixels.Text = GetPhotoResizePixels() & " pixels"
        lblRouteThreshold.Text = CStr(trbarRouteThreshold.Value)
    End Sub

    ''' <summary>
    ''' The reverse of Load: each control writes back to the setting of its name with the same type
    ''' rules. cboTimeZone stores its Text and other combo boxes store SelectedIndex. Until Save
    ''' runs, the new values are already in My.Settings, so the Shared properties below see them at
    ''' once.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        For Each ctl As Control In GetSettingControls(Me)
            If TypeOf ctl Is CheckBox Then
                My.Settings(ctl.Name) = CType(ctl, CheckBox).Checked
            ElseIf TypeOf ctl Is RadioButton Then
                My.Settings(ctl.Name) = CType(ctl, RadioButton).Checked
            ElseIf ctl Is cboTimeZone Then
                My.Settings(ctl.Name) = cboTimeZone.Text
            ElseIf TypeOf ctl Is ComboBox Then
                My.Settings(ctl.Name) = CType(ctl, ComboBox).SelectedIndex
            ElseIf TypeOf ctl Is NumericUpDown Then
                My.Settings(ctl.Name) = CType(ctl, NumericUpDown).Value
            ElseIf TypeOf ctl Is TrackBar Then
                My.Settings(ctl.Name) = CType(ctl, TrackBar).Value
            ElseIf TypeOf ctl Is TextBox Then
                My.Settings(ctl.Name) = ctl.Text
            End If
        Next
        ' The chosen Flickr user is kept by its text, so an empty combo box stores "".
        My.Settings.FlickrUser = cboFlickrUsr.Text
        My.Settings.Save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is written back, so every option change made in the window is dropped. Flickr users
    ''' that were added or removed are kept, because those calls save themselves.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every control of the window, at any depth, that has a setting of its name.
    ''' </summary>
    Private Shared Function GetSettingControls(ByVal parent As Control) As List(Of Control)
        ' The search is depth-first, listing a parent before its children. Every child collection
        ' is searched, whether or not its parent has a setting, because option controls sit inside
        ' containers.
        Dim list As New List(Of Control)
        For Each ctl As Control In parent.Controls
            ' Properties returns Nothing for a name that has no setting, so labels, buttons and
            ' containers are left out.
            If My.Settings.Properties(ctl.Name) IsNot Nothing Then list.Add(ctl)
            list.AddRange(GetSettingControls(ctl))
        Next
        Return list
    End Function
#End Region

#Region " Control events "
    ''' <summary>
    ''' This handler also runs when Load sets SelectedItem, so the label describes the stored zone
    ''' as soon as the window opens.
    ''' </summary>
    Private Sub cboTimeZone_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTimeZone.SelectedIndexChanged
        lblTimeZoneDesc.Text = GetTimeZoneDesc(cboTimeZone.Text)
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler. The zone list can be edited only for a specific zone.
    ''' Daylight-saving choices apply to a local or a specific zone. When neither is checked, times
    ''' show as recorded (TimeZone returns ""), and the daylight-saving panel is disabled.
    ''' </summary>
    Private Sub optTimeZone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSpecificTimeZone.CheckedChanged, optLocalTimeZone.CheckedChanged
        cboTimeZone.Enabled = optSpecificTimeZone.Checked
        tblDaylightSavings.Enabled = optSpecificTimeZone.Checked Or optLocalTimeZone.Checked
    End Sub

    Private Sub optCustomRules_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCustomRules.CheckedChanged
        tblCustomRules.Enabled = optCustomRules.Checked
    End Sub

    Private Sub optMatchWithin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optMatchWithin.CheckedChanged
        nudMatchThreshold.Enabled = optMatchWithin.Checked
    End Sub

    Private Sub trackBarPhotoResize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trackBarPhotoResize.ValueChanged
        ' Uses the same 160-pixels-per-step rule as GetPhotoResizePixels: step 5 shows "800
        ' pixels".
        lblPixels.Text = trackBarPhotoResize.Value * 160 & " pixels"
    End Sub

    Private Sub trbarRouteThreshold_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trbarRouteThreshold.ValueChanged
        lblRouteThreshold.Text = CStr(trbarRouteThreshold.Value)
    End Sub

    ''' <summary>
    ''' The dialog opens at the current default folder. Cancel leaves the text unchanged, and Using
    ''' disposes the dialog.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Using dlgFolder As New FolderBrowserDialog
            dlgFolder.SelectedPath = txtDefaultDirectory.Text
            If dlgFolder.ShowDialog(Me) = DialogResult.OK Then txtDefaultDirectory.Text = dlgFolder.SelectedPath
        End Using
    End Sub

    ''' <summary>
    ''' Add new user: signs a Flickr user in, with the user's leave, stores the user and selects it.
    ''' </summary>
    Private Sub btnAddNewUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNewUser.Click
        ' Stops before any sign-in window opens unless ConfirmFlickrSignIn returns True.
        If Not ConfirmFlickrSignIn() Then Exit Sub
        Using frmAuth As New FormFlickrAuthenticate
            frmAuth.ShowDialog(Me)
            ' When the authentication window yields no user, nothing is stored and the list is
            ' unchanged.
            If frmAuth.FlickrUserAuth Is Nothing Then Exit Sub
            Dim sUser As String = frmAuth.FlickrUserAuth.User.Username
            AddFlickrUser(sUser, frmAuth.FlickrUserAuth.User.UserId, frmAuth.FlickrUserAuth.Token)
            ' Signing in the same user again replaces the stored line in AddFlickrUser; this check
            ' keeps the name from appearing twice in the list.
            If Not cboFlickrUsr.Items.Contains(sUser) Then cboFlickrUsr.Items.Add(sUser)
            cboFlickrUsr.SelectedItem = sUser
        End Using
    End Sub

    ''' <summary>
    ''' Remove user: the chosen Flickr user is no longer stored, nor the preferred user.
    ''' </summary>
    Private Sub btnRemoveUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveUser.Click
        Dim sUser As String = cboFlickrUsr.Text
        ' The removal is saved at once, whatever button closes the window. Removing a name that is
        ' not stored (for example "") changes nothing, but the setting is still rewritten.
        RemoveFlickerUser(sUser)
        ' Clearing the preferred user saves straight away through the FlickrUser setter.
        If sUser = FlickrUser Then FlickrUser = ""
        cboFlickrUsr.Items.Remove(sUser)
        ' Clearing the selection raises SelectedIndexChanged, which disables btnRemoveUser.
        cboFlickrUsr.SelectedIndex = -1
    End Sub

    Private Sub cboFlickrUsr_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFlickrUsr.SelectedIndexChanged
        ' Removal is possible only while a stored user is selected.
        btnRemoveUser.Enabled = cboFlickrUsr.SelectedIndex >= 0
    End Sub

    Private Sub lblMinSensitivity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMinSensitivity.Click
        ' Clicking the label at either end of the slider moves it to that end; ValueChanged then
        ' updates lblRouteThreshold.
        trbarRouteThreshold.Value = trbarRouteThreshold.Minimum
    End Sub

    Private Sub lblMaxRouteThreshold_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMaxRouteThreshold.Click
        trbarRouteThreshold.Value = trbarRouteThreshold.Maximum
    End Sub
#End Region

#Region " Date and time "
    Public Shared ReadOnly Property DateFormat() As String
        Get
            Dim i As Integer = My.Settings.cboDateFormats
            ' If no format was chosen (OK stores -1) or the index is out of range, the first
            ' format, "MM/dd/yyyy", is used.
            If i < 0 Or i >= DATE_FORMATS.Length Then i = 0
            Return DATE_FORMATS(i)
        End Get
    End Property

    Public Shared ReadOnly Property TimeFormat() As String
        Get
            ' The 24-hour choice shows 23:58 as "23:58"; otherwise it shows "11:58 PM". IIf
            ' returns an Object, which is converted to String here.
            Return IIf(My.Settings.opt24Hour, "HH:mm", "hh:mm tt")
        End Get
    End Property

    Public Shared Function GetDateFormat() As String
        ' The same value as the DateFormat property, offered as a method; GetTimeFormat does the
        ' same for TimeFormat.
        Return DateFormat
    End Function

    Public Shared Function GetTimeFormat() As String
        Return TimeFormat
    End Function

    ''' <summary>
    ''' The column width, in pixels, that a date and time in the chosen formats needs.
    ''' </summary>
    Public Shared Function GetDateWidth() As Integer
        ' Formats one fixed date and time in the chosen formats, measures it in the default
        ' control font, and adds 20 pixels so grid cells do not clip it. With the long format, the
        ' weekday and month names make the width change with the format chosen.
        Return TextRenderer.MeasureText(Format(New Date(2005, 9, 28, 23, 58, 0), DateFormat & " " & TimeFormat), Control.DefaultFont).Width + 20
    End Function

    ''' <summary>
    ''' The width, in pixels, of a time in the chosen format.
    ''' </summary>
    Public Shared Function GetTimeWidth() As Integer
        ' Uses the same sample as GetDateWidth but measures only the time, with no extra margin.
        Return TextRenderer.MeasureText(Format(New Date(2005, 9, 28, 23, 58, 0), TimeFormat), Control.DefaultFont).Width
    End Function

    ''' <summary>
    ''' "" to show times as recorded, "local" for this computer's time zone, or a time zone of
    ''' cboTimeZone.
    ''' </summary>
    Public Shared ReadOnly Property TimeZone() As String
        Get
            ' The local time zone is checked first, so it wins if both options were somehow set.
            If My.Settings.optLocalTimeZone Then Return "local"
            If My.Settings.optSpecificTimeZone Then Return My.Settings.cboTimeZone
            Return ""
        End Get
    End Property

    Public Shared ReadOnly Property AutoAdjustForDaylightSavings() As Boolean
        Get
            Return My.Settings.chkAutoAdjustDaylightSavings
        End Get
    End Property

    Public Shared Property PromptForTimeZoneDownloading() As Boolean
        Get
            Return My.Settings.chkPromptForTimeZoneWhenDownloading
        End Get
        Set(ByVal value As Boolean)
            ' Unlike the options written by OK_Button_Click, this value is saved as soon as it is
            ' set.
            My.Settings.chkPromptForTimeZoneWhenDownloading = value
            My.Settings.Save()
        End Set
    End Property

    ''' <summary>
    ''' What a time zone of cboTimeZone covers, for the label under it.
    ''' </summary>
    Public Shared Function GetTimeZoneDesc(ByVal TimeZone As String) As String
        ' The comparison ignores case. Four US zones get fixed descriptions; any other name is
        ' described by its offset. "(GMT+05:30) …" gives "5.5", so the name is followed by "hours
        ' from Greenwich Mean Time". A name with no "GMT±hh:mm" gives "0", so the label reads
        ' "Greenwich Mean Time".
        Select Case UCase(TimeZone)
            Case "PACIFIC TIME"
                Return "(GMT-08:00) Pacific Time (US and Canada)"
            Case "MOUNTAIN TIME"
                Return "(GMT-07:00) Mountain Time (US and Canada)"
            Case "CENTRAL TIME"
                Return "(GMT-06:00) Central Time (US and Canada)"
            Case "EASTERN TIME"
                Return "(GMT-05:00) Eastern Time (US and Canada)"
            Case ""
                Return ""
            Case Else
                Return TimeZone & " " & IIf(GetTimeDiffGMT(TimeZone) = "0", "Greenwich Mean Time", "hours from Greenwich Mean Time")
        End Select
    End Function

    ''' <summary>
    ''' The hours from GMT of a "(GMT+hh:mm)" time zone as a number string: "(GMT-04:30)" gives
    ''' "-4.5" and "(GMT)" gives "0".
    ''' </summary>
    Public Shared Function GetTimeDiffGMT(ByVal TimeZone As String) As String
        ' Only the first "GMT±hh:mm" counts. "(GMT+05:45)" gives the groups "+", "05" and "45", so
        ' 5 + 45/60 = 5.75 and the result is "5.75". A name with "(GMT+00:00)" also yields "0".
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(TimeZone, "GMT([+-])(\d\d):(\d\d)")
        If Not m.Success Then Return "0"
        Dim dHours As Double = CInt(m.Groups(2).Value) + CInt(m.Groups(3).Value) / 60
        ' CStr uses the current culture, so the decimal separator can be a comma.
        Return CStr(IIf(m.Groups(1).Value = "-", -dHours, dHours))
    End Function
#End Region

#Region " Locations "
    Public Shared ReadOnly Property LatLongUnit() As LatLongUnit
        Get
            ' Degrees-minutes-seconds when that option is checked; otherwise decimal degrees.
            Return IIf(My.Settings.optLatDegMinSec, LatLongUnit.DMSP, LatLongUnit.DecimalDegrees)
        End Get
    End Property

    Public Shared ReadOnly Property SpeedUnit() As SpeedUnit
        Get
            ' Kilometers per hour is checked first, then knots; if neither is chosen, miles per
            ' hour is used.
            If My.Settings.optKPH Then Return SpeedUnit.KilometersPerHour
            If My.Settings.optKTS Then Return SpeedUnit.Knots
            Return SpeedUnit.MilesPerHour
        End Get
    End Property

    Public Shared ReadOnly Property CourseUnit() As CourseUnit
        Get
            Return IIf(My.Settings.optDegrees, CourseUnit.Degrees, CourseUnit.CompassDirection)
        End Get
    End Property

    Public Shared ReadOnly Property AltitudeUnit() As AltitudeUnit
        Get
            Return IIf(My.Settings.optMeters, AltitudeUnit.Meters, AltitudeUnit.Feet)
        End Get
    End Property

    Public Shared ReadOnly Property DurationUnit() As DurationUnit
        Get
            Return IIf(My.Settings.optMin, DurationUnit.Minutes, DurationUnit.HoursMinutes)
        End Get
    End Property

    Public Shared ReadOnly Property TemperatureUnit() As TemperatureUnit
        Get
            Return IIf(My.Settings.optCelsius, TemperatureUnit.Celsius, TemperatureUnit.Fahrenheit)
        End Get
    End Property

    ''' <summary>
    ''' True when speeds are in kilometers per hour, the page's gauges then use metric units.
    ''' </summary>
    Public Shared ReadOnly Property IsMetric() As Boolean
        Get
            ' Only the speed choice decides this; choosing meters for altitude or Celsius does not
            ' make it True.
            Return My.Settings.optKPH
        End Get
    End Property

    Public Shared ReadOnly Property MapLink() As TrackstickLocation.InternetMapLink
        Get
            ' The VirtualEarth option maps to LiveLocal. Google Maps is used when neither MapQuest
            ' nor VirtualEarth is chosen.
            If My.Settings.optMapQuest Then Return TrackstickLocation.InternetMapLink.MapQuest
            If My.Settings.optVirtualEarth Then Return TrackstickLocation.InternetMapLink.LiveLocal
            Return TrackstickLocation.InternetMapLink.GoogleMaps
        End Get
    End Property

    ''' <summary>
    ''' The heading of the map link column: the name of the chosen map.
    ''' </summary>
    Public Shared Function GetMapLinkLabel() As String
        ' The same order as MapLink, so the heading always names the map the links open.
        Select Case MapLink
            Case TrackstickLocation.InternetMapLink.MapQuest
                Return "MapQuest"
            Case TrackstickLocation.InternetMapLink.LiveLocal
                Return "Live Local"
            Case Else
                Return "Google Maps"
        End Select
    End Function

    Public Shared ReadOnly Property LatLongVisible() As Boolean
        Get
            Return My.Settings.chkLatLong
        End Get
    End Property

    Public Shared ReadOnly Property AltitudeVisible() As Boolean
        Get
            Return My.Settings.chkAltitude
        End Get
    End Property

    Public Shared ReadOnly Property CourseVisible() As Boolean
        Get
            Return My.Settings.chkCourse
        End Get
    End Property

    Public Shared ReadOnly Property GPSFixVisible() As Boolean
        Get
            Return My.Settings.chkDisplayGPSFix
        End Get
    End Property

    Public Shared ReadOnly Property SignalVisible() As Boolean
        Get
            Return My.Settings.chkDisplaySignal
        End Get
    End Property

    Public Shared ReadOnly Property DisplayPowerOnRecords() As Boolean
        Get
            Return My.Settings.chkDisplayPowerOnOff
        End Get
    End Property

    Public Shared Function GetRouteThreshold() As Integer
        ' The raw slider position, with no scaling; lblRouteThreshold shows the same number.
        Return My.Settings.trbarRouteThreshold
    End Function
#End Region

#Region " General "
    Public Shared ReadOnly Property ShowSplashScreen() As Boolean
        Get
            Return My.Settings.chkShowSplashScreen
        End Get
    End Property

    Public Shared ReadOnly Property ClampAltitudes() As Boolean
        Get
            Return My.Settings.chkClampAltitudes
        End Get
    End Property

    Public Shared ReadOnly Property LaunchAppAfterExport() As Boolean
        Get
            Return My.Settings.chkLaunchApp
        End Get
    End Property
#End Region

#Region " Photos "
    Public Shared ReadOnly Property UseThumbnailAsPhotoIcon() As Boolean
        Get
            Return My.Settings.chkUseThumbnailsAsPhotoIcons
        End Get
    End Property

    Public Shared ReadOnly Property PhotoSaveAndResize() As Boolean
        Get
            Return My.Settings.optSavePhotosInKMZ
        End Get
    End Property

    ''' <summary>
    ''' The longer side, in pixels, of photos saved in a Google Earth file: 160 a step of the slider.
    ''' </summary>
    Public Shared Function GetPhotoResizePixels() As Integer
        ' For example, slider step 4 gives 640 pixels.
        Return My.Settings.trackBarPhotoResize * 160
    End Function

    Public Shared ReadOnly Property PhotoMatchClosestDateTime() As Boolean
        Get
            Return My.Settings.optMatchClosest
        End Get
    End Property

    ''' <summary>
    ''' How many minutes from a photo's time a matched location may be.
    ''' </summary>
    Public Shared Function GetPhotoMatchThreshold() As Integer
        ' The decimal setting is rounded to a whole number of minutes. MatchPhotos_DoWork passes
        ' -1 instead when PhotoMatchClosestDateTime is True, so this value matters only when
        ' matching within a window.
        Return CInt(My.Settings.nudMatchThreshold)
    End Function

    Public Shared ReadOnly Property PhotoSetDirection() As Boolean
        Get
            Return My.Settings.chkSetImgDirection
        End Get
    End Property

    ''' <summary>
    ''' The Name of the chosen watermark option (optDoNotWatermark, optWatermarkLogoTopLeft, ...).
    ''' </summary>
    Public Shared ReadOnly Property WatermarkLogoWhenGeotagging() As String
        Get
            ' The first checked option in this fixed order is returned. If none is checked, the
            ' result is optDoNotWatermark.
            For Each sName As String In New String() {"optWatermarkLogoTopLeft", "optWatermarkLogoTopRight", "optWatermarkLogoBottomLeft", "optWatermarkLogoBottomRight"}
                If CBool(My.Settings(sName)) Then Return sName
            Next
            Return "optDoNotWatermark"
        End Get
    End Property

    Public Shared Property FlickrUser() As String
        Get
            Return My.Settings.FlickrUser
        End Get
        Set(ByVal value As String)
            ' Saved at once, so the preferred user persists even if the Options window is
            ' cancelled.
            My.Settings.FlickrUser = value
            My.Settings.Save()
        End Set
    End Property

    ''' <summary>
    ''' The Flickr users signed in from this program, keyed by user name; each item is
    ''' "user&lt;TAB&gt;id&lt;TAB&gt;token". Adding to the collection stores nothing: use
    ''' AddFlickrUser.
    ''' </summary>
    Public Shared ReadOnly Property FlickrUsers() As Collection
        Get
            ' Each read builds a new Collection from the stored text: the key is the user name and
            ' the value is the whole stored line.
            Dim users As New Collection
            For Each entry As KeyValuePair(Of String, String) In GetFlickrUserLines()
                users.Add(entry.Value, entry.Key)
            Next
            Return users
        End Get
    End Property

    ''' <summary>
    ''' Stores a signed-in Flickr user, replacing one of the same name.
    ''' </summary>
    Public Shared Sub AddFlickrUser(ByVal User As String, ByVal UserId As String, ByVal Token As String)
        ' Reading, changing and saving the lines all happen under the lock. AddFlickrUser("u",
        ' "1", "x") stores the line "u<TAB>1<TAB>x" under key "u", replacing any earlier "u" line.
        SyncLock SyncFlickrUsers
            Dim lines As Dictionary(Of String, String) = GetFlickrUserLines()
            lines(User) = User & vbTab & UserId & vbTab & Token
            SaveFlickrUserLines(lines)
        End SyncLock
    End Sub

    Public Shared Sub RemoveFlickerUser(ByVal User As String)
        SyncLock SyncFlickrUsers
            Dim lines As Dictionary(Of String, String) = GetFlickrUserLines()
            lines.Remove(User)
            SaveFlickrUserLines(lines)
        End SyncLock
    End Sub

    Private Shared Function GetFlickrUserLines() As Dictionary(Of String, String)
        Dim lines As New Dictionary(Of String, String)
        ' Lines are separated by line feeds, and empty entries are dropped, so an empty setting or
        ' a trailing line feed gives no users. The key is the text before the first tab; a line
        ' with no tab is its own key.
        For Each sLine As String In My.Settings.FlickrUsers.Split(New Char() {CChar(vbLf)}, StringSplitOptions.RemoveEmptyEntries)
            ' Assigning by key means a later line with the same user name replaces an earlier one.
            lines(sLine.Split(CChar(vbTab))(0)) = sLine
        Next
        Return lines
    End Function

    Private Shared Sub SaveFlickrUserLines(ByVal lines As Dictionary(Of String, String))
        ' The reverse of GetFlickrUserLines: lines are joined with line feeds in the dictionary's
        ' order, then saved right away.
        My.Settings.FlickrUsers = String.Join(vbLf, New List(Of String)(lines.Values).ToArray)
        My.Settings.Save()
    End Sub
#End Region

End Class
