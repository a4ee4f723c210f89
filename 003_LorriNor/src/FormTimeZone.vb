Public Class FormTimeZone
   Private drResult As DialogResult
   Public ReadOnly Property Result() As DialogResult
      Get
         Return drResult
      End Get
   End Property

   Private Sub cboTimeZone_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTimeZone.SelectedIndexChanged
      lblTimeZoneDesc.Text = FormPreferences.GetTimeZoneDesc(cboTimeZone.Text)
   End Sub

   Private sDeviceProductName As String
   Public Property DeviceProductName() As String
      Get
         Return sDeviceProductName
      End Get
      Set(ByVal newValue As String)
         sDeviceProductName = newValue
      End Set
   End Property

   Public Property TimeZone() As String
      Get
         If optAsRecorded.Checked Then Return "As Recorded"
         Return cboTimeZone.Text
      End Get
      Set(ByVal newValue As String)
         cboTimeZone.SelectedItem = newValue
      End Set
   End Property

   Public ReadOnly Property TimeZoneTimeSpan() As TimeSpan
      Get
         ' 36,000,000,000 is the number of ticks in one hour (10,000,000 per second × 3600), so
         ' -5.0 hours becomes -180,000,000,000 ticks.
         Dim tsTS As TimeSpan = New TimeSpan(CLng(GetTimeDifference() * 36000000000.0))
         Return tsTS
      End Get
   End Property

   Public Function GetTimeDifference() As Double
      Dim sTimeDiff As String
      'Recorded in Windows National Time zone
      Select Case UCase(TimeZone)
         Case "PACIFIC TIME"
            sTimeDiff = "-8.0"
         Case "MOUNTAIN TIME"
            sTimeDiff = "-7.0"
         Case "CENTRAL TIME"
            sTimeDiff = "-6.0"
         Case "EASTERN TIME"
            sTimeDiff = "-5.0"
            'Recorded in Set Time Zone
         Case Else
            sTimeDiff = FormPreferences.GetTimeDiffGMT(TimeZone)
      End Select

      Return CDbl(sTimeDiff)
   End Function

   Private Sub FormTimeZone_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      ' Any close but OK counts as Cancel. A dialog is only hidden when it closes, so callers can
      ' still read Result and TimeZone afterwards.
      If Me.DialogResult <> DialogResult.OK Then
         drResult = DialogResult.Cancel
      End If
   End Sub

   Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
      If optSpecificTimeZone.Checked And cboTimeZone.Text = "" Then
         MsgBox("You must select a time zone", MsgBoxStyle.Exclamation)
         cboTimeZone.Select()
      Else
         If chkDoNotAskAgain.Visible Then
            ' The preference is only saved when the checkbox is shown.
            FormPreferences.PromptForTimeZoneDownloading = Not chkDoNotAskAgain.Checked
         End If
         drResult = DialogResult.OK
         Me.DialogResult = DialogResult.OK
      End If
   End Sub

   Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      drResult = DialogResult.Cancel
      Me.Hide()
   End Sub

   Private Sub optSpecificTimeZone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSpecificTimeZone.CheckedChanged
      cboTimeZone.Enabled = optSpecificTimeZone.Checked
   End Sub

   Public Sub SetTimeZoneToLocalTime()
      'This function sorts of works in the Eastern US Hemisphere. Outside of there, it may have unpredictatable results
      Dim dtDT As Date = Now
      Dim iTS As Integer
      Dim bSetToDeviceTimeZone As Boolean = False
      Dim sLocalTimeZone As String
      'Loop through combobox items looking for match
      For iTS = 4 To cboTimeZone.Items.Count - 1
         ' GetTimeDifference reads the combo box text, so the item has to be selected before the
         ' comparison.
         cboTimeZone.SelectedIndex = iTS 'triggers combobox changing text to the item 
         'Currently, we only support whole hour time zones, and the local time is GMT time plus difference (+ Ticks) and daylight savings (+1 hour)
         sLocalTimeZone = Format((System.TimeZone.CurrentTimeZone.GetUtcOffset(dtDT).Ticks / 36000000000) - IIf(dtDT.IsDaylightSavingTime, 1, 0), "0.0")
         'Is the combo box time zone equal to the device time zone?
         If CDbl(sLocalTimeZone) = GetTimeDifference() Then
            bSetToDeviceTimeZone = True
            Exit For
         End If
      Next
      ' Checked only when the local zone has a daylight saving start this year.
      chkAutoAdjustDaylightSavings.Checked = System.TimeZone.CurrentTimeZone.GetDaylightChanges(Now.Year).Start <> Nothing
      If Not bSetToDeviceTimeZone Then
         ' With no match the selection is cleared, so OK with "Specific time zone" asks the user
         ' to pick one.
         cboTimeZone.SelectedIndex = -1
         chkAutoAdjustDaylightSavings.Checked = False
      End If
   End Sub

   ''' <summary>
   ''' Presets the choices from a file's stored time zone, or, when it stores none (Nothing), from the
   ''' preferences.
   ''' </summary>
   Public Sub SetTimeZone(ByVal TimeZone As String, ByVal AutoAdjustForDaylightSavings As Boolean)
      ' A TSF file can carry its own time zone choice. When present it presets the
      ' dialog; otherwise the saved preferences do.
      If TimeZone IsNot Nothing Then
         ' "As Recorded" is a marker value meaning the logged times are used
         ' without a zone shift.
         If TimeZone = "As Recorded" Then
            optAsRecorded.Checked = True
         Else
            optSpecificTimeZone.Checked = True
            cboTimeZone.SelectedItem = TimeZone
         End If
         chkAutoAdjustDaylightSavings.Checked = _
                  AutoAdjustForDaylightSavings
      Else
         chkAutoAdjustDaylightSavings.Checked = _
            FormPreferences.AutoAdjustForDaylightSavings

         ' An empty preference means as recorded, "local" means the machine's zone,
         ' and anything else is a zone name for the combo box.
         If FormPreferences.TimeZone = "" Then
            'Nothing was stored
            optAsRecorded.Checked = True
         ElseIf FormPreferences.TimeZone = "local" Then
            'Local timezone was stored
            optSpecificTimeZone.Checked = True
            SetTimeZoneToLocalTime()
         Else
            'A specific timezone was stored
            optSpecificTimeZone.Checked = True
            cboTimeZone.SelectedItem = FormPreferences.TimeZone
         End If
      End If
   End Sub

   Public Sub New()
      Me.InitializeComponent()
      sDeviceProductName = "GPS device"
   End Sub

   Private Sub FormTimeZone_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
      ' Built at Load, so DeviceProductName must be set before the form is first shown.
      lblAsRecorded.Text = "(Select if " & sDeviceProductName & " is set to record in a specific time zone )"
      lblSpecificTimeZone.Text = "(Select if " & sDeviceProductName & " records in GMT time zone)"
   End Sub
End Class
