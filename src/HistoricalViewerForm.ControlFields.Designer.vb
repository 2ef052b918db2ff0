Partial Class HistoricalViewerForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents dtpStartDate As DateTimePicker
    Friend WithEvents lblEnd As Label
    Friend WithEvents dtpEndDate As DateTimePicker
    Friend WithEvents lblSession As Label
    Friend WithEvents lstSessions As ListBox
    Friend WithEvents btnFilterSessions As Button
    Friend WithEvents btnManageSessions As Button
    Friend WithEvents lblFilterStatus As Label
    Friend WithEvents lblFrequency As Label
    Friend WithEvents cboFrequency As ComboBox
    Friend WithEvents lblSeries As Label
    Friend WithEvents chkListSeries As CheckedListBox
    Friend WithEvents btnSelectAll As Button
    Friend WithEvents btnDeselectAll As Button
    Friend WithEvents btnLoadData As Button
    Friend WithEvents btnExport As Button
    Friend WithEvents btnExportPDF As Button
    Friend WithEvents btnChartSettings As Button
    Friend WithEvents lblSettingsHint As Label
    Friend WithEvents legend As Label
    Friend WithEvents chkTrendRunsOnly As CheckBox
    Friend WithEvents btnLoadIntoLiveChart As Button
    Friend WithEvents btnCompareTrends As Button
    Friend WithEvents btnAnalyticsReport As Button

    ' TabControl for Chart and Analytics tabs
    Friend WithEvents tabMain As TabControl
    Friend WithEvents tabChart As TabPage
    Friend WithEvents tabAnalytics As TabPage

    ' Main layout panels
    Friend WithEvents pnlChartArea As Panel
    Friend WithEvents pnlViewportArea As Panel
    Friend WithEvents lblChartPlaceholder As Label
    Friend WithEvents lblViewportPlaceholder As Label

    Friend WithEvents pnlChartLegend As FlowLayoutPanel
    Friend WithEvents btnZoomIn As Button
    Friend WithEvents btnZoomOut As Button
    Friend WithEvents btnResetZoom As Button
    Friend WithEvents lblRecordCount As Label
    Friend WithEvents lblMousePos As Label
    Friend WithEvents lblInstructions As Label
    Friend WithEvents lblWarning As Label

    Friend WithEvents pnlAnalyticsSummary As Panel
    Friend WithEvents lblAnalyticsTitle As Label
    Friend WithEvents lblAnalyticsSessionInfo As Label
    Friend WithEvents pnlMetricCards As FlowLayoutPanel
    Friend WithEvents dgvZoneMetrics As DataGridView
    Friend WithEvents lblZoneMetricsHeader As Label
    Friend WithEvents lblStepMetricsHeader As Label
    Friend WithEvents dgvStepMetrics As DataGridView
    Friend WithEvents pnlAnalyticsFooter As Panel
    Friend WithEvents lblAnalyticsWarnings As Label
    Friend WithEvents btnExportAnalyticsCSV As Button
    Friend WithEvents btnRunAnalytics As Button
    Friend WithEvents ImportBtn As Button
End Class
