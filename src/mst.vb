''' <summary>Master data and the per-user-and-program session log.</summary>
Public Class mst
    ''' <summary>
    ''' True when the log already holds a row for this user and program; insertLogUserDetail adds a
    ''' row even when one exists, and updateLogUserDetail changes nothing when none does.
    ''' </summary>
    Public Shared Function checkExistSysLogUserDetail(ByVal userID As String, ByVal programID As String) As Boolean
        Return DAL.GetDataTable("SELECT UserID FROM SYS_LogUserDetail WHERE UserID = @UserID AND ProgramID = @ProgramID", "@UserID", userID, "@ProgramID", programID).Rows.Count > 0
    End Function

    Public Shared Sub insertLogUserDetail(ByVal userID As String, ByVal programID As String)
        DAL.runExecuteQuery("INSERT INTO SYS_LogUserDetail (UserID, ProgramID, LoginTime) VALUES (@UserID, @ProgramID, NOW())", "@UserID", userID, "@ProgramID", programID)
    End Sub

    Public Shared Sub updateLogUserDetail(ByVal userID As String, ByVal programID As String)
        DAL.runExecuteQuery("UPDATE SYS_LogUserDetail SET LoginTime = NOW() WHERE UserID = @UserID AND ProgramID = @ProgramID", "@UserID", userID, "@ProgramID", programID)
    End Sub

    ''' <summary>The active customers; CustomerName reads "code - name".</summary>
    Public Shared Function GetMstCustomer() As DataTable
        ' Only customers with Status 'Y'; the display text reads e.g. "C001 - PT Maju Jaya", which
        ' modGlobal.getName cuts back to "PT Maju Jaya".
        Return DAL.GetDataTable("SELECT CustomerCode, CONCAT(CustomerCode, ' - ', CustomerName) AS CustomerName FROM MST_Customer WHERE Status = 'Y' ORDER BY CustomerCode")
    End Function
End Class
