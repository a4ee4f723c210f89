<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTimeZone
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tblDisplayTime = New System.Windows.Forms.TableLayoutPanel
        Me.lblAsRecorded = New System.Windows.Forms.Label
        Me.optAsRecorded = New System.Windows.Forms.RadioButton
        Me.optSpecificTimeZone = New System.Windows.Forms.RadioButton
        Me.lblSpecificTimeZone = New System.Windows.Forms.Label
        Me.lblTimeZoneDesc = New System.Windows.Forms.Label
        Me.cboTimeZone = New System.Windows.Forms.ComboBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.lblSaveTimeZone = New System.Windows.Forms.Label
        Me.chkAutoAdjustDaylightSavings = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.chkDoNotAskAgain = New System.Windows.Forms.CheckBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.tblDisplayTime.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblDisplayTime
        '
        Me.tblDisplayTime.AutoSize = True
        Me.tblDisplayTime.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblDisplayTime.ColumnCount = 3
        Me.tblDisplayTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblDisplayTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblDisplayTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblDisplayTime.Controls.Add(Me.lblAsRecorded, 0, 1)
        Me.tblDisplayTime.Controls.Add(Me.optAsRecorded, 0, 0)
        Me.tblDisplayTime.Controls.Add(Me.optSpecificTimeZone, 0, 4)
        Me.tblDisplayTime.Controls.Add(Me.lblSpecificTimeZone, 0, 5)
        Me.tblDisplayTime.Controls.Add(Me.lblTimeZoneDesc, 0, 6)
        Me.tblDisplayTime.Controls.Add(Me.cboTimeZone, 1, 4)
        Me.tblDisplayTime.Location = New System.Drawing.Point(2, 25)
        Me.tblDisplayTime.Margin = New System.Windows.Forms.Padding(2)
        Me.tblDisplayTime.Name = "tblDisplayTime"
        Me.tblDisplayTime.RowCount = 7
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblDisplayTime.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblDisplayTime.Size = New System.Drawing.Size(498, 138)
        Me.tblDisplayTime.TabIndex = 7
        '
        'lblAsRecorded
        '
        Me.lblAsRecorded.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAsRecorded.AutoSize = True
        Me.tblDisplayTime.SetColumnSpan(Me.lblAsRecorded, 2)
        Me.lblAsRecorded.Location = New System.Drawing.Point(3, 21)
        Me.lblAsRecorded.Name = "lblAsRecorded"
        Me.lblAsRecorded.Padding = New System.Windows.Forms.Padding(15, 0, 0, 7)
        Me.lblAsRecorded.Size = New System.Drawing.Size(492, 20)
        Me.lblAsRecorded.TabIndex = 11
        Me.lblAsRecorded.Text = "(Select if GPS device is set to record in a specific time zone )"
        '
        'optAsRecorded
        '
        Me.optAsRecorded.AutoSize = True
        Me.optAsRecorded.Checked = True
        Me.tblDisplayTime.SetColumnSpan(Me.optAsRecorded, 3)
        Me.optAsRecorded.Location = New System.Drawing.Point(2, 2)
        Me.optAsRecorded.Margin = New System.Windows.Forms.Padding(2)
        Me.optAsRecorded.Name = "optAsRecorded"
        Me.optAsRecorded.Size = New System.Drawing.Size(83, 17)
        Me.optAsRecorded.TabIndex = 4
        Me.optAsRecorded.TabStop = True
        Me.optAsRecorded.Text = "As &recorded"
        Me.optAsRecorded.UseVisualStyleBackColor = True
        '
        'optSpecificTimeZone
        '
        Me.optSpecificTimeZone.AutoSize = True
        Me.optSpecificTimeZone.Location = New System.Drawing.Point(2, 43)
        Me.optSpecificTimeZone.Margin = New System.Windows.Forms.Padding(2)
        Me.optSpecificTimeZone.Name = "optSpecificTimeZone"
        Me.optSpecificTimeZone.Size = New System.Drawing.Size(110, 17)
        Me.optSpecificTimeZone.TabIndex = 8
        Me.optSpecificTimeZone.Text = "&Specific time zone"
        Me.optSpecificTimeZone.UseVisualStyleBackColor = True
        '
        'lblSpecificTimeZone
        '
        Me.lblSpecificTimeZone.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSpecificTimeZone.AutoSize = True
        Me.tblDisplayTime.SetColumnSpan(Me.lblSpecificTimeZone, 2)
        Me.lblSpecificTimeZone.Location = New System.Drawing.Point(3, 68)
        Me.lblSpecificTimeZone.Name = "lblSpecificTimeZone"
        Me.lblSpecificTimeZone.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.lblSpecificTimeZone.Size = New System.Drawing.Size(492, 13)
        Me.lblSpecificTimeZone.TabIndex = 10
        Me.lblSpecificTimeZone.Text = "(Select if GPS device records in GMT time zone)"
        '
        'lblTimeZoneDesc
        '
        Me.tblDisplayTime.SetColumnSpan(Me.lblTimeZoneDesc, 2)
        Me.lblTimeZoneDesc.Location = New System.Drawing.Point(18, 90)
        Me.lblTimeZoneDesc.Margin = New System.Windows.Forms.Padding(18, 9, 3, 0)
        Me.lblTimeZoneDesc.Name = "lblTimeZoneDesc"
        Me.lblTimeZoneDesc.Size = New System.Drawing.Size(477, 48)
        Me.lblTimeZoneDesc.TabIndex = 12
        '
        'cboTimeZone
        '
        Me.cboTimeZone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeZone.Enabled = False
        Me.cboTimeZone.FormattingEnabled = True
        Me.cboTimeZone.Items.AddRange(New Object() {"Pacific Time", "Mountain Time", "Central Time", "Eastern Time", "(GMT-12:00)", "(GMT-11:00)", "(GMT-10:00)", "(GMT-09:00)", "(GMT-08:00)", "(GMT-07:00)", "(GMT-06:00)", "(GMT-05:00)", "(GMT-04:30)", "(GMT-04:00)", "(GMT-03:30)", "(GMT-03:00)", "(GMT-02:00)", "(GMT-01:00)", "(GMT)", "(GMT+01:00)", "(GMT+02:00)", "(GMT+03:00)", "(GMT+04:00)", "(GMT+04:30)", "(GMT+05:00)", "(GMT+05:30)", "(GMT+06:00)", "(GMT+06:30)", "(GMT+07:00)", "(GMT+08:00)", "(GMT+09:00)", "(GMT+09:30)", "(GMT+10:00)", "(GMT+11:00)", "(GMT+12:00)", "(GMT+13:00)"})
        Me.cboTimeZone.Location = New System.Drawing.Point(117, 44)
        Me.cboTimeZone.Name = "cboTimeZone"
        Me.cboTimeZone.Size = New System.Drawing.Size(172, 21)
        Me.cboTimeZone.TabIndex = 9
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.lblSaveTimeZone)
        Me.FlowLayoutPanel1.Controls.Add(Me.tblDisplayTime)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkAutoAdjustDaylightSavings)
        Me.FlowLayoutPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(502, 254)
        Me.FlowLayoutPanel1.TabIndex = 103
        '
        'lblSaveTimeZone
        '
        Me.lblSaveTimeZone.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSaveTimeZone.AutoSize = True
        Me.lblSaveTimeZone.Location = New System.Drawing.Point(3, 0)
        Me.lblSaveTimeZone.Name = "lblSaveTimeZone"
        Me.lblSaveTimeZone.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.lblSaveTimeZone.Size = New System.Drawing.Size(496, 23)
        Me.lblSaveTimeZone.TabIndex = 104
        Me.lblSaveTimeZone.Text = "Select a time zone to save with this Trackstick (.tsf) file."
        Me.lblSaveTimeZone.Visible = False
        '
        'chkAutoAdjustDaylightSavings
        '
        Me.chkAutoAdjustDaylightSavings.AutoSize = True
        Me.chkAutoAdjustDaylightSavings.Location = New System.Drawing.Point(3, 168)
        Me.chkAutoAdjustDaylightSavings.Name = "chkAutoAdjustDaylightSavings"
        Me.chkAutoAdjustDaylightSavings.Size = New System.Drawing.Size(366, 17)
        Me.chkAutoAdjustDaylightSavings.TabIndex = 105
        Me.chkAutoAdjustDaylightSavings.Text = "Auto adjust for &daylight savings using current Windows time zone rules"
        Me.chkAutoAdjustDaylightSavings.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkDoNotAskAgain, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(178, 191)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 60)
        Me.TableLayoutPanel1.TabIndex = 106
        '
        'chkDoNotAskAgain
        '
        Me.chkDoNotAskAgain.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkDoNotAskAgain.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkDoNotAskAgain, 2)
        Me.chkDoNotAskAgain.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoNotAskAgain.Location = New System.Drawing.Point(3, 3)
        Me.chkDoNotAskAgain.Name = "chkDoNotAskAgain"
        Me.chkDoNotAskAgain.Padding = New System.Windows.Forms.Padding(0, 0, 0, 7)
        Me.chkDoNotAskAgain.Size = New System.Drawing.Size(117, 25)
        Me.chkDoNotAskAgain.TabIndex = 104
        Me.chkDoNotAskAgain.Text = "Do not ask again"
        Me.chkDoNotAskAgain.UseVisualStyleBackColor = True
        Me.chkDoNotAskAgain.Visible = False
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.OK_Button.Location = New System.Drawing.Point(3, 34)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "&OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 34)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "&Cancel"
        '
        'FormTimeZone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(521, 215)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTimeZone"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Time Zone"
        Me.tblDisplayTime.ResumeLayout(False)
        Me.tblDisplayTime.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tblDisplayTime As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAsRecorded As System.Windows.Forms.Label
    Friend WithEvents optAsRecorded As System.Windows.Forms.RadioButton
    Friend WithEvents optSpecificTimeZone As System.Windows.Forms.RadioButton
    Friend WithEvents lblSpecificTimeZone As System.Windows.Forms.Label
    Friend WithEvents lblTimeZoneDesc As System.Windows.Forms.Label
    Friend WithEvents cboTimeZone As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblSaveTimeZone As System.Windows.Forms.Label
    Friend WithEvents chkAutoAdjustDaylightSavings As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkDoNotAskAgain As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
