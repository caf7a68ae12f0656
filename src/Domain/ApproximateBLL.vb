Namespace Cylaza.Mediware.CAS.Domain

    Public Class ApproximateBLL

        Public Function GetCategoryForRoomRentAmount(ByVal ipno As String, ByVal mhcode As String, ByVal rmslno As String, ByVal occupby As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetCategoryForRoomRentForSummary(ByVal ipno As String, ByVal mhcode As String, ByVal rmslnos As String, ByVal occupby As String, ByVal fromDate As Date, ByVal toDate As Date) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetIPParamDetails(ByVal mhcode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetPatientRommRentDetail(ByVal rmslno As String, ByVal occupby As String, ByVal ipno As String, ByVal mhcode As String, ByVal occupDate As Date, ByVal releaseDate As Object) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetRommRentBaseHour() As String
            Throw New NotImplementedException()
        End Function

        Public Function GetRoomRentBaseHr() As String
            Throw New NotImplementedException()
        End Function

        Public Function GetRoomTypeCalc(ByVal bdcode As String) As String
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
