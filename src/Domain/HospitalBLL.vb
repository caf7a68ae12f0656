' Reads hospital master data: one hospital's tax settings, and each hospital's decimal setting in
' code order.
Namespace Cylaza.Mediware.CAS.Domain

    Public Class HospitalBLL

        Public Function GetTaxSettings(ByVal mhcode As String) As DataTable
            Return Query("SELECT mhc_gst, mhc_taxonnet, mhc_digitalbill FROM hospital WHERE mh_code = @p0", mhcode)
        End Function

        ''' <summary>
        ''' Criteria are ignored; a failed query yields an empty list, as Query then returns an
        ''' empty table.
        ''' </summary>
        Public Function Retrieve(ByVal crit As Criteria) As List(Of HospitalDto)
            Dim hospitals As New List(Of HospitalDto)
            For Each row As DataRow In Query("SELECT mhn_decimal FROM hospital ORDER BY mh_code").Rows
                hospitals.Add(New HospitalDto With {.HospitalDecimal = row("mhn_decimal").ToString()})
            Next
            Return hospitals
        End Function

    End Class

End Namespace
