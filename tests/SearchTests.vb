''' <summary>
''' Drives frmSearch through its controls to check how each search field reacts to input, then how
''' closing ends the session. Each test opens a fresh form with OpenSearch, and Dialogs collects
''' message texts in order, so accepted inputs add nothing to the compared list;
''' Application.DoEvents lets queued work finish before the next input.
''' </summary>
Public Class SearchTests
    Inherits ProgramTest

    <Fact>
    Public Sub OpeningTheCustomerListReloadsItAndKeepsTheChosenCustomer()
        Dim form As frmSearch = OpenSearch()
        form.cmbCustomer.SelectedValue = "C002"
        ' C004 is added after the form loaded, yet opening the list shows three entries, the two
        ' seen at start plus C004, and keeps C002 chosen.
        DAL.runExecuteQuery("INSERT INTO MST_Customer VALUES ('C004', 'PT Baru', 'Y')")
        Raise(form.cmbCustomer, "OnDropDown", EventArgs.Empty)
        Assert.Equal(3, form.cmbCustomer.Items.Count)
        Assert.Equal("C002", form.cmbCustomer.SelectedValue)
    End Sub

    <Fact>
    Public Sub EnterInCustomerSelectsATypedCodeOrTextAndRefusesUnknownOrEmpty()
        Dim form As frmSearch = OpenSearch()
        Using dialogs As New Dialogs()
            ' Lowercase "c002" and the full "C001 - PT Maju Jaya" text both resolve to a code;
            ' "X999" and "C003" are refused as unregistered and "" as mandatory, matching the
            ' three messages in order.
            For Each typed As String In {"c002", "C001 - PT Maju Jaya", "X999", "", "C003"}
                form.cmbCustomer.Text = typed
                PressEnter(form.cmbCustomer)
                Application.DoEvents()
                If typed = "c002" Then Assert.Equal("C002", form.cmbCustomer.SelectedValue)
                If typed.StartsWith("C001") Then Assert.Equal("C001", form.cmbCustomer.SelectedValue)
            Next
            Application.DoEvents()
            Assert.Equal({"Customer is not registered in master Customer.", "Customer is mandatory.", "Customer is not registered in master Customer."}, dialogs.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub DateAndReceiptNumberFieldsCheckAndFillEachOther()
        Dim form As frmSearch = OpenSearch()
        Using dialogs As New Dialogs()
            ' Only the impossible 31/02/2026 raises a message; an empty mask and a valid date pass
            ' silently.
            For Each typed As String In {"", "31/02/2026", "15/11/2026"}
                form.mtRcptDateTo.Text = typed
                PressEnter(form.mtRcptDateTo)
                Application.DoEvents()
            Next
            Assert.Equal({"Receipt Date To must be a date in dd/MM/yyyy."}, dialogs.Messages)
        End Using

        ' Both Enter and the validated event copy Receipt No From into Receipt No To, starting the
        ' range at one receipt.
        form.txtReceiptNoFrom.Text = "R0002"
        PressEnter(form.txtReceiptNoFrom)
        Assert.Equal("R0002", form.txtReceiptNoTo.Text)
        form.txtReceiptNoFrom.Text = "R0003"
        Raise(form.txtReceiptNoFrom, "OnValidated", EventArgs.Empty)
        Assert.Equal("R0003", form.txtReceiptNoTo.Text)

        ' Closing the picker keeps a partial To like "1" and a valid To of 10/11 after 5/11, but
        ' choosing 15/11, later than that To, fills the From mask and clears To to its separators.
        form.mtRcptDateTo.Text = "1"
        form.dtRcptDateFrom.Value = #11/5/2026#
        Raise(form.dtRcptDateFrom, "OnCloseUp", EventArgs.Empty)
        Assert.StartsWith("1 ", form.mtRcptDateTo.Text)
        form.mtRcptDateTo.Text = "10/11/2026"
        Raise(form.dtRcptDateFrom, "OnCloseUp", EventArgs.Empty)
        Assert.Equal("10/11/2026", form.mtRcptDateTo.Text)
        form.dtRcptDateFrom.Value = #11/15/2026#
        Raise(form.dtRcptDateFrom, "OnCloseUp", EventArgs.Empty)
        Assert.Equal("15/11/2026", form.mtRcptDateFrom.Text)
        Assert.Equal("", form.mtRcptDateTo.Text.Replace("/", "").Trim())
    End Sub

    <Fact>
    Public Sub ClosingRecordsTheLogoutTimeAndPcOfTheSession()
        Dim form As frmSearch = OpenSearch()
        ' The session row starts without a logout time; Close must stamp it and record this
        ' computer's name for user T01 and this program.
        Assert.True(IsDBNull(Query("SELECT LogoutTime FROM SYS_LogUserDetail").Rows(0)(0)))
        form.Close()
        Dim row As DataRow = Query("SELECT LogoutTime, LoginPCID FROM SYS_LogUserDetail WHERE UserID = 'T01' AND ProgramID = 'AC17RcptRpt'").Rows(0)
        Assert.False(IsDBNull(row("LogoutTime")))
        Assert.Equal(SystemInformation.ComputerName, row("LoginPCID"))
    End Sub
End Class
