' Lets a user pick a customer, a receipt date range and a receipt number range, then either
' exports the matching rows to an Excel workbook or opens a report preview. Export gets its rows
' from ac117.getData and writes an embedded template to the working directory. It fills that
' template through Excel interop from row 10 down, saves it to a path chosen in a save dialog,
' then quits and kills the Excel process it started. Preview goes ahead only when a report type
' radio button is checked and ac117.GetPrinted returns rows. Date pickers fill the masked date
' boxes, Enter moves focus through the fields in entry order, and the user's login is recorded on
' load and again on closing.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Reflection
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Globalization

Public Class frmSearch
    ''' <summary>
    ''' Win32 call that returns the ID of the process owning a window handle; the export uses it to
    ''' find the Excel process it started so it can kill that process after Quit.
    ''' </summary>
    Public Declare Function GetWindowThreadProcessId Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
    ''' <summary>
    ''' Refreshes the clock label on each tick, day first with 24-hour time; the timer is started at
    ''' the end of Load.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        lblCurrentTime.Text = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Records the login against the running assembly's name, inserting a log row when none exists
    ''' for that pair and updating it otherwise. Then it binds the customer list, clears the inputs,
    ''' starts the clock and preselects rbStandard.
    ''' </summary>
    Private Sub frmSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not mst.checkExistSysLogUserDetail(strUserLogin.Trim, Assembly.GetExecutingAssembly.GetName.Name) Then
            mst.insertLogUserDetail(strUserLogin.Trim, Assembly.GetExecutingAssembly.GetName.Name)
        Else
            mst.updateLogUserDetail(strUserLogin.Trim, Assembly.GetExecutingAssembly.GetName.Name)
        End If

        lblUsername.Text = ac117.getUsername(strUserLogin)
        ComboBoxBinding()
        clearFields(Me)
        btnExport.Select()
        Timer1.Start()
        rbStandard.Select()
    End Sub

    ''' <summary>
    ''' The combo shows CustomerName, while SelectedValue gives the CustomerCode that getData and
    ''' GetPrinted receive as their first filter.
    ''' </summary>
    Private Sub ComboBoxBinding()
        cmbCustomer.DataSource = mst.GetMstCustomer
        cmbCustomer.DisplayMember = "CustomerName"
        cmbCustomer.ValueMember = "CustomerCode"
    End Sub

    ''' <summary>
    ''' Reloads the customer list from mst.GetMstCustomer each time the list opens. Rebinding
    ''' replaces the selection, so the current code is saved first and put back afterwards; with no
    ''' earlier selection, SelectedValue is set to an empty string instead.
    ''' </summary>
    Private Sub cmbCustomer_DropDown(sender As Object, e As EventArgs) Handles cmbCustomer.DropDown
        Dim tmpCust As String = ""

        If Not IsNothing(cmbCustomer.SelectedValue) Then
            tmpCust = cmbCustomer.SelectedValue
        End If

        cmbCustomer.DataSource = mst.GetMstCustomer
        cmbCustomer.DisplayMember = "CustomerName"
        cmbCustomer.ValueMember = "CustomerCode"

        If tmpCust <> "" Then
            cmbCustomer.SelectedValue = tmpCust
        Else
            cmbCustomer.SelectedValue = ""
        End If
    End Sub

    ''' <summary>
    ''' SuppressKeyPress keeps Enter from reaching the combo itself. Focus moves on to the From date
    ''' only when validateComboBox accepts the entry; otherwise it stays on the combo.
    ''' </summary>
    Private Sub cmbCustomer_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            If validateComboBox(cmbCustomer, "Customer", "Customer") Then
                mtRcptDateFrom.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the "/" custom format specifier, which stands for the current culture's date separator,
    ''' unlike the quoted slashes in the CloseUp handlers.
    ''' </summary>
    Private Sub dtRcptDateFrom_ValueChanged(sender As Object, e As EventArgs)
        mtRcptDateFrom.Text = dtRcptDateFrom.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub dtRcptDateTo_ValueChanged(sender As Object, e As EventArgs)
        mtRcptDateTo.Text = dtRcptDateTo.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Enter moves on to the To date only when the From date passes validateDateFormat, so a bad
    ''' date keeps the focus here.
    ''' </summary>
    Private Sub mtRcptDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles mtRcptDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(mtRcptDateFrom, "Receipt Date From") Then
                mtRcptDateTo.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on to the first receipt number box only when the To date passes
    ''' validateDateFormat.
    ''' </summary>
    Private Sub mtRcptDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles mtRcptDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(mtRcptDateTo, "Receipt Date To") Then
                txtReceiptNoFrom.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter copies a non-empty From receipt number into To, so a single receipt needs only one
    ''' entry. This overwrites whatever To held.
    ''' </summary>
    Private Sub txtReceiptNoFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReceiptNoFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtReceiptNoTo.Select()
            If txtReceiptNoFrom.Text <> "" Then
                txtReceiptNoTo.Text = txtReceiptNoFrom.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the last filter field moves focus to the export button.
    ''' </summary>
    Private Sub txtReceiptNoTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReceiptNoTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnExport.Select()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all six report type radio buttons, and Enter on any of them moves focus
    ''' to Preview.
    ''' </summary>
    Private Sub rbStandard_KeyDown(sender As Object, e As KeyEventArgs) Handles rbStandard.KeyDown, rbStandardPO.KeyDown, rbSummary.KeyDown, rbPPN.KeyDown, rbPPNDown.KeyDown, rbStandardRR.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnPreview.Select()
        End If
    End Sub

    Private Sub txtReceiptNoTo_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        rbStandard.Select()
    End Sub

    ''' <summary>
    ''' Logs the closing through UpdateUserLog, passing the machine name as the PC ID.
    ''' </summary>
    Private Sub frmSearch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        UpdateUserLog(strUserLogin.Trim, Assembly.GetExecutingAssembly.GetName.Name, SystemInformation.ComputerName)
    End Sub

    ''' <summary>
    ''' Builds an EXEC of the stored procedure with every single quote in each argument doubled, so
    ''' ab'c is sent as 'ab''c', and runs it through DAL.runExecuteQuery. It returns True or
    ''' rethrows the exception.
    ''' </summary>
    Public Function UpdateUserLog(ByVal userid As String, ByVal programid As String, ByVal PCID As String) As Boolean
        Try
            Dim sqlcmd As String
            sqlcmd = "" & _
                    "EXEC spUpd_HM02Home_1 " & _
                    "@UserID = '" & Replace(userid, "'", "''") & "', " & _
                    "@ProgramID ='" & Replace(programid, "'", "''") & "', " & _
                    "@LoginPCID ='" & Replace(PCID, "'", "''") & "'"
            DAL.runExecuteQuery(sqlcmd)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Filters are passed as raw control text, including empty or unfilled date boxes. When no rows
    ''' come back, only the NOTFOUND message is shown and Excel is never started.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click

        Dim tblExp As DataTable = ac117.getData(cmbCustomer.SelectedValue, mtRcptDateFrom.Text, mtRcptDateTo.Text, txtReceiptNoFrom.Text, txtReceiptNoTo.Text)

        If tblExp.Rows.Count > 0 Then
            ' The template is written to the current working directory. The save dialog opens in a
            ' pcsreport folder under the parent of the startup folder, and that folder is created
            ' first if it is missing.
            Dim PathTemplate As String = String.Format("{0}\template-kwitansi.xlsx", Environment.CurrentDirectory)
            Dim fname As String = Directory.GetParent(Application.StartupPath).FullName + "\pcsreport\"
            If Not Directory.Exists(fname) Then
                Directory.CreateDirectory(fname)
            End If
            Dim app As Excel.Application

            ' Excel is started before the dialog, so its window handle is available in both
            ' branches; the OK branch, the cancel branch and the Catch each end that process.
            app = New Excel.Application
            Dim xlWB As Excel.Workbook
            Dim xlWS As Excel.Worksheet

            Dim path As String = ""
            Dim pidExcel As Integer = 0

            Dim eProcess As New Process

            Dim hWnd As Integer = app.Hwnd
            Dim saveFileDialog1 As New SaveFileDialog
            ' The default file name is the assembly name plus a ddMMyyyyHHmmss timestamp, and the
            ' first filter entry (.xlsx) is preselected.
            saveFileDialog1.FileName = My.Application.Info.AssemblyName + "-" + DateTime.Now.ToString("ddMMyyyyHHmmss")
            saveFileDialog1.Filter = "Excel Workbook|*.xlsx|Excel 97 - Excel 2003 Workbook|*.xls"
            saveFileDialog1.Title = "Save Path"
            saveFileDialog1.InitialDirectory = fname

            Try

                If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                    path = saveFileDialog1.FileName

                    ' FileMode.Create overwrites any template file left from an earlier run with
                    ' the embedded resource bytes, so each export starts from an unfilled copy.
                    Dim fs As FileStream = New FileStream(PathTemplate, FileMode.Create, FileAccess.Write)
                    Dim bw As BinaryWriter = New BinaryWriter(fs)
                    bw.Write(My.Resources.template, 0, My.Resources.template.Length)
                    bw.Close()
                    fs.Close()

                    ' The Excel window handle is turned into a process ID, and eProcess holds that
                    ' process for the Kill that follows Quit.
                    GetWindowThreadProcessId(hWnd, pidExcel)
                    eProcess = Process.GetProcessById(pidExcel)

                    xlWB = app.Workbooks.Open(PathTemplate)
                    xlWS = xlWB.Worksheets(1)

                    ' Data rows start at row 10. Rows above it belong to the template header and
                    ' to the filter and user cells filled after the loop.
                    Dim row As Integer = 10

                    For i As Integer = 0 To tblExp.Rows.Count - 1

                        Dim dono As String = tblExp.Rows(i)("DONo").ToString()
                        ' A DC number is looked up for each row by its DO number and then passed,
                        ' with the row's currency and product, to GetUnitPriceInvoice.
                        Dim dcno As String = GetDCNoByDONo(dono)
                        Dim currencycode As String = tblExp.Rows(i)("CurrencyCode").ToString()
                        Dim productno As String = tblExp.Rows(i)("ProductNo").ToString()

                        Dim unitprice As Decimal = GetUnitPriceInvoice(dcno, dono, currencycode, productno)

                        Dim amountperpack As Decimal = Decimal.Zero
                        Dim taxamountperpack As Decimal = Decimal.Zero

                        ' Amountperpack is turned from its text form into a Decimal, and the
                        ' per-pack tax is a tenth of it: 250000 gives 25000.
                        amountperpack = tblExp.Rows(i)("Amountperpack").ToString()
                        taxamountperpack = amountperpack * 0.1

                        xlWS.Cells(row, 1) = tblExp.Rows(i)("ReceiptNo")
                        ' Each text-formatted column (2, 7, 10, 18, 21, 22) gets the "@" format
                        ' before its cell is written. This keeps dd/MM/yyyy strings and code
                        ' values as typed text rather than letting Excel convert them.
                        xlWS.Columns(2).NumberFormat = "@"
                        If Not IsDBNull(tblExp.Rows(i)("ReceiptDate")) Then
                            ' ReceiptDate must be text in exact dd/MM/yyyy form. Any other shape
                            ' makes ParseExact throw, which sends control to the Catch and ends
                            ' the whole export.
                            Dim od_receiptdate As DateTime = DateTime.ParseExact(tblExp.Rows(i)("ReceiptDate"), "dd/MM/yyyy", CultureInfo.InvariantCulture)
                            xlWS.Cells(row, 2) = od_receiptdate.ToString("dd/MM/yyyy")
                        End If

                        ' Code and name pairs are joined with " - ", so code L1 with name Main
                        ' gives "L1 - Main".
                        xlWS.Cells(row, 3) = tblExp.Rows(i)("LocationCode") + " - " + tblExp.Rows(i)("LocationName")
                        xlWS.Cells(row, 4) = tblExp.Rows(i)("PlantCode") + " - " + tblExp.Rows(i)("PlantName")
                        xlWS.Cells(row, 5) = tblExp.Rows(i)("CustomerCode")
                        xlWS.Cells(row, 6) = tblExp.Rows(i)("CustomerName")

                        xlWS.Columns(7).NumberFormat = "@"
                        xlWS.Cells(row, 7) = tblExp.Rows(i)("PostPer")

                        ' DefaultCurrency is set from the first non-null currency code only while
                        ' it is still empty, so later rows, and later exports in the same session,
                        ' leave it as it is.
                        If Not tblExp.Rows(i)("CurrencyCode") Is DBNull.Value Then
                            If DefaultCurrency = "" Then
                                DefaultCurrency = tblExp.Rows(i)("CurrencyCode")
                            End If
                        End If

                        xlWS.Cells(row, 8) = tblExp.Rows(i)("CurrencyCode")
                        xlWS.Cells(row, 9) = tblExp.Rows(i)("InvoiceNo")

                        xlWS.Columns(10).NumberFormat = "@"
                        If Not IsDBNull(tblExp.Rows(i)("InvoiceDate")) Then
                            Dim od_invoicedate As DateTime = DateTime.ParseExact(tblExp.Rows(i)("InvoiceDate"), "dd/MM/yyyy", CultureInfo.InvariantCulture)
                            xlWS.Cells(row, 10) = od_invoicedate.ToString("dd/MM/yyyy")
                        End If

                        ' The amount columns 11 to 14 call FormattingNoDecimalValue with True as
                        ' the third argument, while exchange rate, tax rate, quantity and weight
                        ' pass False.
                        xlWS.Cells(row, 11) = FormattingNoDecimalValue(tblExp.Rows(i)("InvoiceAmount"), False, True)
                        xlWS.Cells(row, 12) = FormattingNoDecimalValue(tblExp.Rows(i)("InvoiceTax"), False, True)
                        xlWS.Cells(row, 13) = FormattingNoDecimalValue(amountperpack.ToString, False, True)
                        xlWS.Cells(row, 14) = FormattingNoDecimalValue(taxamountperpack.ToString, False, True)
                        xlWS.Cells(row, 15) = FormattingNoDecimalValue(tblExp.Rows(i)("ExchangeRate"), False, False)
                        xlWS.Cells(row, 16) = FormattingNoDecimalValue(tblExp.Rows(i)("TaxRate"), False, False)
                        xlWS.Cells(row, 17) = tblExp.Rows(i)("DONo")

                        xlWS.Columns(18).NumberFormat = "@"
                        If Not IsDBNull(tblExp.Rows(i)("DODate")) Then
                            Dim od_dodate As DateTime = DateTime.ParseExact(tblExp.Rows(i)("DODate"), "dd/MM/yyyy", CultureInfo.InvariantCulture)
                            xlWS.Cells(row, 18) = od_dodate.ToString("dd/MM/yyyy")
                        End If

                        xlWS.Cells(row, 19) = tblExp.Rows(i)("LRNo")
                        xlWS.Cells(row, 20) = tblExp.Rows(i)("CustPONo")

                        xlWS.Columns(21).NumberFormat = "@"
                        xlWS.Cells(row, 21) = tblExp.Rows(i)("PackingNo")

                        xlWS.Columns(22).NumberFormat = "@"
                        xlWS.Cells(row, 22) = tblExp.Rows(i)("PartNo")

                        xlWS.Cells(row, 23) = tblExp.Rows(i)("PartName")
                        xlWS.Cells(row, 24) = tblExp.Rows(i)("Model")
                        ' VB's three-argument If evaluates only the branch it picks, so a null
                        ' commodity or specification code writes "" without touching the name. A
                        ' null coating code instead leaves its cell unwritten.
                        xlWS.Cells(row, 25) = If(Not IsDBNull(tblExp.Rows(i)("CommodityCode")), tblExp.Rows(i)("CommodityCode") + " - " + tblExp.Rows(i)("CommodityName"), "")
                        xlWS.Cells(row, 26) = If(Not IsDBNull(tblExp.Rows(i)("SpecificationCode")), tblExp.Rows(i)("SpecificationCode") + " - " + tblExp.Rows(i)("SpecificationName"), "")
                        If Not tblExp.Rows(i)("CoatingCode") Is DBNull.Value Then
                            xlWS.Cells(row, 27) = tblExp.Rows(i)("CoatingCode") + " - " + tblExp.Rows(i)("CoatingName")
                        End If
                        xlWS.Cells(row, 28) = tblExp.Rows(i)("Oiling")
                        xlWS.Cells(row, 29) = tblExp.Rows(i)("Thick")
                        xlWS.Cells(row, 30) = tblExp.Rows(i)("Width")
                        xlWS.Cells(row, 31) = tblExp.Rows(i)("Length1")
                        xlWS.Cells(row, 32) = tblExp.Rows(i)("Length2")
                        xlWS.Cells(row, 33) = FormattingNoDecimalValue(tblExp.Rows(i)("Qty"), False, False)
                        xlWS.Cells(row, 34) = tblExp.Rows(i)("Case")
                        xlWS.Cells(row, 35) = FormattingNoDecimalValue(tblExp.Rows(i)("Weight"), False, False)

                        row += 1
                    Next
                    Dim dateFromString, dateToString As String
                    dateFromString = ""
                    dateToString = ""

                    ' An untouched masked date box trims to "/  /", and in that case the header
                    ' date cell is written as blank text.
                    If mtRcptDateFrom.Text.Trim <> "/  /" Then
                        dateFromString = mtRcptDateFrom.Text
                    End If

                    If mtRcptDateTo.Text.Trim <> "/  /" Then
                        dateToString = mtRcptDateTo.Text
                    End If

                    ' The header cells are: customer name in B5 (only when a value is selected),
                    ' the date range in B6 and D6, the receipt range in B7 and D7, and the login
                    ' and export time in AF1 and AF2, which is column 32.
                    xlWS.Cells(5, 2) = IIf(Not IsNothing(cmbCustomer.SelectedValue), getName(cmbCustomer.Text), "")
                    xlWS.Cells(6, 2).NumberFormat = "@"
                    xlWS.Cells(6, 4).NumberFormat = "@"
                    xlWS.Cells(6, 2) = dateFromString
                    xlWS.Cells(6, 4) = dateToString

                    Dim receiptNoFromString, receiptNoToString As String
                    receiptNoFromString = ""
                    receiptNoToString = ""

                    If txtReceiptNoFrom.Text.Trim <> "" Then
                        receiptNoFromString = txtReceiptNoFrom.Text.Trim
                    End If

                    If txtReceiptNoTo.Text.Trim <> "" Then
                        receiptNoToString = txtReceiptNoTo.Text.Trim
                    End If

                    xlWS.Cells(7, 2) = receiptNoFromString
                    xlWS.Cells(7, 4) = receiptNoToString
                    xlWS.Cells(1, 32) = strUserLogin.Trim
                    xlWS.Cells(2, 32).NumberFormat = "@"
                    xlWS.Cells(2, 32) = DateTime.Now.ToString("dd/MM/yyyy HH:mm")

                    ' AI is column 35, the last data column. Row has already moved one past the
                    ' last data row, so three data rows in rows 10 to 12 give the range A10 to
                    ' AI13.
                    xlWS.Range("A10", "AI" + row.ToString).Font.Name = "Calibri"
                    xlWS.Range("A10", "AI" + row.ToString).Font.Size = 9
                    xlWS.Range("A10", "AI" + row.ToString).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

                    ' The workbook is saved to the chosen path and closed before Excel quits. The
                    ' owning process is then killed, the temporary template deleted, and the saved
                    ' file opened with its default program.
                    xlWB.SaveAs(path)
                    xlWB.Close(True)

                    app.Quit()
                    eProcess.Kill()
                    File.Delete(PathTemplate)

                    ShowMessageBox("EXPORTED", "", path)
                    Process.Start(path)
                Else
                    ' A cancelled save ends the Excel started for it, as the export does.
                    app.Quit()
                    GetWindowThreadProcessId(hWnd, pidExcel)
                    Process.GetProcessById(pidExcel).Kill()
                End If

            Catch ex As Exception
                ' Releases the COM objects, then kills the Excel process held in eProcess and
                ' shows the exception message.
                releaseObject(app)
                releaseObject(xlWB)
                releaseObject(xlWS)
                eProcess.Kill()
                MsgBox(ex.Message)
            End Try

        Else
            ShowMessageBox("NOTFOUND", "", "")
        End If
    End Sub


    ''' <summary>
    ''' Returns the DCNo of the first ACT_DC row for the DO number, or an empty string when there is
    ''' none.
    ''' </summary>
    Private Function GetDCNoByDONo(ByVal dono As String) As String
        Dim dcno As String
        dcno = ""

        Dim sql As String = "SELECT DCNo FROM ACT_DC WHERE DONo='" + Replace(dono, "'", "''") + "'"
        Dim tblExpDC As DataTable = DAL.GetDataTable(sql)

        If tblExpDC.Rows.Count > 0 Then
            dcno = tblExpDC.Rows(0)("DCNo").ToString()
        End If

        Return dcno
    End Function

    ''' <summary>
    ''' Returns the Price of the first detail row matching DC number, DO number, currency and
    ''' product, converted through its text form; it returns 0 when nothing matches.
    ''' </summary>
    Private Function GetUnitPriceInvoice(ByVal dcno As String, ByVal dono As String, ByVal currencycd As String, ByVal productno As String) As Decimal
        Dim unitprice As Decimal
        unitprice = 0.0

        Dim sql As String = "SELECT b.Price FROM ACT_DC a JOIN ACT_DC_Detail b ON a.DCNo=b.DCNo " + _
            "WHERE a.DCNo = '" + Replace(dcno, "'", "''") + "' AND a.DONo='" + Replace(dono, "'", "''") + "' AND b.CurrencyCode='" + Replace(currencycd, "'", "''") + "' AND b.ProductNo='" + Replace(productno, "'", "''") + "'"
        Dim tblExpDC As DataTable = DAL.GetDataTable(sql)

        If tblExpDC.Rows.Count > 0 Then
            unitprice = tblExpDC.Rows(0)("Price").ToString()
        End If

        Return unitprice
    End Function

    ''' <summary>
    ''' ReleaseComObject lowers the runtime wrapper's reference count. The Finally block runs
    ''' GC.Collect whether or not the release threw.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Quoted slashes make the separator "/" whatever the current culture is. The handler then
    ''' limits the To picker so it cannot pick a day before the new From day.
    ''' </summary>
    Private Sub dtRcptDateFrom_CloseUp(sender As Object, e As EventArgs) Handles dtRcptDateFrom.CloseUp
        mtRcptDateFrom.Text = dtRcptDateFrom.Value.ToString("dd'/'MM'/'yyyy")

        ' A To date that is earlier than the new From date is cleared. An empty or partly typed
        ' To date is left alone.
        If mtRcptDateTo.Text.Trim <> "/  /" Then
            ' The From text was just written in this format, so it is parsed directly. The To text
            ' uses TryParseExact because it may be typed by hand. For example, with From set to
            ' the 10th, a To of the 5th of the same month is cleared.
            Dim dateFrom As DateTime = DateTime.ParseExact(mtRcptDateFrom.Text.Trim, "dd/MM/yyyy", System.Globalization.CultureInfo.CurrentCulture)
            Dim dateTo As DateTime

            If DateTime.TryParseExact(mtRcptDateTo.Text.Trim, "dd/MM/yyyy", System.Globalization.CultureInfo.CurrentCulture, DateTimeStyles.None, dateTo) AndAlso dateTo < dateFrom Then
                mtRcptDateTo.Clear()
            End If
        End If

        dtRcptDateTo.MinDate = New DateTime(dtRcptDateFrom.Value.Date.Year, dtRcptDateFrom.Value.Date.Month, dtRcptDateFrom.Value.Date.Day)
    End Sub

    ''' <summary>
    ''' Requires a customer, a From date and a From receipt number. The checks are joined with And
    ''' rather than AndAlso, so all three validators run and each can show its own message.
    ''' </summary>
    Private Function Validate() As Boolean
        Validate = False
        If validateComboBox(cmbCustomer, cmbCustomer.Text) And _
           validateDateFormat(mtRcptDateFrom, "Receipt Date From") And _
           validateMandatory(txtReceiptNoFrom, "Receipt No") Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns True as soon as one of five radio buttons is checked. rbStandardRR is not among
    ''' them, so with only that one checked the MANDATORY message is shown and False is returned.
    ''' </summary>
    Private Function validatecheck() As Boolean
        validatecheck = False
        If rbStandard.Checked Then
            Return True
        ElseIf rbStandardPO.Checked Then
            Return True
        ElseIf rbSummary.Checked Then
            Return True
        ElseIf rbPPN.Checked Then
            Return True
        ElseIf rbPPNDown.Checked Then
            Return True
        End If
        If Not validatecheck Then
            ShowMessageBox("MANDATORY", "Jenis Report", "")
        End If
    End Function
    ''' <summary>
    ''' Uses the same five filters as export. The returned table is only counted here, and frmReport
    ''' is opened through its default instance when the count is above zero.
    ''' </summary>
    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        If validatecheck() Then
            Dim value As DataTable = ac117.GetPrinted(cmbCustomer.SelectedValue, mtRcptDateFrom.Text, mtRcptDateTo.Text, txtReceiptNoFrom.Text, txtReceiptNoTo.Text)
            If value.Rows.Count > 0 Then
                frmReport.Show()
            Else
                ShowMessageBox("NOTFOUND", "", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empty text passes without a check. Text that fails validateComboBox sends focus back to the
    ''' combo.
    ''' </summary>
    Private Sub cmbCustomer_Validated(sender As Object, e As EventArgs) Handles cmbCustomer.Validated
        If cmbCustomer.Text <> "" Then
            If Not validateComboBox(cmbCustomer, "Customer", "Customer") Then
                cmbCustomer.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty From date passes without a check, while a malformed one sends focus back to the
    ''' box.
    ''' </summary>
    Private Sub mtRcptDateFrom_Validated(sender As Object, e As EventArgs) Handles mtRcptDateFrom.Validated
        If mtRcptDateFrom.Text <> "" Then
            If Not validateDateFormat(mtRcptDateFrom, "Receipt Date From") Then
                mtRcptDateFrom.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty To date passes without a check, while a malformed one sends focus back to the box.
    ''' </summary>
    Private Sub mtRcptDateTo_Validated(sender As Object, e As EventArgs) Handles mtRcptDateTo.Validated
        If mtRcptDateTo.Text <> "" Then
            If Not validateDateFormat(mtRcptDateTo, "Receipt Date To") Then
                mtRcptDateTo.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the picked To date with a literal "/". Unlike the From CloseUp, this handler changes
    ''' no other control.
    ''' </summary>
    Private Sub dtRcptDateTo_CloseUp(sender As Object, e As EventArgs) Handles dtRcptDateTo.CloseUp
        mtRcptDateTo.Text = dtRcptDateTo.Value.ToString("dd'/'MM'/'yyyy")
    End Sub

    ''' <summary>
    ''' Leaving the From receipt box with text copies that text into To, as Enter does, and
    ''' overwrites any earlier To value.
    ''' </summary>
    Private Sub txtReceiptNoFrom_Validated(sender As Object, e As EventArgs) Handles txtReceiptNoFrom.Validated
        If txtReceiptNoFrom.Text <> "" Then
            txtReceiptNoTo.Text = txtReceiptNoFrom.Text
        End If
    End Sub
End Class
