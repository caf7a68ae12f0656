Namespace Cylaza.Mediware.CAS.Domain

    Public Class IPcreditnoteBLL

        Public Function FetchPastrycode(ByVal mhcode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function FetchPharmcode(ByVal mhcode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function FetchVisitcode(ByVal mhcode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetCustomer() As DataTable
            Return Query("SELECT cu_code, cuc_name FROM customer ORDER BY cuc_name")
        End Function

        Public Function GetDiscountAuthority() As DataTable
            Return Query("SELECT da_code, dac_desc FROM discountauthority ORDER BY dac_desc")
        End Function

        Public Function GetInsurance() As DataTable
            Return Query("SELECT in_code, inc_desc FROM insurance ORDER BY inc_desc")
        End Function

    End Class

End Namespace
