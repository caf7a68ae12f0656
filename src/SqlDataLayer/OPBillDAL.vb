Namespace Cylaza.Mediware.CAS.SqlDataLayer

    Public Class OPBillDAL

        ''' <summary>The currency the system writes amounts in, such as "INR".</summary>
        Public Function GetCurrencyNotation() As String
            Return Convert.ToString(GlobalProc.ExecuteScalar("SELECT hs_currency FROM hospitalsettings"))
        End Function

    End Class

End Namespace
