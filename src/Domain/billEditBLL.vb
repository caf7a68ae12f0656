Namespace Cylaza.Mediware.CAS.Domain

    Public Class billEditBLL

        Public Function GetBillAmount(ByVal bmcslno As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GetBillEditInsuraceCopay(ByVal ptno As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GetBillEditLabData(ByVal ipno As String, ByVal upto As Date, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetBillEditLabDetlData(ByVal bmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetBillEditLabTopData(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function SaveBillEditLabBill(ByVal appLog As ApplogDto, ByVal bills As List(Of BillEditDto)) As Boolean
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
