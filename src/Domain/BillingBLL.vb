' Reads a hospital's account postings and its IP credit-posting setting through the shared Query
' and Scalar helpers.
Namespace Cylaza.Mediware.CAS.Domain

    Public Class BillingBLL

        Public Function GetAccountPostDetails(ByVal mhcode As String) As DataTable
            Return Query("SELECT apc_flag AS poc_flag, TO_CHAR(apd_date, 'DD/MM/YYYY') AS pod_date FROM accountpost WHERE mh_code = @p0 ORDER BY apd_date", mhcode)
        End Function

        Public Function GetIPCreditPostingParam(ByVal mhcode As String) As String
            ' A null setting reads as N; no parameter row gives empty text.
            Return Convert.ToString(Scalar("SELECT COALESCE(ipc_creditpost, 'N') FROM ipparam WHERE mh_code = @p0", mhcode))
        End Function

    End Class

End Namespace
