' Reads the uncancelled refunds of one bill, each joined to its bill for the counter and outlet,
' oldest first.
Namespace Cylaza.Mediware.CAS.Domain

    Partial Public Class IpDischargeBillBLL

        ''' <summary>The live refunds of a lab bill, with the bill's counter and outlet.</summary>
        Public Function GetLabBillRefundDetailBuBillNo(ByVal bmcslno As String) As DataTable
            ' Each side's total tax includes its cess. The bill key is compared as text, so a
            ' string that is not a number finds no rows rather than failing a cast.
            Return Query("SELECT r.rf_no, r.rf_slno AS rfc_slno, b.cn_code, b.ou_code, r.rfd_date, r.rfn_groamt, r.rfn_disamt, r.rfn_netamt, " &
                "r.rfn_copay AS rpn_rttotcopayment, r.rfn_taxch + r.rfn_cessch AS rfn_tottaxch, r.rfn_taxcr + r.rfn_cesscr AS rfn_tottaxcr, " &
                "r.rfn_ptpay AS rpn_rtptpayable, r.rfn_credit AS bmn_rtcredit, o.ouc_desc FROM billreturn r JOIN billmaster b ON b.bmc_slno = r.bmc_slno " &
                "LEFT JOIN outlet o ON o.ou_code = b.ou_code WHERE r.bmc_slno::text = @p0 AND r.rfc_cancel <> 'Y' ORDER BY r.rfd_date, r.rf_slno", bmcslno)
        End Function

    End Class

End Namespace
