' Reads lookups for IP credit notes: three category codes from a hospital's IP parameters, each
' left-joined to its description, plus unfiltered customer, discount-authority and insurance lists
' sorted by name.
Namespace Cylaza.Mediware.CAS.Domain

    Public Class IPcreditnoteBLL

        ''' <summary>
        ''' Aliased vsdesc like the visit code; a code with no category row still returns, its
        ''' description null.
        ''' </summary>
        Public Function FetchPastrycode(ByVal mhcode As String) As DataTable
            Return Query("SELECT p.ipc_canteencode, c.pcc_desc AS vsdesc FROM ipparam p LEFT JOIN proccategory c ON c.pc_code = p.ipc_canteencode WHERE p.mh_code = @p0", mhcode)
        End Function

        Public Function FetchPharmcode(ByVal mhcode As String) As DataTable
            Return Query("SELECT p.ipc_phcode, c.pcc_desc AS phdesc FROM ipparam p LEFT JOIN proccategory c ON c.pc_code = p.ipc_phcode WHERE p.mh_code = @p0", mhcode)
        End Function

        Public Function FetchVisitcode(ByVal mhcode As String) As DataTable
            Return Query("SELECT p.ipc_vscode, c.pcc_desc AS vsdesc FROM ipparam p LEFT JOIN proccategory c ON c.pc_code = p.ipc_vscode WHERE p.mh_code = @p0", mhcode)
        End Function

        ''' <summary>
        ''' Customers of all hospitals, unlike the hospital-filtered lookup in IPAdmissionBLL.
        ''' </summary>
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
