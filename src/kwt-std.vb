Imports CrystalDecisions.CrystalReports.Engine

''' <summary>The typed class of the kwt-std.rpt layout.</summary>
Public Class kwt_std
    Inherits ReportClass
End Class
