' Declares the controls of a preferences dialog and how the form disposes of them. The settings
' cover account selection, photo resizing and embedding in KMZ, startup prompts, download naming,
' location and behaviour, watermark placement and photo time handling. Each control is a Friend
' WithEvents field, so other code in the assembly can read its state and attach handlers through
' Handles clauses. Dispose frees the designer's component container before the base form releases
' its own resources.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPreferences
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's cleanup runs even if disposing the
        ' component container throws.
        Try
            ' Managed components are released only on an explicit Dispose call. During
            ' finalization disposing is False, and a container that is still Nothing is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The same disposing flag is passed on, so the base Form releases its handle and child
            ' controls in the same mode as this call.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new control to a WithEvents field detaches Handles-bound handlers from the old
    ''' control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents FlowLayoutPanelFlickrUser As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblFlickrUser As System.Windows.Forms.Label
    Friend WithEvents cboFlickrUsr As System.Windows.Forms.ComboBox
    Friend WithEvents btnRemoveUser As System.Windows.Forms.Button
    Friend WithEvents btnAddNewUser As System.Windows.Forms.Button
    Friend WithEvents lblAccountStatus As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanelResize As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblResize As System.Windows.Forms.Label
    Friend WithEvents lblPixels As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons exclude each other only among siblings in the same parent container, so moving
    ''' one into another panel changes which options it switches off.
    ''' </summary>
    Friend WithEvents optDontSavePhotosInKMZ As System.Windows.Forms.RadioButton
    Friend WithEvents optSavePhotosInKMZ As System.Windows.Forms.RadioButton
    Friend WithEvents chkShowSplashScreen As System.Windows.Forms.CheckBox
    Friend WithEvents chkPromptForDeviceName As System.Windows.Forms.CheckBox
    Friend WithEvents grpDownloading As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanelDefaultDownloadFileName As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
    Friend WithEvents optDownloadDate As System.Windows.Forms.RadioButton
    Friend WithEvents optDeviceNameDownloadDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboDefaultDownloadFileType As System.Windows.Forms.ComboBox
    Friend WithEvents grpDefaultDirectory As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblDownloads As System.Windows.Forms.Label
    Friend WithEvents txtDefaultDirectory As System.Windows.Forms.TextBox
    Friend WithEvents chkSaveDeviceNameSubdirectory As System.Windows.Forms.CheckBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents optDoNotDownload As System.Windows.Forms.RadioButton
    Friend WithEvents optPromptForDownload As System.Windows.Forms.RadioButton
    Friend WithEvents optAutoDownload As System.Windows.Forms.RadioButton
    Friend WithEvents lblKTS As System.Windows.Forms.Label
    Friend WithEvents optKTS As System.Windows.Forms.RadioButton
    Friend WithEvents grpTrackstickWatermark As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents optDoNotWatermark As System.Windows.Forms.RadioButton
    Friend WithEvents optWatermarkLogoTopLeft As System.Windows.Forms.RadioButton
    Friend WithEvents optWatermarkLogoTopRight As System.Windows.Forms.RadioButton
    Friend WithEvents optWatermarkLogoBottomLeft As System.Windows.Forms.RadioButton
    Friend WithEvents optWatermarkLogoBottomRight As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Each check box is an independent on/off setting, so its Checked value is read on its own
    ''' rather than as part of a group.
    ''' </summary>
    Friend WithEvents chkEraseMemoryAfterDownload As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseThumbnailsAsPhotoIcons As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoAdjustDaylightSavings As System.Windows.Forms.CheckBox
    Friend WithEvents chkSetImgDirection As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chkPromptForTimeZoneWhenDownloading As System.Windows.Forms.CheckBox
End Class
