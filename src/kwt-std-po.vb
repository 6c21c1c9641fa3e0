Imports CrystalDecisions.CrystalReports.Engine

''' <summary>The typed class of the kwt-std-po.rpt layout.</summary>
Public Class kwt_std_po
    Inherits ReportClass
End Class
