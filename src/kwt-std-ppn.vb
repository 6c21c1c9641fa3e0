Imports CrystalDecisions.CrystalReports.Engine

''' <summary>The typed class of the kwt-std-ppn.rpt layout.</summary>
Public Class kwt_std_ppn
    Inherits ReportClass
End Class
