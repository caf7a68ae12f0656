Namespace Cylaza.Mediware.CAS.Domain

    Partial Public Class IpDischargeBillBLL

        Public Function GetLabBillRefundDetailBuBillNo(ByVal bmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
