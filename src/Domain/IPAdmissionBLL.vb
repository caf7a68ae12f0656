' Reads a hospital's admission lookups: customers, IP parameters and default IP outlet.
Namespace Cylaza.Mediware.CAS.Domain

    Public Class IPAdmissionBLL

        ''' <summary>
        ''' An empty cucode lists every customer of the hospital, by name.
        ''' </summary>
        Public Function GetCustomermulti(ByVal cucode As String, ByVal mhcode As String) As DataTable
            Return Query("SELECT cu_code, cuc_name FROM customer WHERE (cu_code = @p0 OR @p0 = '') AND mh_code = @p1 ORDER BY cuc_name", cucode, mhcode)
        End Function

        Public Function GetIPParamVariable(ByVal mhcode As String) As DataTable
            Return Query("SELECT * FROM ipparam WHERE mh_code = @p0", mhcode)
        End Function

        ''' <summary>
        ''' Empty text when no outlet is the IP default or the query fails.
        ''' </summary>
        Public Function GetOuCode(ByVal mhcode As String) As String
            Return Convert.ToString(Scalar("SELECT ou_code FROM outlet WHERE mh_code = @p0 AND ouc_ipdefault = 'Y'", mhcode))
        End Function

    End Class

End Namespace
