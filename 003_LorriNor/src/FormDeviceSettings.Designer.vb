<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDeviceSettings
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
        Me.tblSettings = New System.Windows.Forms.TableLayoutPanel
        Me.lblDeviceName = New System.Windows.Forms.Label
        Me.txtDeviceName = New System.Windows.Forms.TextBox
        Me.lblTimeDifference = New System.Windows.Forms.Label
        Me.nudTimeDifference = New System.Windows.Forms.NumericUpDown
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.tblSettings.SuspendLayout()
        CType(Me.nudTimeDifference, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblSettings
        '
        Me.tblSettings.AutoSize = True
        Me.tblSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblSettings.ColumnCount = 2
        Me.tblSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblSettings.Controls.Add(Me.lblDeviceName, 0, 0)
        Me.tblSettings.Controls.Add(Me.txtDeviceName, 1, 0)
        Me.tblSettings.Controls.Add(Me.lblTimeDifference, 0, 1)
        Me.tblSettings.Controls.Add(Me.nudTimeDifference, 1, 1)
        Me.tblSettings.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.tblSettings.Location = New System.Drawing.Point(12, 12)
        Me.tblSettings.Name = "tblSettings"
        Me.tblSettings.RowCount = 3
        Me.tblSettings.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblSettings.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblSettings.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblSettings.Size = New System.Drawing.Size(386, 98)
        Me.tblSettings.TabIndex = 0
        '
        'lblDeviceName
        '
        Me.lblDeviceName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDeviceName.AutoSize = True
        Me.lblDeviceName.Location = New System.Drawing.Point(3, 7)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(67, 13)
        Me.lblDeviceName.TabIndex = 0
        Me.lblDeviceName.Text = "Device &name"
        '
        'txtDeviceName
        '
        Me.txtDeviceName.Location = New System.Drawing.Point(193, 3)
        Me.txtDeviceName.Name = "txtDeviceName"
        Me.txtDeviceName.Size = New System.Drawing.Size(190, 20)
        Me.txtDeviceName.TabIndex = 1
        '
        'lblTimeDifference
        '
        Me.lblTimeDifference.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTimeDifference.AutoSize = True
        Me.lblTimeDifference.Location = New System.Drawing.Point(3, 33)
        Me.lblTimeDifference.Name = "lblTimeDifference"
        Me.lblTimeDifference.Size = New System.Drawing.Size(184, 13)
        Me.lblTimeDifference.TabIndex = 2
        Me.lblTimeDifference.Text = "&Time difference (hours from GMT)"
        '
        'nudTimeDifference
        '
        Me.nudTimeDifference.DecimalPlaces = 2
        Me.nudTimeDifference.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudTimeDifference.Location = New System.Drawing.Point(193, 29)
        Me.nudTimeDifference.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.nudTimeDifference.Minimum = New Decimal(New Integer() {12, 0, 0, -2147483648})
        Me.nudTimeDifference.Name = "nudTimeDifference"
        Me.nudTimeDifference.Size = New System.Drawing.Size(70, 20)
        Me.nudTimeDifference.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.tblSettings.SetColumnSpan(Me.TableLayoutPanel1, 2)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(237, 62)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 7, 0, 0)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 33)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.OK_Button.Location = New System.Drawing.Point(3, 10)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "&OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 10)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "&Cancel"
        '
        'FormDeviceSettings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(410, 122)
        Me.Controls.Add(Me.tblSettings)
        Me.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDeviceSettings"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 12, 12)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trackstick Settings"
        Me.tblSettings.ResumeLayout(False)
        Me.tblSettings.PerformLayout()
        CType(Me.nudTimeDifference, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tblSettings As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents txtDeviceName As System.Windows.Forms.TextBox
    Friend WithEvents lblTimeDifference As System.Windows.Forms.Label
    Friend WithEvents nudTimeDifference As System.Windows.Forms.NumericUpDown
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
