Namespace Cylaza.Mediware.CAS.Domain

    Partial Public Class IpDischargeBillBLL

        Public Function Bl_BillCancel(ByVal dmcslno As String, ByVal usercode As String, ByVal reason As String, ByVal dacode As String, ByVal ptno As String, ByVal ipno As String, ByVal dmno As String, ByVal netamount As String, ByVal cucode As String, ByVal cacr As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function CheckBackdaysEditing(ByVal dmcslno As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function CheckCreditnotetatus(ByVal dmcslno As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function CheckDischargeBilled(ByVal ptno As String, ByVal ipno As String) As Integer
            Throw New NotImplementedException()
        End Function

        Public Function CheckDuplicateBill(ByVal ptno As String, ByVal ipno As String) As Integer
            Throw New NotImplementedException()
        End Function

        Public Function CheckDuplicateIpNo(ByVal ptno As String, ByVal mhcode As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function CheckPostingOfIP(ByVal dmcslno As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function CreditGetReceiptAmount(ByVal dmcslno As String, ByVal mhcode As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GET_DMNO(ByVal cacr As String, ByVal ptno As String, ByVal mhcode As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GET_FINYEAR() As String
            Throw New NotImplementedException()
        End Function

        Public Function GetAllocationDetails(ByVal dmcslno As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GetBillAllocatonDetails(ByVal dmcslno As String, ByVal ipno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetMasterDetailDifference(ByVal dmcslno As String, ByVal ipno As String, ByVal topInsslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetPackageBillingAmountDetails(ByVal ipno As String, ByVal pkcode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetReceiptAmount(ByVal dmcslno As String, ByVal mhcode As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GetReceiptdetails(ByVal dmcslno As String, ByVal type As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetSearchData(ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetSubmissionStatus(ByVal dmcslno As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function ReleaseLock(ByVal disbillDto As DischargebillDto, ByVal mode As String) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function save_disbill(ByVal disbillDto As DischargebillDto, ByVal roomOthers As List(Of RoomRentdetlDto), ByVal roomRent As List(Of RoomRentdetlDto), ByVal allowMultiCredit As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function SearchData(ByVal condition As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function UpdateDischargeBill(ByVal disbillDto As DischargebillDto, ByVal roomRent As List(Of RoomRentdetlDto), ByVal allServices As List(Of RoomRentdetlDto), ByVal reason As String, ByVal dacode As String, ByVal multiCredit As String) As String
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
