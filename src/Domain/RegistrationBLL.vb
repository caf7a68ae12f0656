' Returns the employee linked through ptc_empid together with two of the patient's fields; with no
' matching employee there is no row.
Namespace Cylaza.Mediware.CAS.Domain

    Public Class RegistrationBLL

        Public Function GetPatientEmployeeDetails(ByVal ptno As String) As DataTable
            Return Query("SELECT e.emc_alias, e.emn_ageyrs, e.coc_name, e.dpc_desc, e.dsc_desc, e.emd_doj, e.emc_name, p.ptc_deppenduniq AS deppenduniq, " &
                         "p.ptc_rec_desc AS rec_desc FROM patient p JOIN employee e ON e.em_code = p.ptc_empid WHERE p.pt_no = @p0", ptno)
        End Function

    End Class

End Namespace
