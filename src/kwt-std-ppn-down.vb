Imports CrystalDecisions.CrystalReports.Engine

''' <summary>The typed class of the kwt-std-ppn-down.rpt layout.</summary>
Public Class kwt_std_ppn_down
    Inherits ReportClass
End Class
