<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PictureFilmstrip
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.FilmstripPanel = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'FilmstripPanel
        '
        Me.FilmstripPanel.AutoScroll = True
        Me.FilmstripPanel.BackColor = System.Drawing.Color.White
        Me.FilmstripPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilmstripPanel.Location = New System.Drawing.Point(0, 0)
        Me.FilmstripPanel.Name = "FilmstripPanel"
        Me.FilmstripPanel.Size = New System.Drawing.Size(150, 150)
        Me.FilmstripPanel.TabIndex = 0
        '
        'PictureFilmstrip
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FilmstripPanel)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "PictureFilmstrip"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FilmstripPanel As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
