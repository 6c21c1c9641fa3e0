Imports CrystalDecisions.CrystalReports.Engine

''' <summary>The typed class of the kwt-std-summary.rpt layout.</summary>
Public Class kwt_std_summary
    Inherits ReportClass
End Class
