Imports System.Configuration
Imports System.Data.Common

''' <summary>
''' Every query goes through the provider and connection string that App.config names. Values
''' come as name/value pairs, e.g. GetDataTable(sql, "@UserID", user).
''' </summary>
Public Class DAL
    ''' <summary>
    ''' Read once, on first use; without an App.config entry of this name it is Nothing and every
    ''' query fails in OpenCommand.
    ''' </summary>
    Private Shared ReadOnly Setting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("AC17RcptRpt")

    Private Shared Function OpenCommand(ByVal sql As String, ByVal parameters As Object()) As DbCommand
        Dim factory As DbProviderFactory = DbProviderFactories.GetFactory(Setting.ProviderName)
        Dim cmd As DbCommand = factory.CreateCommand()
        cmd.Connection = factory.CreateConnection()
        cmd.Connection.ConnectionString = Setting.ConnectionString
        cmd.CommandText = sql
        ' Parameters come as name, value pairs: four items give i = 0 and 2, an empty array runs
        ' no pass, and an odd last name with no value is skipped.
        For i As Integer = 0 To parameters.Length - 2 Step 2
            Dim p As DbParameter = cmd.CreateParameter()
            p.ParameterName = CStr(parameters(i))
            ' Nothing goes out as DBNull, which the "@x IS NULL" criteria in ac117 test for.
            p.Value = If(parameters(i + 1), DBNull.Value)
            cmd.Parameters.Add(p)
        Next
        ' The connection is returned open; each caller owns it and names cmd.Connection in its
        ' Using, so it is closed even when the query throws.
        cmd.Connection.Open()
        Return cmd
    End Function

    Public Shared Function GetDataTable(ByVal sql As String, ByVal ParamArray parameters As Object()) As DataTable
        Dim dt As New DataTable()
        Using cmd As DbCommand = OpenCommand(sql, parameters), conn As DbConnection = cmd.Connection, reader As DbDataReader = cmd.ExecuteReader()
            For i As Integer = 0 To reader.FieldCount - 1
                dt.Columns.Add(reader.GetName(i), reader.GetFieldType(i))
            Next
            While reader.Read()
                Dim values(reader.FieldCount - 1) As Object
                reader.GetValues(values)
                dt.Rows.Add(values)
            End While
        End Using
        Return dt
    End Function

    Public Shared Sub runExecuteQuery(ByVal sql As String, ByVal ParamArray parameters As Object())
        Using cmd As DbCommand = OpenCommand(sql, parameters), conn As DbConnection = cmd.Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
