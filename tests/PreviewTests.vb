Imports AppProject = AC17RcptRpt.My.MyProject

Public Class PreviewTests
    Inherits ProgramTest

    ''' <summary>
    ''' Renders every receipt as ReceiptNo=PrintedCount followed by PrintedBy, in number order; a
    ''' null count or printer renders as nothing, so "R0002=3T01" means count 3 by T01.
    ''' </summary>
    Private Shared Function PrintedCounts() As String
        Return String.Join(" ", Query("SELECT ReceiptNo, PrintedCount, PrintedBy FROM ACT_Receipt ORDER BY ReceiptNo").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "=" & r(1).ToString & r(2).ToString))
    End Function

    ''' <summary>
    ''' Each row pairs a layout radio button with the report type, rpt file, final grid column and
    ''' row count it must produce; only the summary layout expects two rows.
    ''' </summary>
    <Theory>
    <InlineData("rbStandard", GetType(kwt_std), "kwt-std.rpt", "TotalAmount", 3)>
    <InlineData("rbStandardPO", GetType(kwt_std_po), "kwt-std-po.rpt", "PPNAmount", 3)>
    <InlineData("rbSummary", GetType(kwt_std_summary), "kwt-std-summary.rpt", "TotalAmount", 2)>
    <InlineData("rbPPN", GetType(kwt_std_ppn), "kwt-std-ppn.rpt", "PPNAmount", 3)>
    <InlineData("rbPPNDown", GetType(kwt_std_ppn_down), "kwt-std-ppn-down.rpt", "PPNAmount", 3)>
    Public Sub PreviewShowsTheLayoutWithTheMatchingReceiptsAndCountsEachPrint(ByVal layout As String, ByVal report As Type, ByVal file As String, ByVal lastColumn As String, ByVal rows As Integer)
        Dim form As frmSearch = OpenSearch()
        form.cmbCustomer.SelectedValue = "C001"
        CType(form.Panel7.Controls(layout), RadioButton).Checked = True
        form.btnPreview.PerformClick()

        Dim viewer = AppProject.Forms.frmReport.CRViewer
        Assert.IsType(report, viewer.ReportSource)
        ' Single throws unless the viewer holds exactly one grid, and later exactly one label.
        Dim grid As DataGridView = viewer.Controls.OfType(Of DataGridView).Single()
        Assert.Equal(rows, grid.Rows.Count)
        Assert.Equal(lastColumn, grid.Columns(grid.Columns.Count - 1).Name)
        ' Splitting on both CR and LF with empty entries removed turns a CRLF into one break; the
        ' first line must end with the rpt file name, the second names the approver.
        Dim header As String() = viewer.Controls.OfType(Of Label).Single().Text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.EndsWith(file, header(0))
        Assert.Equal("ApproverRpt: Siti Rahma", header(1))
        ' Against the seed asserted in the other test, R0001 goes from blank to 1 and R0002 from 2
        ' to 3, both stamped T01, while R0003 stays unprinted.
        Assert.Equal("R0001=1T01 R0002=3T01 R0003=", PrintedCounts())

        Dim released As Boolean = False
        ' The handler is attached before Close, since only then can it see the report source being
        ' disposed as frmReport closes.
        AddHandler CType(viewer.ReportSource, ComponentModel.Component).Disposed, Sub() released = True
        AppProject.Forms.frmReport.Close()
        Assert.True(released)
    End Sub

    <Fact>
    Public Sub PreviewWithoutALayoutOrWithoutMatchesOpensNothingAndCountsNothing()
        Dim form As frmSearch = OpenSearch()
        Using dialogs As New Dialogs()
            ' With no layout checked the first click gives the mandatory message; the unmatched
            ' number R9999 then gives "Data not found."
            For Each layout As RadioButton In form.Panel7.Controls.OfType(Of RadioButton)
                layout.Checked = False
            Next
            form.btnPreview.PerformClick()
            form.rbStandard.Checked = True
            form.txtReceiptNoFrom.Text = "R9999"
            form.btnPreview.PerformClick()
            Assert.Equal({"Jenis Report is mandatory.", "Data not found."}, dialogs.Messages)
        End Using
        ' Neither failure may leave a report form open or change any printed count.
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is frmReport)
        Assert.Equal("R0001= R0002=2 R0003=", PrintedCounts())
    End Sub
End Class
