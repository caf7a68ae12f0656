Namespace Cylaza.Mediware.CAS.Domain

    Public Class PatientBLL

        Public Function PatientNumberConvert(ByVal ptno As String) As String
            ' The number as the records hold it: trimmed and upper-cased; an admission (IP) number gives its patient's number.
            Dim number As String = Convert.ToString(ptno).Trim().ToUpperInvariant()
            Dim patient As Object = Scalar("SELECT pt_no FROM ipadmission WHERE ip_no = @p0", number)
            Return If(patient Is Nothing, number, patient.ToString())
        End Function

    End Class

End Namespace
