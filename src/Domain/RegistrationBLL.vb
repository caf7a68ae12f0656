Namespace Cylaza.Mediware.CAS.Domain

    Public Class RegistrationBLL

        Public Function GetPatientEmployeeDetails(ByVal ptno As String) As DataTable
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
