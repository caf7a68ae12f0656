Namespace Cylaza.Mediware.CAS.Domain

    Public Class billEditBLL

        ''' <summary>The net amount the lab bill holds now (before a correction).</summary>
        Public Function GetBillAmount(ByVal bmcslno As String) As String
            Return Convert.ToString(Scalar("SELECT bmn_netamt FROM billmaster WHERE bmc_slno::text = @p0", bmcslno))
        End Function

        ''' <summary>What the co-payment of the patient's last admission is taken on: G gross, N net amount.</summary>
        Public Function GetBillEditInsuraceCopay(ByVal ptno As String) As String
            Return Convert.ToString(Scalar("SELECT ip_coperbasedon FROM ipadmission WHERE pt_no = @p0 AND ipc_cancel <> 'Y' ORDER BY ipd_date DESC LIMIT 1", ptno))
        End Function

        ''' <summary>The procedure (lab) bills open for the bill, dated up to the day of upto.</summary>
        Public Function GetBillEditLabData(ByVal ipno As String, ByVal upto As Date, ByVal dmcslno As String) As DataTable
            Return Query("SELECT b.bm_no, b.bmc_slno, b.dmc_slno, b.bmd_date FROM billmaster b WHERE b.ip_no = @p0 AND b.bmc_type = 'LAB' " &
                "AND b.bmc_cancel <> 'Y' AND b.bmd_date::date <= @p1::date AND " & OpenForBill("b", 2) & " " &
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
                "AND " & OpenForBill("b", 1) & " ORDER BY b.bmd_date, b.bmc_slno", ipno, dmcslno)
        End Function

        ''' <summary>
        ''' Stores corrected lab bills. The page sends the lines it shows (one bill's) with every bill: they go, in order, into the bill
        ''' that has as many lines and whose new net amount they add up to, with that bill's new totals and a log row; other bills stay.
        ''' </summary>
        Public Function SaveBillEditLabBill(ByVal appLog As ApplogDto, ByVal bills As List(Of BillEditDto)) As Boolean
            Return InTransaction(Function(con, tran)
                    For Each bill As BillEditDto In bills
                        Dim lines As DataTable = GlobalProc.ExecuteDataTable(con, tran, "SELECT pd_slno FROM billdetl WHERE bmc_slno::text = @p0 ORDER BY pd_slno", bill.BMC_SLNO)
                        If lines.Rows.Count <> bill.billEditDtoList.Count OrElse Math.Abs(bill.billEditDtoList.Sum(Function(l) Val(l.BMN_NETAMT)) - Val(bill.BMN_NETAMT)) > 0.005 Then Continue For
                        For i As Integer = 0 To lines.Rows.Count - 1
                            Dim line As BillEditDto = bill.billEditDtoList(i)
                            GlobalProc.ExecuteNonQuery(con, tran, "UPDATE billdetl SET pdn_disper = @p1, pdn_disamt = @p2, pdn_netamt = @p3, pdn_copayment = @p4 WHERE pd_slno = @p0",
                                lines.Rows(i)("pd_slno"), Val(line.BMN_DISPER), Val(line.BMN_DISAMT), Val(line.BMN_NETAMT), Val(line.RPN_COPAYMENT))
                        Next
                        GlobalProc.ExecuteNonQuery(con, tran, "UPDATE billmaster SET bmn_groamt = @p1, bmn_disamt = @p2, bmn_netamt = @p3, rpn_totcopayment = @p4, " &
                            "rpn_ptpayable = @p5, bmn_credit = @p6, bmc_recedited = 'Y', bmn_noninsured = (SELECT COALESCE(SUM(d.pdn_netamt), 0) FROM billdetl d " &
                            "WHERE d.bmc_slno = billmaster.bmc_slno AND d.pdc_scheme <> 'Y') WHERE bmc_slno::text = @p0", bill.BMC_SLNO, Val(bill.BMN_GROAMT),
                            Val(bill.BMN_DISAMT), Val(bill.BMN_NETAMT), Val(bill.RPN_TOTCOPAYMENT), Val(bill.RPN_PTPAYABLE), Val(bill.BMN_CREDIT))
                        GlobalProc.ExecuteNonQuery(con, tran, "INSERT INTO billeditlog (bmc_slno, apn_before, apn_after, apc_remarks, us_code, mh_code) " &
                            "VALUES (@p0::integer, @p1, @p2, @p3, @p4, @p5)", bill.BMC_SLNO, Val(bill.APC_BEFORE), Val(bill.BMN_NETAMT), bill.BMC_RECEDITED, bill.UserCode, bill.MH_CODE)
                    Next
                    Return True
                End Function)
        End Function

    End Class

End Namespace
