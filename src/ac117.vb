''' <summary>
''' The receipts this program reports on. Each search criterion applies only when it is given:
''' no customer, the empty date mask "  /  /" and an empty receipt number leave it out.
''' </summary>
Public Class ac117
    Private Const Receipts As String = " FROM ACT_Receipt r JOIN MST_Customer c ON c.CustomerCode = r.CustomerCode JOIN ACT_Receipt_Detail d ON d.ReceiptNo = r.ReceiptNo"
    Private Const Criteria As String = " WHERE (@Customer IS NULL OR r.CustomerCode = @Customer)" &
        " AND (@DateFrom IS NULL OR r.ReceiptDate >= STR_TO_DATE(@DateFrom, '%d/%m/%Y')) AND (@DateTo IS NULL OR r.ReceiptDate <= STR_TO_DATE(@DateTo, '%d/%m/%Y'))" &
        " AND (@NoFrom IS NULL OR r.ReceiptNo >= @NoFrom) AND (@NoTo IS NULL OR r.ReceiptNo <= @NoTo)"
    Private Const Invoices As String = "SELECT r.ReceiptNo, r.ReceiptDate, r.CustomerCode, c.CustomerName, r.CurrencyCode, d.InvoiceNo, d.InvoiceDate, d.InvoiceAmount, d.InvoiceTax, d.InvoiceAmount + d.InvoiceTax AS TotalAmount"

    Private Shared Function Search(ByVal sql As String, ByVal tail As String, ByVal customer As Object, ByVal dateFrom As String, ByVal dateTo As String, ByVal receiptNoFrom As String, ByVal receiptNoTo As String) As DataTable
        Return DAL.GetDataTable(sql & Criteria & tail, "@Customer", Given(customer), "@DateFrom", Given(dateFrom), "@DateTo", Given(dateTo), "@NoFrom", Given(receiptNoFrom), "@NoTo", Given(receiptNoTo))
    End Function

    Private Shared Function Given(ByVal value As Object) As Object
        Dim text As String = Convert.ToString(value).Trim
        Return If(text.Replace("/", "").Trim = "", Nothing, text)
    End Function

    Private Shared Function AsDataSet(ByVal dt As DataTable) As DataSet
        Dim dst As New DataSet()
        dst.Tables.Add(dt)
        Return dst
    End Function

    ''' <summary>"USERID-Full Name", or "" for an unknown user.</summary>
    Public Shared Function getUsername(ByVal userID As String) As String
        Dim dt As DataTable = DAL.GetDataTable("SELECT CONCAT(UserID, '-', FullName) AS UserName FROM MST_User WHERE UserID = @UserID", "@UserID", userID)
        Return If(dt.Rows.Count > 0, dt.Rows(0)("UserName").ToString, "")
    End Function

    ''' <summary>One row per matching receipt: ReceiptNo and PrintedCount (NULL when never printed).</summary>
    Public Shared Function GetPrinted(ByVal customer As Object, ByVal dateFrom As String, ByVal dateTo As String, ByVal receiptNoFrom As String, ByVal receiptNoTo As String) As DataTable
        Return Search("SELECT r.ReceiptNo, r.PrintedCount FROM ACT_Receipt r", " ORDER BY r.ReceiptNo", customer, dateFrom, dateTo, receiptNoFrom, receiptNoTo)
    End Function

    ''' <summary>Writes the value into the receipt's count column and records the user and time.</summary>
    Public Shared Sub UpdatePrinted(ByVal receiptNo As String, ByVal column As String, ByVal value As Object, ByVal user As String)
        DAL.runExecuteQuery("UPDATE ACT_Receipt SET `" & column & "` = @Value, PrintedBy = @User, PrintedDate = NOW() WHERE ReceiptNo = @ReceiptNo", "@Value", value, "@User", user, "@ReceiptNo", receiptNo)
    End Sub

    ''' <summary>The standard layout: each receipt with its invoices and amounts.</summary>
    Public Shared Function previewData1(ByVal customer As Object, ByVal dateFrom As String, ByVal dateTo As String, ByVal receiptNoFrom As String, ByVal receiptNoTo As String) As DataSet
        Return AsDataSet(Search(Invoices & Receipts, " ORDER BY r.ReceiptNo, d.SeqNo", customer, dateFrom, dateTo, receiptNoFrom, receiptNoTo))
    End Function

    ''' <summary>The PO and PPN layouts: the standard rows with the customer PO and the VAT in rupiah.</summary>
    Public Shared Function previewData2(ByVal customer As Object, ByVal dateFrom As String, ByVal dateTo As String, ByVal receiptNoFrom As String, ByVal receiptNoTo As String) As DataSet
        Return AsDataSet(Search(Invoices & ", r.CustPONo, r.ExchangeRate, r.TaxRate, d.InvoiceTax * r.ExchangeRate AS PPNAmount" & Receipts, " ORDER BY r.ReceiptNo, d.SeqNo", customer, dateFrom, dateTo, receiptNoFrom, receiptNoTo))
    End Function

    ''' <summary>The summary layout: one row per receipt with its totals.</summary>
    Public Shared Function previewData3(ByVal customer As Object, ByVal dateFrom As String, ByVal dateTo As String, ByVal receiptNoFrom As String, ByVal receiptNoTo As String) As DataSet
        Return AsDataSet(Search("SELECT r.ReceiptNo, r.ReceiptDate, r.CustomerCode, c.CustomerName, r.CurrencyCode, COUNT(DISTINCT d.InvoiceNo) AS InvoiceCount, SUM(d.InvoiceAmount) AS InvoiceAmount, SUM(d.InvoiceTax) AS InvoiceTax, SUM(d.InvoiceAmount + d.InvoiceTax) AS TotalAmount" & Receipts,
                                " GROUP BY r.ReceiptNo, r.ReceiptDate, r.CustomerCode, c.CustomerName, r.CurrencyCode ORDER BY r.ReceiptNo", customer, dateFrom, dateTo, receiptNoFrom, receiptNoTo))
    End Function

    ''' <summary>The export: one row per receipt line, dates as dd/MM/yyyy text.</summary>
    Public Shared Function getData(ByVal customer As Object, ByVal dateFrom As String, ByVal dateTo As String, ByVal receiptNoFrom As String, ByVal receiptNoTo As String) As DataTable
        Return Search("SELECT r.ReceiptNo, DATE_FORMAT(r.ReceiptDate, '%d/%m/%Y') AS ReceiptDate, r.LocationCode, r.LocationName, r.PlantCode, r.PlantName, r.CustomerCode, c.CustomerName, r.PostPer, r.CurrencyCode," &
                      " d.InvoiceNo, DATE_FORMAT(d.InvoiceDate, '%d/%m/%Y') AS InvoiceDate, d.InvoiceAmount, d.InvoiceTax, d.Amountperpack, r.ExchangeRate, r.TaxRate, d.DONo, DATE_FORMAT(d.DODate, '%d/%m/%Y') AS DODate," &
                      " d.LRNo, r.CustPONo, d.PackingNo, d.ProductNo, d.PartNo, d.PartName, d.Model, d.CommodityCode, d.CommodityName, d.SpecificationCode, d.SpecificationName, d.CoatingCode, d.CoatingName," &
                      " d.Oiling, d.Thick, d.Width, d.Length1, d.Length2, d.Qty, d.`Case`, d.Weight" & Receipts,
                      " ORDER BY r.ReceiptNo, d.SeqNo", customer, dateFrom, dateTo, receiptNoFrom, receiptNoTo)
    End Function
End Class
