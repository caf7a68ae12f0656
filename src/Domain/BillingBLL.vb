Namespace Cylaza.Mediware.CAS.Domain

    Public Class BillingBLL

        Public Function GetAccountPostDetails(ByVal mhcode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetIPCreditPostingParam(ByVal mhcode As String) As String
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
