Imports System.Reflection
Imports Cylaza.Mediware.CAS.SqlDataLayer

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

        Friend Sub LogError(ByVal ex As Exception)
            _genFun.AddToLogFile("Method : " & New StackFrame(2).GetMethod().Name & " , Exception: " & ex.Message, ex, "", "")
        End Sub

    End Module

End Namespace
