''' <summary>
''' The device's own settings: its name and its time difference from GMT. The caller reads them
''' from the device into the properties, shows the dialog and writes them back on OK.
''' </summary>
Public Class FormDeviceSettings

    Public Property DeviceName() As String
        Get
            Return txtDeviceName.Text
        End Get
        Set(ByVal value As String)
            txtDeviceName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The time difference in minutes, as the device keeps it; the dialog shows it in hours.
    ''' </summary>
    Public Property TimeDifference() As Double
        Get
            Return CDbl(nudTimeDifference.Value) * 60
        End Get
        Set(ByVal value As Double)
            nudTimeDifference.Value = Math.Max(nudTimeDifference.Minimum, Math.Min(nudTimeDifference.Maximum, CDec(value / 60)))
        End Set
    End Property

    ''' <summary>
    ''' True when the name holds only letters, numbers, spaces, hyphens and underscores, the names
    ''' the validate-names preference allows.
    ''' </summary>
    Public Shared Function IsValidDeviceName(ByVal Name As String) As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(Name, "^[A-Za-z0-9 _-]*$")
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If My.Settings.chkValidateDeviceNames And Not IsValidDeviceName(txtDeviceName.Text) Then
            MsgBox("A device name can hold only letters, numbers, spaces, hyphens and underscores.", MsgBoxStyle.Exclamation)
            txtDeviceName.Select()
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

End Class
