<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPhotoSyncCameraTime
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPhotoSyncCameraTime))
        Me.CheckForDevice = New System.ComponentModel.BackgroundWorker
        Me.tmrDeviceCheck = New System.Windows.Forms.Timer(Me.components)
        Me.tblSyncCameraTime = New System.Windows.Forms.TableLayoutPanel
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.grpTrackstickTime = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblTrackstickTime = New System.Windows.Forms.Label
        Me.tblSyncInstructions = New System.Windows.Forms.TableLayoutPanel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tblSyncCameraTime.SuspendLayout()
        Me.grpTrackstickTime.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tblSyncInstructions.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckForDevice
        '
        Me.CheckForDevice.WorkerReportsProgress = True
        '
        'tmrDeviceCheck
        '
        Me.tmrDeviceCheck.Interval = 1000
        '
        'tblSyncCameraTime
        '
        Me.tblSyncCameraTime.AutoSize = True
        Me.tblSyncCameraTime.ColumnCount = 1
        Me.tblSyncCameraTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSyncCameraTime.Controls.Add(Me.lblInstructions, 0, 1)
        Me.tblSyncCameraTime.Controls.Add(Me.grpTrackstickTime, 0, 0)
        Me.tblSyncCameraTime.Controls.Add(Me.tblSyncInstructions, 0, 2)
        Me.tblSyncCameraTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblSyncCameraTime.Location = New System.Drawing.Point(0, 0)
        Me.tblSyncCameraTime.Name = "tblSyncCameraTime"
        Me.tblSyncCameraTime.RowCount = 3
        Me.tblSyncCameraTime.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblSyncCameraTime.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblSyncCameraTime.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblSyncCameraTime.Size = New System.Drawing.Size(503, 239)
        Me.tblSyncCameraTime.TabIndex = 2
        '
        'lblInstructions
        '
        Me.lblInstructions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInstructions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstructions.Location = New System.Drawing.Point(3, 95)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Padding = New System.Windows.Forms.Padding(6)
        Me.lblInstructions.Size = New System.Drawing.Size(497, 60)
        Me.lblInstructions.TabIndex = 2
        Me.lblInstructions.Text = "Turn on a Trackstick and plug it into a USB port to see its current time"
        '
        'grpTrackstickTime
        '
        Me.grpTrackstickTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTrackstickTime.Controls.Add(Me.TableLayoutPanel1)
        Me.grpTrackstickTime.Location = New System.Drawing.Point(9, 9)
        Me.grpTrackstickTime.Margin = New System.Windows.Forms.Padding(9)
        Me.grpTrackstickTime.Name = "grpTrackstickTime"
        Me.grpTrackstickTime.Size = New System.Drawing.Size(485, 77)
        Me.grpTrackstickTime.TabIndex = 1
        Me.grpTrackstickTime.TabStop = False
        Me.grpTrackstickTime.Text = "Trackstick Time"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblTrackstickTime, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(479, 58)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblTrackstickTime
        '
        Me.lblTrackstickTime.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTrackstickTime.AutoSize = True
        Me.lblTrackstickTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackstickTime.Location = New System.Drawing.Point(105, 13)
        Me.lblTrackstickTime.Name = "lblTrackstickTime"
        Me.lblTrackstickTime.Size = New System.Drawing.Size(268, 31)
        Me.lblTrackstickTime.TabIndex = 0
        Me.lblTrackstickTime.Text = "No device connected"
        '
        'tblSyncInstructions
        '
        Me.tblSyncInstructions.AutoSize = True
        Me.tblSyncInstructions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblSyncInstructions.ColumnCount = 2
        Me.tblSyncInstructions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblSyncInstructions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSyncInstructions.Controls.Add(Me.Label5, 1, 2)
        Me.tblSyncInstructions.Controls.Add(Me.Label4, 0, 2)
        Me.tblSyncInstructions.Controls.Add(Me.Label3, 0, 1)
        Me.tblSyncInstructions.Controls.Add(Me.Label2, 1, 0)
        Me.tblSyncInstructions.Controls.Add(Me.Label1, 0, 0)
        Me.tblSyncInstructions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblSyncInstructions.Location = New System.Drawing.Point(3, 158)
        Me.tblSyncInstructions.Name = "tblSyncInstructions"
        Me.tblSyncInstructions.RowCount = 3
        Me.tblSyncInstructions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblSyncInstructions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblSyncInstructions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblSyncInstructions.Size = New System.Drawing.Size(497, 133)
        Me.tblSyncInstructions.TabIndex = 3
        Me.tblSyncInstructions.Visible = False
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(35, 63)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.Label5.Size = New System.Drawing.Size(459, 64)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Wait for the current Trackstick time to catch up to your camera's clock and set y" & _
            "our camera's clock when they match."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 63)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(26, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "2."
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(35, 23)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.Label3.Size = New System.Drawing.Size(459, 34)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Configure your camera's clock one minute ahead of the current Trackstick time, bu" & _
            "t do not set it."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 23)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(26, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "1."
        '
        'Label1
        '
        Me.tblSyncInstructions.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(491, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "To synchronize your camera's clock:"
        '
        'FormPhotoSyncCameraTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(503, 239)
        Me.Controls.Add(Me.tblSyncCameraTime)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPhotoSyncCameraTime"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Synchronize Camera Clock"
        Me.tblSyncCameraTime.ResumeLayout(False)
        Me.tblSyncCameraTime.PerformLayout()
        Me.grpTrackstickTime.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tblSyncInstructions.ResumeLayout(False)
        Me.tblSyncInstructions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckForDevice As System.ComponentModel.BackgroundWorker
    Friend WithEvents tmrDeviceCheck As System.Windows.Forms.Timer
    Friend WithEvents tblSyncCameraTime As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents grpTrackstickTime As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTrackstickTime As System.Windows.Forms.Label
    Friend WithEvents tblSyncInstructions As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
