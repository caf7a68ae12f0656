Imports System.Reflection
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' How the business classes read the database: a failed query is written to the error log and
    ''' gives an empty table (or Nothing), as the page's own handlers do with their exceptions.
    ''' </summary>
    Friend Module BllData

        Private ReadOnly _genFun As New GenFunction

        Friend Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Try
                Return GlobalProc.ExecuteDataTable(sql, values)
            Catch ex As Exception
                LogError(ex)
                Return New DataTable
            End Try
        End Function

        Friend Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Try
                Return GlobalProc.ExecuteScalar(sql, values)
            Catch ex As Exception
                LogError(ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' The condition on the line alias for the bill in parameter @p(param): a new bill ("") takes the lines on no bill yet,
        ''' a saved one its own lines and those added since.
        ''' </summary>
        Friend Function OpenForBill(ByVal lineAlias As String, ByVal param As Integer) As String
            Return "(" & lineAlias & ".dmc_slno IS NULL OR " & lineAlias & ".dmc_slno = NULLIF(TRIM(@p" & param & "), ''))"
        End Function

        ''' <summary>Runs work in one transaction, kept when work gives True; False (and the error logged) otherwise.</summary>
        Friend Function InTransaction(ByVal work As Func(Of NpgsqlConnection, NpgsqlTransaction, Boolean)) As Boolean
            Try
                Using con As NpgsqlConnection = GlobalProc.GetConnection(), tran As NpgsqlTransaction = con.BeginTransaction()
                    If Not work(con, tran) Then Return False
                    tran.Commit()
                    Return True
                End Using
            Catch ex As Exception
                LogError(ex)
                Return False
            End Try
        End Function

        Friend Sub LogError(ByVal ex As Exception)
            _genFun.AddToLogFile("Method : " & New StackFrame(2).GetMethod().Name & " , Exception: " & ex.Message, ex, "", "")
        End Sub

    End Module

End Namespace
