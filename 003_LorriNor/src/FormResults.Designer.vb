<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormResults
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
        Me.lblResultsSummary = New System.Windows.Forms.Label
        Me.txtResultDetails = New System.Windows.Forms.TextBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblResultsSummary
        '
        Me.lblResultsSummary.Location = New System.Drawing.Point(12, 12)
        Me.lblResultsSummary.Name = "lblResultsSummary"
        Me.lblResultsSummary.Size = New System.Drawing.Size(460, 20)
        Me.lblResultsSummary.TabIndex = 0
        '
        'txtResultDetails
        '
        Me.txtResultDetails.Location = New System.Drawing.Point(12, 36)
        Me.txtResultDetails.Multiline = True
        Me.txtResultDetails.Name = "txtResultDetails"
        Me.txtResultDetails.ReadOnly = True
        Me.txtResultDetails.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtResultDetails.Size = New System.Drawing.Size(460, 200)
        Me.txtResultDetails.TabIndex = 1
        Me.txtResultDetails.WordWrap = False
        '
        'OK_Button
        '
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(397, 245)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "OK"
        '
        'FormResults
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New System.Drawing.Size(484, 280)
        Me.Controls.Add(Me.lblResultsSummary)
        Me.Controls.Add(Me.txtResultDetails)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormResults"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LorriNor"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblResultsSummary As System.Windows.Forms.Label
    Friend WithEvents txtResultDetails As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button

End Class
