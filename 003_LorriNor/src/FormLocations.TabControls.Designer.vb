Partial Class FormLocations
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgvDates As System.Windows.Forms.DataGridView
    Friend WithEvents lblDates As System.Windows.Forms.Label

    Friend WithEvents LoadRoutesTables As System.ComponentModel.BackgroundWorker
    Friend WithEvents LoadDatesTables As System.ComponentModel.BackgroundWorker

    Friend WithEvents tpgProperties As System.Windows.Forms.TabPage
    Friend WithEvents pnlProperties As System.Windows.Forms.Panel
    Friend WithEvents tblProperties As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDownloadedValue As System.Windows.Forms.Label
    Friend WithEvents lblCreatedByValue As System.Windows.Forms.Label
    Friend WithEvents lblDeviceTypeValue As System.Windows.Forms.Label
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents lblDeviceType As System.Windows.Forms.Label
    Friend WithEvents lblCreatedBy As System.Windows.Forms.Label
    Friend WithEvents lblDownloaded As System.Windows.Forms.Label
    Friend WithEvents lblDeviceNameValue As System.Windows.Forms.Label
    Friend WithEvents pnlRouteThreshold As System.Windows.Forms.Panel
    Friend WithEvents btnReloadRoutes As System.Windows.Forms.Button
    Friend WithEvents lblRoutesDesc As System.Windows.Forms.Label
    Friend WithEvents lblRouteThresholdMin As System.Windows.Forms.Label
    Friend WithEvents lblMaxRouteThreshold As System.Windows.Forms.Label
    Friend WithEvents lblRouteThreshold As System.Windows.Forms.Label
    Friend WithEvents lblMinSensitivity As System.Windows.Forms.Label
    Friend WithEvents trbarRouteThreshold As System.Windows.Forms.TrackBar
    Friend WithEvents FlowLayoutPanelDesc As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents optRecordNumGTandLT As System.Windows.Forms.RadioButton
    Friend WithEvents StatusStripSummary As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusStripSummaryLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStripPowerInterruptedLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents optGreaterThanOrLessThan As System.Windows.Forms.RadioButton
    Friend WithEvents cboGreaterThanOrLessThan As System.Windows.Forms.ComboBox
    Friend WithEvents nudGreaterThanOrLessThan As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblGreaterThanOrLessThan As System.Windows.Forms.Label
    Friend WithEvents optGreaterThanAndLessThan As System.Windows.Forms.RadioButton
    Friend WithEvents cboGreaterThan As System.Windows.Forms.ComboBox
    Friend WithEvents nudGreaterThan As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLessThan As System.Windows.Forms.Label
    Friend WithEvents cboLessThan As System.Windows.Forms.ComboBox
    Friend WithEvents nudLessThan As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblGreaterThan As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cboRecordNumGtorLT As System.Windows.Forms.ComboBox
    Friend WithEvents nudRecordNumGtorLT As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboRecordNumGT As System.Windows.Forms.ComboBox
    Friend WithEvents nudRecordNumGT As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboRecordNumLT As System.Windows.Forms.ComboBox
    Friend WithEvents nudRecordNumLT As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboTempGTorLT As System.Windows.Forms.ComboBox
    Friend WithEvents nudTempGTorLT As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTempGTorLT As System.Windows.Forms.Label
End Class
