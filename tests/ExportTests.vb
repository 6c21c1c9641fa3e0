Imports ClosedXML.Excel

Public Class ExportTests
    Inherits ProgramTest

    Private ReadOnly folder As String = Path.Combine(Directory.GetParent(Application.StartupPath).FullName, "pcsreport")
    Private ReadOnly saved As String = Path.Combine(folder, "t-export.xlsx")
    ''' <summary>
    ''' Counts the "sleep" processes that the Excel stub starts for each Application, before the
    ''' test runs, so the end checks show the export ended the Excel it started.
    ''' </summary>
    Private ReadOnly excelsBefore As Integer = Process.GetProcessesByName("sleep").Length

    Public Sub New()
        ' DefaultCurrency is a module field that the export sets from its first row, so it is
        ' reset to keep one test's currency out of the next.
        DefaultCurrency = ""
        If File.Exists(saved) Then File.Delete(saved)
    End Sub

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        If File.Exists(saved) Then File.Delete(saved)
    End Sub

    <Fact>
    Public Sub ExportFillsTheTemplateWithEachMatchingLineAndEndsExcel()
        Dim form As frmSearch = OpenSearch()
        form.cmbCustomer.SelectedValue = "C001"
        Using dialogs As New Dialogs With {.SaveAs = "t-export"}
            ' The given Process.Start of the saved workbook fails under Mono (see README).
            Record.Exception(Sub() form.btnExport.PerformClick())
            Assert.Matches("^AC17RcptRpt-\d{14}$", dialogs.OfferedName)
            Assert.Matches("^Data exported to .*pcsreport.t-export\.xlsx\.$", dialogs.Messages.Single())
        End Using
        Assert.False(File.Exists(Path.Combine(Environment.CurrentDirectory, "template-kwitansi.xlsx")))
        Assert.Equal(excelsBefore, Process.GetProcessesByName("sleep").Length)

        Using book As New XLWorkbook(saved)
            Dim sheet As IXLWorksheet = book.Worksheet(1)
            Dim cell = Function(address As String) sheet.Cell(address).GetString()
            Assert.Equal({"PT Maju Jaya", "", "T01"}, {cell("B5"), cell("B6"), cell("AF1")})
            Assert.Matches("^\d\d/\d\d/\d{4} \d\d:\d\d$", cell("AF2"))
            ' Only C001's three lines fill rows 10 to 12; R0003 belongs to C002, so A13 stays
            ' empty.
            Assert.Equal({"R0001", "R0001", "R0002", ""}, {cell("A10"), cell("A11"), cell("A12"), cell("A13")})
            ' Row 10 is R0001's first line: the IDR amount 1250000 shows as 1,250,000 with no
            ' decimals, the weight 1234.5 keeps its one decimal, and the null coating gives an
            ' empty AA10.
            Assert.Equal({"03/11/2026", "L01 - Jakarta", "PT Maju Jaya", "01/11/2026", "1,250,000", "250,000", "25,000", "30/10/2026", "CM - Cold Rolled", "", "1,234.5"},
                         {cell("B10"), cell("C10"), cell("F10"), cell("J10"), cell("K10"), cell("M10"), cell("N10"), cell("R10"), cell("Y10"), cell("AA10"), cell("AI10")})
            Assert.Equal({"", "", "ZN - Zinc"}, {cell("R11"), cell("Y11"), cell("AA11")})
            Assert.Equal("Calibri", sheet.Cell("AI12").Style.Font.FontName)
        End Using
    End Sub

    <Fact>
    Public Sub ExportCancelledOrWithoutMatchesWritesNothingAndLeavesNoExcel()
        Dim form As frmSearch = OpenSearch()
        Using dialogs As New Dialogs()
            form.btnExport.PerformClick()
            ' From R9999 matches nothing, since every fixture receipt number sorts below it.
            form.txtReceiptNoFrom.Text = "R9999"
            form.btnExport.PerformClick()
            ' The cancelled first export adds no message of its own.
            Assert.Equal({"Data not found."}, dialogs.Messages)
        End Using
        Assert.False(File.Exists(saved))
        Assert.Equal(excelsBefore, Process.GetProcessesByName("sleep").Length)
    End Sub
End Class
