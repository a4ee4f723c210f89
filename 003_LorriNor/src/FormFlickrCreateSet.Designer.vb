<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFlickrCreateSet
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
        Me.lblSetName = New System.Windows.Forms.Label
        Me.txtSetName = New System.Windows.Forms.TextBox
        Me.lblSetDescription = New System.Windows.Forms.Label
        Me.txtSetDescription = New System.Windows.Forms.TextBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSetName
        '
        Me.lblSetName.AutoSize = True
        Me.lblSetName.Location = New System.Drawing.Point(12, 15)
        Me.lblSetName.Name = "lblSetName"
        Me.lblSetName.TabIndex = 0
        Me.lblSetName.Text = "Set name:"
        '
        'txtSetName
        '
        Me.txtSetName.Location = New System.Drawing.Point(90, 12)
        Me.txtSetName.Name = "txtSetName"
        Me.txtSetName.Size = New System.Drawing.Size(262, 20)
        Me.txtSetName.TabIndex = 1
        '
        'lblSetDescription
        '
        Me.lblSetDescription.AutoSize = True
        Me.lblSetDescription.Location = New System.Drawing.Point(12, 41)
        Me.lblSetDescription.Name = "lblSetDescription"
        Me.lblSetDescription.TabIndex = 2
        Me.lblSetDescription.Text = "Description:"
        '
        'txtSetDescription
        '
        Me.txtSetDescription.Location = New System.Drawing.Point(90, 38)
        Me.txtSetDescription.Multiline = True
        Me.txtSetDescription.Name = "txtSetDescription"
        Me.txtSetDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSetDescription.Size = New System.Drawing.Size(262, 80)
        Me.txtSetDescription.TabIndex = 3
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(196, 127)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(277, 127)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "Cancel"
        '
        'FormFlickrCreateSet
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(364, 162)
        Me.Controls.Add(Me.lblSetName)
        Me.Controls.Add(Me.txtSetName)
        Me.Controls.Add(Me.lblSetDescription)
        Me.Controls.Add(Me.txtSetDescription)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormFlickrCreateSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create a Flickr Set"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSetName As System.Windows.Forms.Label
    Friend WithEvents txtSetName As System.Windows.Forms.TextBox
    Friend WithEvents lblSetDescription As System.Windows.Forms.Label
    Friend WithEvents txtSetDescription As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
