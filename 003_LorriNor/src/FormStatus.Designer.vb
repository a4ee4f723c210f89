<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormStatus
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tblDescriptions As System.Windows.Forms.TableLayoutPanel
    Public WithEvents lblDescription2 As System.Windows.Forms.Label
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents lblDescription2_2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents sprgProgress As SmoothProgressBar.SmoothProgressBar
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormStatus))
        Me.sprgProgress = New SmoothProgressBar.SmoothProgressBar()
        Me.tblDescriptions = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDescription2_2 = New System.Windows.Forms.Label()
        Me.lblDescription2 = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tblDescriptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'sprgProgress
        '
        Me.sprgProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprgProgress.BackColor = System.Drawing.Color.Gainsboro
        Me.tblDescriptions.SetColumnSpan(Me.sprgProgress, 2)
        Me.sprgProgress.Location = New System.Drawing.Point(13, 59)
        Me.sprgProgress.Maximum = 100
        Me.sprgProgress.Minimum = 0
        Me.sprgProgress.Name = "sprgProgress"
        Me.sprgProgress.ProgressBarColor = System.Drawing.Color.SteelBlue
        Me.sprgProgress.Size = New System.Drawing.Size(360, 25)
        Me.sprgProgress.TabIndex = 32
        Me.sprgProgress.Value = 75
        '
        'tblDescriptions
        '
        Me.tblDescriptions.AutoSize = True
        Me.tblDescriptions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblDescriptions.ColumnCount = 2
        Me.tblDescriptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDescriptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDescriptions.Controls.Add(Me.lblDescription2_2, 1, 1)
        Me.tblDescriptions.Controls.Add(Me.sprgProgress, 0, 2)
        Me.tblDescriptions.Controls.Add(Me.lblDescription2, 0, 1)
        Me.tblDescriptions.Controls.Add(Me.lblDescription, 0, 0)
        Me.tblDescriptions.Controls.Add(Me.btnCancel, 1, 3)
        Me.tblDescriptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblDescriptions.Location = New System.Drawing.Point(0, 0)
        Me.tblDescriptions.Name = "tblDescriptions"
        Me.tblDescriptions.Padding = New System.Windows.Forms.Padding(10)
        Me.tblDescriptions.RowCount = 4
        Me.tblDescriptions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDescriptions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDescriptions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDescriptions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDescriptions.Size = New System.Drawing.Size(386, 121)
        Me.tblDescriptions.TabIndex = 33
        '
        'lblDescription2_2
        '
        Me.lblDescription2_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription2_2.AutoSize = True
        Me.lblDescription2_2.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription2_2.Location = New System.Drawing.Point(314, 33)
        Me.lblDescription2_2.Name = "lblDescription2_2"
        Me.lblDescription2_2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.lblDescription2_2.Size = New System.Drawing.Size(59, 23)
        Me.lblDescription2_2.TabIndex = 33
        Me.lblDescription2_2.Text = "description"
        '
        'lblDescription2
        '
        Me.lblDescription2.AutoSize = True
        Me.lblDescription2.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription2.Location = New System.Drawing.Point(13, 33)
        Me.lblDescription2.Name = "lblDescription2"
        Me.lblDescription2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.lblDescription2.Size = New System.Drawing.Size(59, 23)
        Me.lblDescription2.TabIndex = 3
        Me.lblDescription2.Text = "description"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.tblDescriptions.SetColumnSpan(Me.lblDescription, 2)
        Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(13, 10)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.lblDescription.Size = New System.Drawing.Size(59, 23)
        Me.lblDescription.TabIndex = 2
        Me.lblDescription.Text = "description"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoSize = True
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 7.333333!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(306, 90)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 24)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Visible = False
        '
        'FormStatus
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(386, 121)
        Me.ControlBox = False
        Me.Controls.Add(Me.tblDescriptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormStatus"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LorriNor"
        Me.tblDescriptions.ResumeLayout(False)
        Me.tblDescriptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
