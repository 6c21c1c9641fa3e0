''' <summary>
''' Runs the real application with the test user and checks what the search form shows and logs. Run
''' only returns once the form closes, so a 100 ms timer armed first stops itself, captures the user
''' label and customer names, then closes the form.
''' </summary>
Public Class StartTests
    Private Shared Function Start() As String()
        Dim seen As String() = Nothing
        Using poll As New Timer With {.Interval = 100, .Enabled = True}
            AddHandler poll.Tick, Sub()
                                      poll.Stop()
                                      Dim form As frmSearch = AC17RcptRpt.My.MyProject.Forms.frmSearch
                                      seen = {form.lblUsername.Text}.Concat(CType(form.cmbCustomer.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("CustomerName")))).ToArray()
                                      form.Close()
                                  End Sub
            Dim app As New AC17RcptRpt.My.MyApplication()
            app.Run({User})
        End Using
        Return seen
    End Function

    <Fact>
    Public Sub StartWritesTheSessionLogAndShowsTheUserAndActiveCustomers()
        ResetData()
        Assert.Equal({"T01-Tina Test", "C001 - PT Maju Jaya", "C002 - PT Sinar Baja"}, Start())
        Assert.Equal(1, Query("SELECT LoginTime FROM SYS_LogUserDetail WHERE UserID = 'T01' AND ProgramID = 'AC17RcptRpt' AND LoginTime IS NOT NULL").Rows.Count)
        ' Backdating the login and starting again must leave one row with a fresh time, so a
        ' repeat start updates the row rather than adding one.
        DAL.runExecuteQuery("UPDATE SYS_LogUserDetail SET LoginTime = '2000-01-01'")
        Start()
        Dim rows As DataTable = Query("SELECT LoginTime FROM SYS_LogUserDetail")
        Assert.Equal(1, rows.Rows.Count)
        Assert.True(CDate(rows.Rows(0)("LoginTime")) > #1/1/2020#)
    End Sub
End Class
