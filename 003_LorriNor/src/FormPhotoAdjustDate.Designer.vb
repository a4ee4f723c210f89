<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPhotoAdjustDate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.optOffSetAllDates = New System.Windows.Forms.RadioButton
        Me.tblOffset = New System.Windows.Forms.FlowLayoutPanel
        Me.optAdd = New System.Windows.Forms.RadioButton
        Me.optSubtract = New System.Windows.Forms.RadioButton
        Me.nudHours = New System.Windows.Forms.NumericUpDown
        Me.lblHours = New System.Windows.Forms.Label
        Me.nudMinutes = New System.Windows.Forms.NumericUpDown
        Me.lblMinutes = New System.Windows.Forms.Label
        Me.nudSeconds = New System.Windows.Forms.NumericUpDown
        Me.lblSeconds = New System.Windows.Forms.Label
        Me.optSetAllDates = New System.Windows.Forms.RadioButton
        Me.tblSetDate = New System.Windows.Forms.FlowLayoutPanel
        Me.DateTimePickerDate = New System.Windows.Forms.DateTimePicker
        Me.DateTimePickerTime = New System.Windows.Forms.DateTimePicker
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.tblOffset.SuspendLayout()
        Me.tblSetDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'optOffSetAllDates
        '
        Me.optOffSetAllDates.AutoSize = True
        Me.optOffSetAllDates.Checked = True
        Me.optOffSetAllDates.Location = New System.Drawing.Point(12, 12)
        Me.optOffSetAllDates.Name = "optOffSetAllDates"
        Me.optOffSetAllDates.Text = "Shift all photo dates and times by"
        '
        'tblOffset
        '
        Me.tblOffset.Controls.AddRange(New System.Windows.Forms.Control() {Me.optAdd, Me.optSubtract, Me.nudHours, Me.lblHours, Me.nudMinutes, Me.lblMinutes, Me.nudSeconds, Me.lblSeconds})
        Me.tblOffset.Location = New System.Drawing.Point(30, 36)
        Me.tblOffset.Name = "tblOffset"
        Me.tblOffset.Size = New System.Drawing.Size(420, 60)
        Me.optAdd.AutoSize = True
        Me.optAdd.Checked = True
        Me.optAdd.Name = "optAdd"
        Me.optAdd.Text = "Add"
        Me.optSubtract.AutoSize = True
        Me.optSubtract.Name = "optSubtract"
        Me.optSubtract.Text = "Subtract"
        Me.nudHours.Maximum = New Decimal(New Integer() {8760, 0, 0, 0})
        Me.nudHours.Name = "nudHours"
        Me.nudHours.Size = New System.Drawing.Size(60, 20)
        Me.lblHours.AutoSize = True
        Me.lblHours.Name = "lblHours"
        Me.lblHours.Text = "hours"
        Me.nudMinutes.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudMinutes.Name = "nudMinutes"
        Me.nudMinutes.Size = New System.Drawing.Size(45, 20)
        Me.lblMinutes.AutoSize = True
        Me.lblMinutes.Name = "lblMinutes"
        Me.lblMinutes.Text = "minutes"
        Me.nudSeconds.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudSeconds.Name = "nudSeconds"
        Me.nudSeconds.Size = New System.Drawing.Size(45, 20)
        Me.lblSeconds.AutoSize = True
        Me.lblSeconds.Name = "lblSeconds"
        Me.lblSeconds.Text = "seconds"
        '
        'optSetAllDates
        '
        Me.optSetAllDates.AutoSize = True
        Me.optSetAllDates.Location = New System.Drawing.Point(12, 104)
        Me.optSetAllDates.Name = "optSetAllDates"
        Me.optSetAllDates.Text = "Set all photo dates and times to"
        '
        'tblSetDate
        '
        Me.tblSetDate.Controls.AddRange(New System.Windows.Forms.Control() {Me.DateTimePickerDate, Me.DateTimePickerTime})
        Me.tblSetDate.Enabled = False
        Me.tblSetDate.Location = New System.Drawing.Point(30, 128)
        Me.tblSetDate.Name = "tblSetDate"
        Me.tblSetDate.Size = New System.Drawing.Size(420, 30)
        Me.DateTimePickerDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerDate.Name = "DateTimePickerDate"
        Me.DateTimePickerDate.Size = New System.Drawing.Size(120, 20)
        Me.DateTimePickerTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePickerTime.Name = "DateTimePickerTime"
        Me.DateTimePickerTime.ShowUpDown = True
        Me.DateTimePickerTime.Size = New System.Drawing.Size(120, 20)
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(294, 172)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "&OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(375, 172)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "&Cancel"
        '
        'FormPhotoAdjustDate
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(464, 207)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.optOffSetAllDates, Me.tblOffset, Me.optSetAllDates, Me.tblSetDate, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPhotoAdjustDate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Adjust All Photo Dates/Times"
        Me.tblOffset.ResumeLayout(False)
        Me.tblOffset.PerformLayout()
        Me.tblSetDate.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents optOffSetAllDates As System.Windows.Forms.RadioButton
    Friend WithEvents tblOffset As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents optAdd As System.Windows.Forms.RadioButton
    Friend WithEvents optSubtract As System.Windows.Forms.RadioButton
    Friend WithEvents nudHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHours As System.Windows.Forms.Label
    Friend WithEvents nudMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMinutes As System.Windows.Forms.Label
    Friend WithEvents nudSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSeconds As System.Windows.Forms.Label
    Friend WithEvents optSetAllDates As System.Windows.Forms.RadioButton
    Friend WithEvents tblSetDate As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents DateTimePickerDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
