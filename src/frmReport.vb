' Builds a receipt print preview in a Crystal Reports viewer, choosing one of five report layouts
' from whichever radio button is checked on frmSearch when the form loads. Each layout routine
' reads the same filters from frmSearch (customer, receipt date range and receipt number range).
' It first raises the stored printed count of every matching receipt through ac117, then fetches
' the preview data set, loads the .rpt file from the Reports folder under the startup path, and
' passes the approver name as a report parameter. The report stays attached to the viewer until
' the form closes, when it is closed and disposed.
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmReport
    ''' <summary>
    ''' Holds the approver name fetched most recently; every report routine overwrites it just
    ''' before passing it to its report.
    ''' </summary>
    Public ApproverRpt As String = String.Empty
    ''' <summary>
    ''' Returns the trimmed Dummy1 value of the first active 'APPROVED BY' receipt approver lookup
    ''' row, or an empty string when no row matches, so the report parameter is then blank rather
    ''' than missing. The query has no ORDER BY, so if several rows match, which one is used is not
    ''' fixed.
    ''' </summary>
    Public Function getApproverName() As String
        Dim sql As String = "SELECT Dummy1 FROM MST_Lookup_Detail WHERE Status='Y' AND TableID='MST_Approver' AND Dummy2='RECEIPT' AND Name = 'APPROVED BY'"
        Dim dtApprover As DataTable = DAL.GetDataTable(sql)
        Dim ApproverName As String = ""
        If dtApprover.Rows.Count > 0 Then
            ApproverName = dtApprover.Rows(0).Item("Dummy1").ToString.Trim
        End If

        getApproverName = ApproverName
    End Function
    ''' <summary>
    ''' Only the first checked button in this order is used; if none is checked, no report is loaded
    ''' and the viewer stays empty.
    ''' </summary>
    Private Sub frmReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        If frmSearch.rbStandard.Checked = True Then
            KwtStandar()
        ElseIf frmSearch.rbStandardPO.Checked = True Then
            KwtPO()

        ElseIf frmSearch.rbSummary.Checked = True Then
            KwtSummary()

        ElseIf frmSearch.rbPPN.Checked = True Then
            KwtStandarPpn()

        ElseIf frmSearch.rbPPNDown.Checked = True Then
            Kwtppndown()
        End If
    End Sub

    Private Sub frmReport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The report loaded for this preview is closed and released with the form.
        If TypeOf CRViewer.ReportSource Is ReportDocument Then
            CType(CRViewer.ReportSource, ReportDocument).Close()
            CType(CRViewer.ReportSource, ReportDocument).Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Standard layout, filled from previewData1.
    ''' </summary>
    Private Sub KwtStandar()
        Dim strReport As String
        strReport = Application.StartupPath & "\Reports\kwt-std.rpt"
        Dim CrRpt As kwt_std
        CrRpt = New kwt_std
        Dim dst As New DataSet

        ' GetPrinted returns the receipts matching the search filters along with their current
        ' PrintedCount. When it returns no rows, the rest of the routine is skipped, so the viewer
        ' stays blank with no message.
        Dim dtPrint As DataTable = ac117.GetPrinted(frmSearch.cmbCustomer.SelectedValue, frmSearch.mtRcptDateFrom.Text, frmSearch.mtRcptDateTo.Text, frmSearch.txtReceiptNoFrom.Text, frmSearch.txtReceiptNoTo.Text)
        If dtPrint.Rows.Count > 0 Then
            For i = 0 To dtPrint.Rows.Count - 1
                Dim PrintedCount As Integer

                ' A NULL count means the receipt was never printed, so it becomes 1; otherwise it
                ' is incremented, for example 2 becomes 3. The count is saved before the preview
                ' is shown, so every opening of this preview counts as a print for each matching
                ' receipt, recorded under strUserLogin.
                If IsDBNull(dtPrint.Rows(i).Item("PrintedCount")) = True Then
                    PrintedCount = 1
                Else
                    PrintedCount = CInt(dtPrint.Rows(i).Item("PrintedCount")) + 1

                End If

                ac117.UpdatePrinted(dtPrint.Rows(i).Item("ReceiptNo"), "PrintedCount", PrintedCount, strUserLogin)
            Next

            ' Uses the same five filter values as GetPrinted, so the receipts counted and the
            ' receipts shown come from the same search.
            dst = ac117.previewData1(frmSearch.cmbCustomer.SelectedValue, frmSearch.mtRcptDateFrom.Text, frmSearch.mtRcptDateTo.Text, frmSearch.txtReceiptNoFrom.Text, frmSearch.txtReceiptNoTo.Text)
            ' The report file is loaded before the data source and parameter are applied to it.
            CrRpt.Load(strReport)
            CrRpt.SetDataSource(dst)
            ApproverRpt = getApproverName()

            ' The name must match a parameter defined in kwt-std.rpt; the value may be empty when
            ' no approver is configured.
            CrRpt.SetParameterValue("ApproverRpt", ApproverRpt)
            ' The report object stays attached to the viewer, and FormClosed releases it.
            CRViewer.ReportSource = CrRpt
            CRViewer.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as KwtStandar, but with the PO layout and previewData2.
    ''' </summary>
    Private Sub KwtPO()
        Dim strReport As String
        strReport = Application.StartupPath & "\Reports\kwt-std-po.rpt"
        Dim CrRpt As kwt_std_po
        CrRpt = New kwt_std_po
        Dim dst As New DataSet

        Dim dtPrint As DataTable = ac117.GetPrinted(frmSearch.cmbCustomer.SelectedValue, frmSearch.mtRcptDateFrom.Text, frmSearch.mtRcptDateTo.Text, frmSearch.txtReceiptNoFrom.Text, frmSearch.txtReceiptNoTo.Text)
        If dtPrint.Rows.Count > 0 Then
            For i = 0 To dtPrint.Rows.Count - 1
                Dim PrintedCount As Integer

                If IsDBNull(dtPrint.Rows(i).Item("PrintedCount")) = True Then
                    PrintedCount = 1
                Else
                    PrintedCount = CInt(dtPrint.Rows(i).Item("PrintedCount")) + 1

                End If

                ac117.UpdatePrinted(dtPrint.Rows(i).Item("ReceiptNo"), "PrintedCount", PrintedCount, strUserLogin)
            Next

            dst = ac117.previewData2(frmSearch.cmbCustomer.SelectedValue, frmSearch.mtRcptDateFrom.Text, frmSearch.mtRcptDateTo.Text, frmSearch.txtReceiptNoFrom.Text, frmSearch.txtReceiptNoTo.Text)
            CrRpt.Load(strReport)
            CrRpt.SetDataSource(dst)
            ApproverRpt = getApproverName()
            CrRpt.SetParameterValue("ApproverRpt", ApproverRpt)
            CRViewer.ReportSource = CrRpt
            CRViewer.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as KwtStandar, but with the summary layout and previewData3.
    ''' </summary>
    Private Sub KwtSummary()
        Dim strReport As String
        strReport = Application.StartupPath & "\Reports\kwt-std-summary.rpt"
        Dim CrRpt As kwt_std_summary
        CrRpt = New kwt_std_summary
        Dim dst As New DataSet

        Dim dtPrint As DataTable = ac117.GetPrinted(frmSearch.cmbCustomer.SelectedValue, frmSearch.mtRcptDateFrom.Text, frmSearch.mtRcptDateTo.Text, frmSearch.txtReceiptNoFrom.Text, frmSearch.txtReceiptNoTo.Text)
        If dtPrint.Rows.Count > 0 Then
            For i = 0 To dtPrint.Rows.Count - 1
                Dim PrintedCount As Integer

                If IsDBNull(dtPrint.Rows(i).Item("PrintedCount")) = True Then
                    PrintedCount = 1
                Else
                    PrintedCount = CInt(dtPrint.Rows(i).Item("PrintedCount")) + 1

                End If

                ac117.UpdatePrinted(dtPrint.Rows(i).Item("ReceiptNo"), "PrintedCount", PrintedCount, strUserLogin)
            Next

            dst = ac117.previewData3(frmSearch.cmbCustomer.SelectedValue, frmSearch.mtRcptDateFrom.Text, frmSearch.mtRcptDateTo.Text, frmSearch.txtReceiptNoFrom.Text, frmSearch.txtReceiptNoTo.Text)
            CrRpt.Load(strReport)
            CrRpt.SetDataSource(dst)
            ApproverRpt = getApproverName()
            CrRpt.SetParameterValue("ApproverRpt", ApproverRpt)
            CRViewer.ReportSource = CrRpt
            CRViewer.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as KwtStandar, but with the PPN layout and previewData2. This is the same data set
    ''' the PO layout uses, so both report files must accept its shape.
    ''' </summary>
    Private Sub KwtStandarPpn()
        Dim strReport As String
        strReport = Application.StartupPath & "\Reports\kwt-std-ppn.rpt"
        Dim CrRpt As kwt_std_ppn
        CrRpt = New kwt_std_ppn
        Dim dst As New DataSet

        Dim dtPrint As DataTable = ac117.GetPrinted(frmSearch.cmbCustomer.SelectedValue, frmSearch.mtRcptDateFrom.Text, frmSearch.mtRcptDateTo.Text, frmSearch.txtReceiptNoFrom.Text, frmSearch.txtReceiptNoTo.Text)
        If dtPrint.Rows.Count > 0 Then
            For i = 0 To dtPrint.Rows.Count - 1
                Dim PrintedCount As Integer

                If IsDBNull(dtPrint.Rows(i).Item("PrintedCount")) = True Then
                    PrintedCount = 1
                Else
                    PrintedCount = CInt(dtPrint.Rows(i).Item("PrintedCount")) + 1

                End If

                ac117.UpdatePrinted(dtPrint.Rows(i).Item("ReceiptNo"), "PrintedCount", PrintedCount, strUserLogin)
            Next

            dst = ac117.previewData2(frmSearch.cmbCustomer.SelectedValue, frmSearch.mtRcptDateFrom.Text, frmSearch.mtRcptDateTo.Text, frmSearch.txtReceiptNoFrom.Text, frmSearch.txtReceiptNoTo.Text)
            CrRpt.Load(strReport)
            CrRpt.SetDataSource(dst)
            ApproverRpt = getApproverName()
            CrRpt.SetParameterValue("ApproverRpt", ApproverRpt)
            CRViewer.ReportSource = CrRpt
            CRViewer.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as KwtStandar, but with the PPN down layout, which is also filled from
    ''' previewData2.
    ''' </summary>
    Private Sub Kwtppndown()
        Dim strReport As String
        strReport = Application.StartupPath & "\Reports\kwt-std-ppn-down.rpt"
        Dim CrRpt As kwt_std_ppn_down
        CrRpt = New kwt_std_ppn_down
        Dim dst As New DataSet

        Dim dtPrint As DataTable = ac117.GetPrinted(frmSearch.cmbCustomer.SelectedValue, frmSearch.mtRcptDateFrom.Text, frmSearch.mtRcptDateTo.Text, frmSearch.txtReceiptNoFrom.Text, frmSearch.txtReceiptNoTo.Text)
        If dtPrint.Rows.Count > 0 Then
            For i = 0 To dtPrint.Rows.Count - 1
                Dim PrintedCount As Integer

                If IsDBNull(dtPrint.Rows(i).Item("PrintedCount")) = True Then
                    PrintedCount = 1
                Else
                    PrintedCount = CInt(dtPrint.Rows(i).Item("PrintedCount")) + 1

                End If

                ac117.UpdatePrinted(dtPrint.Rows(i).Item("ReceiptNo"), "PrintedCount", PrintedCount, strUserLogin)
            Next

            ' The counts above were already updated, so if this call fails, those receipts stay
            ' counted as printed even though no preview is shown.
            dst = ac117.previewData2(frmSearch.cmbCustomer.SelectedValue, frmSearch.mtRcptDateFrom.Text, frmSearch.mtRcptDateTo.Text, frmSearch.txtReceiptNoFrom.Text, frmSearch.txtReceiptNoTo.Text)
            CrRpt.Load(strReport)
            CrRpt.SetDataSource(dst)
            ApproverRpt = getApproverName()
            CrRpt.SetParameterValue("ApproverRpt", ApproverRpt)
            CRViewer.ReportSource = CrRpt
            CRViewer.Show()
        End If
    End Sub
End Class
