Namespace Cylaza.Mediware.CAS.Domain

    Partial Public Class IpDischargeBillBLL

        Public Function GET_ROOMRENTDATA(ByVal ipno As String, ByVal rtcode As String, ByVal rmslno As String, ByVal occupby As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetCategoryWiseDetl(ByVal rmslno As String, ByVal ipno As String, ByVal rtcode As String, ByVal occupby As String, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetIsHalfDayFromBed(ByVal bdcode As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GetPatientRommRentAmount(ByVal rmslno As String, ByVal occupby As String, ByVal ipno As String, ByVal mhcode As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GetPatientRommRentDays(ByVal rmslno As String, ByVal occupby As String, ByVal ipno As String, ByVal mhcode As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GetPatientRommRentDetails(ByVal rmslno As String, ByVal query As String, ByVal ipno As String, ByVal mhcode As String, ByVal queryDate As Date, ByVal rtcode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetRMDiscount(ByVal rmslno As String, ByVal ipno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetRoomCategoryList(ByVal ipno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetRoomRentDetailsOnEdit(ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetSlabDetails(ByVal amount As Double) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function UpdateRoomRentDetl(ByVal roomRentList As List(Of RoomRentdetlDto), ByVal type As String) As Boolean
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
