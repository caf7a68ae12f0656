' Runs SQL against PostgreSQL through Npgsql. Tables, single values and affected-row counts each
' come in two overloads. The short overload opens its own connection, delegates to the long one
' and disposes the connection on return. The long overload takes the caller's open connection and
' an optional transaction, so several statements can share them. Both paths build their command in
' MakeCommand.
Imports Npgsql

Namespace Cylaza.Mediware.CAS.SqlDataLayer

    ''' <summary>
    ''' The data-access helper: runs SQL on the connection string "ConnectionString" of web.config.
    ''' Values always go in as parameters, named @p0, @p1, … in the order they are given.
    ''' </summary>
    Public Class GlobalProc

        Public Shared Function GetConnection() As NpgsqlConnection
            ' The connection is returned already open. The caller owns it and must dispose it, as
            ' the short overloads do with Using.
            Dim con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("ConnectionString").ConnectionString)
            con.Open()
            Return con
        End Function

        Private Shared Function MakeCommand(ByVal con As NpgsqlConnection, ByVal tran As NpgsqlTransaction, ByVal sql As String, ByVal values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, con, tran)
            For i As Integer = 0 To values.Length - 1
                ' A Nothing value is sent as DBNull.Value, so the parameter carries SQL NULL.
                ' Values are bound by position only, so their order must match the placeholders.
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Public Shared Function ExecuteDataTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Using con As NpgsqlConnection = GetConnection()
                ' The table is completely filled before Using closes the connection, so it stays
                ' usable after the return.
                Return ExecuteDataTable(con, Nothing, sql, values)
            End Using
        End Function

        Public Shared Function ExecuteDataTable(ByVal con As NpgsqlConnection, ByVal tran As NpgsqlTransaction, ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            ' The adapter fills through the caller's connection and transaction. Because the
            ' connection is already open, Fill leaves it open for further statements.
            Using cmd As NpgsqlCommand = MakeCommand(con, tran, sql, values), da As New NpgsqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
            Return dt
        End Function

        Public Shared Function ExecuteScalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using con As NpgsqlConnection = GetConnection()
                Return ExecuteScalar(con, Nothing, sql, values)
            End Using
        End Function

        Public Shared Function ExecuteScalar(ByVal con As NpgsqlConnection, ByVal tran As NpgsqlTransaction, ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using cmd As NpgsqlCommand = MakeCommand(con, tran, sql, values)
                ' Gives the first column of the first row, or Nothing when the query returns no
                ' rows.
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Shared Function ExecuteNonQuery(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using con As NpgsqlConnection = GetConnection()
                Return ExecuteNonQuery(con, Nothing, sql, values)
            End Using
        End Function

        Public Shared Function ExecuteNonQuery(ByVal con As NpgsqlConnection, ByVal tran As NpgsqlTransaction, ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using cmd As NpgsqlCommand = MakeCommand(con, tran, sql, values)
                ' Gives the number of rows the statement affected.
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

    End Class

End Namespace
