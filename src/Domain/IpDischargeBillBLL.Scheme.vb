Namespace Cylaza.Mediware.CAS.Domain

    Partial Public Class IpDischargeBillBLL

        Public Function GetProcedureScheme(ByVal ipno As String, ByVal ptno As String, ByVal mhcode As String, ByVal sccode As String, ByVal insslno As String, ByVal rccode As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function ReloadProcedureInsurance(ByVal ipno As String, ByVal ptno As String, ByVal mhcode As String, ByVal sccode As String, ByVal insslno As String) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function SaveCoveredAllProcedures(ByVal ipno As String) As Boolean
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
