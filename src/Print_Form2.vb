''' <summary>
''' Report preview window: callers hand a report to CrystalReportViewer1.ReportSource, add the report's
''' name to the caption and Show it.
''' </summary>
Public Class Print_Form2

End Class
