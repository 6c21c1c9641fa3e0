' Stand-in for SQL Server, which can't be had here: the ADO.NET provider factory that App.config
' names. Every command goes to MariaDB through MySqlConnector; the one T-SQL form the program
' sends, EXEC name @a = 'x', ..., becomes CALL name('x', ...). Nothing else is rewritten.
Imports System.Text.RegularExpressions
Imports MySqlConnector

Public NotInheritable Class SqlServerFactory
    Inherits DbProviderFactory

    Public Shared ReadOnly Instance As New SqlServerFactory()

    Public Overrides Function CreateConnection() As DbConnection
        Return New MySqlConnection()
    End Function

    Public Overrides Function CreateCommand() As DbCommand
        Return New SqlServerCommand()
    End Function
End Class

Public NotInheritable Class SqlServerCommand
    Inherits DbCommand

    Private Shared ReadOnly ExecPattern As New Regex("^\s*EXEC(?:UTE)?\s+([\w.]+)\s*(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private Shared ReadOnly ArgumentPattern As New Regex("@\w+\s*=\s*('(?:[^']|'')*'|[^,]*)")
    Private ReadOnly inner As New MySqlCommand()

    Public Overrides Property CommandText As String
        Get
            Return inner.CommandText
        End Get
        Set(value As String)
            Dim exec As Match = ExecPattern.Match(If(value, ""))
            If exec.Success Then
                ' Argument names are dropped and values passed in the order written, so EXEC p @b
                ' = '2', @a = '1' becomes CALL p('2', '1'); SQL Server binds EXEC arguments by
                ' name, so the stub differs whenever that order differs from the procedure's.
                Dim arguments = ArgumentPattern.Matches(exec.Groups(2).Value).Cast(Of Match)().Select(Function(m) m.Groups(1).Value.Trim())
                value = "CALL " & exec.Groups(1).Value & "(" & String.Join(", ", arguments) & ")"
            End If
            inner.CommandText = value
        End Set
    End Property

    Public Overrides Property CommandTimeout As Integer
        Get
            Return inner.CommandTimeout
        End Get
        Set(value As Integer)
            inner.CommandTimeout = value
        End Set
    End Property

    Public Overrides Property CommandType As CommandType
        Get
            Return inner.CommandType
        End Get
        Set(value As CommandType)
            inner.CommandType = value
        End Set
    End Property

    Public Overrides Property DesignTimeVisible As Boolean
    Public Overrides Property UpdatedRowSource As UpdateRowSource

    Protected Overrides Property DbConnection As DbConnection
        Get
            Return inner.Connection
        End Get
        Set(value As DbConnection)
            inner.Connection = CType(value, MySqlConnection)
        End Set
    End Property

    Protected Overrides Property DbTransaction As DbTransaction
        Get
            Return inner.Transaction
        End Get
        Set(value As DbTransaction)
            inner.Transaction = CType(value, MySqlTransaction)
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return inner.Parameters
        End Get
    End Property

    Public Overrides Sub Cancel()
        inner.Cancel()
    End Sub

    Public Overrides Sub Prepare()
        inner.Prepare()
    End Sub

    Protected Overrides Function CreateDbParameter() As DbParameter
        Return inner.CreateParameter()
    End Function

    Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
        Return inner.ExecuteReader(behavior)
    End Function

    Public Overrides Function ExecuteNonQuery() As Integer
        Return inner.ExecuteNonQuery()
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Return inner.ExecuteScalar()
    End Function
End Class
