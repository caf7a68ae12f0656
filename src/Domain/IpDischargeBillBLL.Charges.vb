Namespace Cylaza.Mediware.CAS.Domain

    Partial Public Class IpDischargeBillBLL

        Public Function GET_LABBILLDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GET_PASTRYDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GET_patsurdetldata(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GET_patsurgDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GET_PBILLDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GET_PHARMACYDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GET_SERVICEDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GET_surgeryotherDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GET_VISITDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetExcludedCategoryStatus(ByVal insslno As String, ByVal catcode As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GetMainSurgeryDetails(ByVal ipno As String, ByVal mhcode As String, ByVal dischargeDate As Date, ByVal dmcslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetOtherSurgery(ByVal ipno As String, ByVal mhcode As String, ByVal srslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetPatientPackageDetails(ByVal ipno As String, ByVal screen As String, ByVal pkcode As String, ByVal status As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetSurgeryProcedureDetails(ByVal ipno As String, ByVal mhcode As String, ByVal srslno As String) As DataTable
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
