' Fills the settings object from the first hospitalsettings row; an empty table leaves the path at
' its default.
Namespace Cylaza.Mediware.CAS.Domain

    Public Class SettingsBLL

        Public Shared Function GetHospitalSettings() As HospitalSettingsDto
            Dim settings As New HospitalSettingsDto
            Dim dt As DataTable = Query("SELECT hs_webimagepath FROM hospitalsettings")
            If dt.Rows.Count > 0 Then settings.WebImagePath = dt.Rows(0)("hs_webimagepath").ToString()
            Return settings
        End Function

    End Class

End Namespace
