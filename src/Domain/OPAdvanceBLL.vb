' Lists the discount authorities granted to a user through userauthority, sorted by description.
Namespace Cylaza.Mediware.CAS.Domain

    Public Class OPAdvanceBLL

        Public Function GetDiscountAuthority(ByVal usercode As String) As DataTable
            Return Query("SELECT d.da_code, d.dac_desc FROM discountauthority d JOIN userauthority u ON u.da_code = d.da_code WHERE u.us_code = @p0 ORDER BY d.dac_desc", usercode)
        End Function

    End Class

End Namespace
