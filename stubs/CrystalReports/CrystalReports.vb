' Stand-in for Crystal Reports, a report renderer that can't be had here and is not rebuilt: the
' calls the program makes run, and the viewer shows the rows and parameter values a layout is
' given instead of drawing the .rpt layout, which is not read.
Namespace CrystalReports.Engine
    Public Class ReportDocument
        Inherits ComponentModel.Component

        Friend FileName As String
        Friend Data As DataSet
        Friend ReadOnly Parameters As New Dictionary(Of String, Object)

        Public Sub Load(ByVal filename As String)
            Me.FileName = filename
        End Sub

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            Data = dataSet
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            Parameters(name) = val
        End Sub

        ''' <summary>Lets go of the layout, its data and its parameter values.</summary>
        Public Sub Close()
            FileName = Nothing
            Data = Nothing
            Parameters.Clear()
        End Sub
    End Class

    Public Class ReportClass
        Inherits ReportDocument
    End Class
End Namespace

Namespace Windows.Forms
    Public Enum ToolPanelViewType
        None
    End Enum

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly header As New Label With {.Dock = DockStyle.Top, .AutoSize = True}
        Private ReadOnly grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
        Private source As Object

        Public Sub New()
            Controls.Add(grid)
            Controls.Add(header)
        End Sub

        Public Property ActiveViewIndex As Integer
        Public Property EnableDrillDown As Boolean
        Public Property ShowParameterPanelButton As Boolean
        Public Property ToolPanelView As ToolPanelViewType

        Public Property ReportSource As Object
            Get
                Return source
            End Get
            Set(value As Object)
                source = value
                Dim report As CrystalReports.Engine.ReportDocument = TryCast(value, CrystalReports.Engine.ReportDocument)
                If report Is Nothing Then Return
                header.Text = report.FileName & String.Concat(report.Parameters.Select(Function(p) Environment.NewLine & p.Key & ": " & Convert.ToString(p.Value)))
                grid.DataSource = report.Data
                grid.DataMember = If(report.Data Is Nothing OrElse report.Data.Tables.Count = 0, "", report.Data.Tables(0).TableName)
            End Set
        End Property
    End Class
End Namespace
