Namespace Cylaza.Mediware.CAS.Domain

    Public Class OPBillBLL

        Public Function GetAdvance(ByVal ptno As String, ByVal mhcode As String, ByVal moduleCode As String, ByVal dmcslno As String, ByVal fromDate As Date, ByVal ipno As String, ByVal allAdvance As Boolean, ByVal toDate As Date) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetStaffcreditcustomer() As DataTable
            Return Query("SELECT o.opc_payroll, o.opc_staffcrcocode, c.cuc_name FROM opparam o LEFT JOIN customer c ON c.cu_code = o.opc_staffcrcocode ORDER BY o.mh_code")
        End Function

        Public Function Gettopupcust(ByVal insslno As String, ByVal mhcode As String) As DataTable
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
