Namespace Cylaza.Mediware.CAS.Domain

    Public Class billEditBLL

        Public Function GetBillAmount(ByVal bmcslno As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GetBillEditInsuraceCopay(ByVal ptno As String) As String
            Throw New NotImplementedException()
        End Function

        ''' <summary>The procedure (lab) bills open for the bill, dated up to the day of upto.</summary>
        Public Function GetBillEditLabData(ByVal ipno As String, ByVal upto As Date, ByVal dmcslno As String) As DataTable
            Return Query("SELECT b.bm_no, b.bmc_slno, b.dmc_slno, b.bmd_date FROM billmaster b WHERE b.ip_no = @p0 AND b.bmc_type = 'LAB' " &
                "AND b.bmc_cancel <> 'Y' AND b.bmd_date::date <= @p1::date AND (b.dmc_slno IS NULL OR b.dmc_slno = NULLIF(TRIM(@p2), '')) " &
                "ORDER BY b.bmd_date, b.bmc_slno", ipno, upto, dmcslno)
        End Function

        Public Function GetBillEditLabDetlData(ByVal bmcslno As String) As DataTable
            Return Query("SELECT ROW_NUMBER() OVER (ORDER BY d.pd_slno) AS slno, d.bmc_slno, d.pdc_desc, d.pdn_qty, d.pdn_rate, d.pdn_disper AS bmn_disper, " &
                "d.pdn_disamt AS bmn_disamt, d.pdn_netamt AS bmn_netamt, d.pdn_copayper AS rpn_copaymentper, d.pdn_copayment AS rpn_copayment, " &
                "d.pdc_scheme AS rpc_scheme, b.ou_code, b.cn_code FROM billdetl d JOIN billmaster b ON b.bmc_slno = d.bmc_slno " &
                "WHERE d.bmc_slno::text = @p0 ORDER BY d.pd_slno", bmcslno)
        End Function

        ''' <summary>The procedure (lab) bills open for the bill (dmcslno blank: not yet billed), with their refunded amount.</summary>
        Public Function GetBillEditLabTopData(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Return Query("SELECT b.bm_no, b.bmc_slno, to_char(b.bmd_date, 'DD/MM/YYYY HH12:MI:SS AM') AS bmd_date, b.bmn_groamt, b.bmn_disamt, " &
                "(SELECT COALESCE(SUM(r.rfn_netamt), 0) FROM billreturn r WHERE r.bmc_slno = b.bmc_slno AND r.rfc_cancel <> 'Y') AS bmn_refund, " &
                "b.bmn_netamt, b.rpn_totcopayment, b.bmn_taxch AS taxch, b.bmn_taxcr AS taxcr, b.rpn_ptpayable, b.bmn_credit, o.ouc_desc, b.cn_code, " &
                "b.ou_code, u.usc_name AS username FROM billmaster b LEFT JOIN outlet o ON o.ou_code = b.ou_code " &
                "LEFT JOIN usermaster u ON u.us_code = b.us_code WHERE b.ip_no = @p0 AND b.bmc_type = 'LAB' AND b.bmc_cancel <> 'Y' " &
                "AND (b.dmc_slno IS NULL OR b.dmc_slno = NULLIF(TRIM(@p1), '')) ORDER BY b.bmd_date, b.bmc_slno", ipno, dmcslno)
        End Function

        Public Function SaveBillEditLabBill(ByVal appLog As ApplogDto, ByVal bills As List(Of BillEditDto)) As Boolean
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
