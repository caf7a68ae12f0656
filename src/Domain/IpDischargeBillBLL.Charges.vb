Namespace Cylaza.Mediware.CAS.Domain

    Partial Public Class IpDischargeBillBLL

        ''' <summary>
        ''' The two parts of a line's patient (ch) and credit (cr) tax, as the room lines split theirs: split1 is percent per of the tax, split2
        ''' the rest (SQL expressions in, columns prefix & split1ch … out).
        ''' </summary>
        Private Shared Function TaxSplits(ByVal taxch As String, ByVal taxcr As String, ByVal per As String, Optional ByVal prefix As String = "") As String
            Dim part1 As String = "ROUND({0} * " & per & " / 100, 2)"
            Return String.Format(part1 & " AS {1}split1ch, {0} - " & part1 & " AS {1}split2ch, ", taxch, prefix) &
                String.Format(part1 & " AS {1}split1cr, {0} - " & part1 & " AS {1}split2cr", taxcr, prefix)
        End Function

        ' Totals of the live returns (refunds) of bill b, as r; all 0 when it has none.
        Private Const BillReturns As String = " CROSS JOIN LATERAL (SELECT COALESCE(SUM(rfn_groamt), 0) AS gro, COALESCE(SUM(rfn_disamt), 0) AS dis, " &
            "COALESCE(SUM(rfn_netamt), 0) AS net, COALESCE(SUM(rfn_copay), 0) AS copay, COALESCE(SUM(rfn_ptpay), 0) AS ptpay, " &
            "COALESCE(SUM(rfn_credit), 0) AS credit, COALESCE(SUM(rfn_noninsured), 0) AS nonins, COALESCE(SUM(rfn_taxch), 0) AS taxch, " &
            "COALESCE(SUM(rfn_taxcr), 0) AS taxcr, COALESCE(SUM(rfn_cessch), 0) AS cessch, COALESCE(SUM(rfn_cesscr), 0) AS cesscr " &
            "FROM billreturn WHERE bmc_slno = b.bmc_slno AND rfc_cancel <> 'Y') r "

        ''' <summary>
        ''' Procedure bills, one row per category: amounts net of refunds, and the bill's tax and refunds shared among its items by net amount.
        ''' ptpay is the patient share before refunds; Refundptpay the refunded patient share.
        ''' </summary>
        Public Function GET_LABBILLDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Return Query("SELECT x.pk_code, MAX(x.pccdesc) AS pccdesc, x.pc_code, ROUND(SUM(x.gross), 2) AS gross, ROUND(SUM(x.discount), 2) AS discount, " &
                "ROUND(SUM(x.netamount), 2) AS netamount, ROUND(SUM(x.taxch), 2) AS taxch, ROUND(SUM(x.taxcr), 2) AS taxcr, SUM(x.ptpay) AS ptpay, " &
                "ROUND(SUM(x.refundptpay), 2) AS refundptpay, ROUND(SUM(x.copayment), 2) AS copayment, ROUND(SUM(x.noninsurd), 2) AS noninsurd, " &
                "ROUND(SUM(CASE x.scheme WHEN 'Y' THEN x.taxch ELSE 0 END), 2) AS taxinsch, ROUND(SUM(CASE x.scheme WHEN 'Y' THEN 0 ELSE x.taxch END), 2) AS taxnoninsch, " &
                "ROUND(SUM(CASE x.scheme WHEN 'Y' THEN x.taxcr ELSE 0 END), 2) AS taxinscr, ROUND(SUM(CASE x.scheme WHEN 'Y' THEN 0 ELSE x.taxcr END), 2) AS taxnoninscr, " &
                TaxSplits("ROUND(SUM(x.taxch), 2)", "ROUND(SUM(x.taxcr), 2)", "MAX(x.taxsplitper)") &
                " FROM (SELECT COALESCE(b.pk_code, '') AS pk_code, p.pcc_desc AS pccdesc, d.pc_code, d.pd_slno, d.pdc_scheme AS scheme, b.bmn_taxsplitper AS taxsplitper, " &
                "d.pdn_qty * d.pdn_rate - r.gro * s.f AS gross, d.pdn_disamt - r.dis * s.f AS discount, d.pdn_netamt - r.net * s.f AS netamount, " &
                "(b.bmn_taxch - r.taxch) * s.f AS taxch, (b.bmn_taxcr - r.taxcr) * s.f AS taxcr, " &
                "CASE d.pdc_scheme WHEN 'Y' THEN d.pdn_copayment ELSE d.pdn_netamt END AS ptpay, r.ptpay * s.f AS refundptpay, " &
                "d.pdn_copayment - r.copay * s.f AS copayment, CASE d.pdc_scheme WHEN 'Y' THEN 0 ELSE d.pdn_netamt END - r.nonins * s.f AS noninsurd " &
                "FROM billmaster b JOIN billdetl d ON d.bmc_slno = b.bmc_slno LEFT JOIN proccategory p ON p.pc_code = d.pc_code" & BillReturns &
                "CROSS JOIN LATERAL (SELECT CASE WHEN b.bmn_netamt = 0 THEN 0 ELSE d.pdn_netamt / b.bmn_netamt END AS f) s " &
                "WHERE b.ip_no = @p0 AND b.bmc_type = 'LAB' AND b.bmc_cancel <> 'Y' AND " & OpenForBill("b", 1) & ") x " &
                "GROUP BY x.pk_code, x.pc_code ORDER BY MIN(x.pd_slno)", ipno, dmcslno)
        End Function

        Public Function GET_PASTRYDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Return GetChargeLines("PAS", ipno, dmcslno)
        End Function

        Public Function GET_patsurdetldata(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Return GetSurgeryItems("P", ipno, dmcslno)
        End Function

        ''' <summary>The surgeries open for the bill: operation and theatre charges of each.</summary>
        Public Function GET_patsurgDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Return Query("SELECT s.sr_slno, s.pk_code, s.srn_operation, s.srn_operdis, s.srn_opercopayamt, s.srn_operdisper, s.srn_operscheme, " &
                "s.srn_opertaxch AS opertaxch, s.srn_opertaxcr AS opertaxcr, " & TaxSplits("s.srn_opertaxch", "s.srn_opertaxcr", "s.srn_taxsplitper", "oper") & ", " &
                "s.srn_theater, s.srn_theardis, s.srn_thercopayamt, s.srn_theardisper, s.srn_therscheme, s.srn_theattaxch AS theattaxch, " &
                "s.srn_theattaxcr AS theattaxcr, " & TaxSplits("s.srn_theattaxch", "s.srn_theattaxcr", "s.srn_taxsplitper", "theat") & " FROM surgery s " &
                "WHERE s.ip_no = @p0 AND s.src_cancel <> 'Y' AND " & OpenForBill("s", 1) & " ORDER BY s.srd_date, s.sr_slno", ipno, dmcslno)
        End Function

        ''' <summary>Pharmacy bills open for the bill (list of rptpharm): FINALPAY and BMN_CREDIT are after returns, FINALPAY with the patient's tax.</summary>
        Public Function GET_PBILLDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Return Query("SELECT b.bm_no, b.bmc_slno, b.bmd_date, d.doc_name, b.bmn_groamt AS bmn_gramt, b.bmn_disamt, b.bmn_netamt, b.rpn_totcopayment, " &
                "b.bmn_taxch AS noninstax, b.bmn_cessch AS noninscess, b.bmn_taxcr AS instax, b.bmn_cesscr AS inscess, r.taxch AS noninstaxret, " &
                "r.cessch AS noninscessret, r.taxcr AS instaxret, r.cesscr AS inscessret, " &
                "b.rpn_ptpayable + b.bmn_taxch + b.bmn_cessch - r.ptpay - r.taxch - r.cessch AS finalpay, b.bmn_credit - r.credit AS bmn_credit, " &
                "r.net AS bmn_mretamtip, o.ouc_desc AS phc_name, u.usc_name AS username, b.cn_code AS pc_cntrcode, b.ou_code " &
                "FROM billmaster b LEFT JOIN doctor d ON d.do_code = b.do_code LEFT JOIN outlet o ON o.ou_code = b.ou_code " &
                "LEFT JOIN usermaster u ON u.us_code = b.us_code" & BillReturns &
                "WHERE b.ip_no = @p0 AND b.bmc_type = 'PHY' AND b.bmc_cancel <> 'Y' AND " & OpenForBill("b", 1) & " " &
                "ORDER BY b.bmd_date, b.bmc_slno", ipno, dmcslno)
        End Function

        ''' <summary>
        ''' Pharmacy bills open for the bill, one row per bill with its returns (Ret*). A bill with a credit share counts as insured
        ''' for the split of its tax into Taxins*/Taxnonins*.
        ''' </summary>
        Public Function GET_PHARMACYDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Return Query("SELECT b.bmc_slno, b.pk_code, b.bmn_groamt AS gross, b.bmn_disamt AS discount, b.rpn_totcopayment AS copay, " &
                "b.bmn_noninsured AS noninsured, b.rpn_ptpayable AS ptpay, b.bmn_taxch AS taxch, b.bmn_cessch AS cessch, b.bmn_taxcr AS taxcr, " &
                "b.bmn_cesscr AS cesscr, r.gro AS retgross, r.dis AS retdiscount, r.net AS retnet, r.copay AS retcopay, r.nonins AS retnoninsured, " &
                "r.ptpay AS retptpay, r.taxch AS rettaxch, r.cessch AS retcessch, r.taxcr AS rettaxcr, r.cesscr AS retcesscr, " &
                "i.ins * b.bmn_taxch AS taxinsch, (1 - i.ins) * b.bmn_taxch AS taxnoninsch, i.ins * b.bmn_taxcr AS taxinscr, (1 - i.ins) * b.bmn_taxcr AS taxnoninscr, " &
                "i.ins * r.taxch AS rettaxinsch, (1 - i.ins) * r.taxch AS rettaxnoninsch, i.ins * r.taxcr AS rettaxinscr, (1 - i.ins) * r.taxcr AS rettaxnoninscr, " &
                TaxSplits("b.bmn_taxch", "b.bmn_taxcr", "b.bmn_taxsplitper") & ", " & TaxSplits("r.taxch", "r.taxcr", "b.bmn_taxsplitper", "ret") & " FROM billmaster b" & BillReturns &
                "CROSS JOIN LATERAL (SELECT CASE WHEN b.bmn_credit <> 0 THEN 1 ELSE 0 END AS ins) i " &
                "WHERE b.ip_no = @p0 AND b.bmc_type = 'PHY' AND b.bmc_cancel <> 'Y' AND " & OpenForBill("b", 1) & " " &
                "ORDER BY b.bmd_date, b.bmc_slno", ipno, dmcslno)
        End Function

        Public Function GET_SERVICEDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Return GetChargeLines("SVR", ipno, dmcslno)
        End Function

        Public Function GET_surgeryotherDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Return GetSurgeryItems("O", ipno, dmcslno)
        End Function

        Public Function GET_VISITDATA(ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Return GetChargeLines("IPV", ipno, dmcslno)
        End Function

        ''' <summary>"Y" when the insurance of the patient's insurance row leaves the category out of its credit limit, else "N".</summary>
        Public Function GetExcludedCategoryStatus(ByVal insslno As String, ByVal catcode As String) As String
            Return Convert.ToString(Scalar("SELECT CASE WHEN EXISTS (SELECT 1 FROM patientinsurance i JOIN insexclude x ON x.in_code = i.in_code " &
                "WHERE i.ins_slno::text = @p0 AND x.pc_code = @p1) THEN 'Y' ELSE 'N' END", insslno, catcode))
        End Function

        ''' <summary>The surgeries open for the bill up to the given date; AMOUNT is the net operation and theatre charge, Tottax their tax.</summary>
        Public Function GetMainSurgeryDetails(ByVal ipno As String, ByVal mhcode As String, ByVal dischargeDate As Date, ByVal dmcslno As String) As DataTable
            Return Query("SELECT s.sr_slno, s.src_desc, s.srn_theardis, s.srn_operdis, s.srn_opercopayamt, s.srn_thercopayamt, " &
                "s.srn_operation - s.srn_operdis + s.srn_theater - s.srn_theardis AS amount, " &
                "s.srn_opertaxch + s.srn_opertaxcr + s.srn_theattaxch + s.srn_theattaxcr AS tottax FROM surgery s " &
                "WHERE s.ip_no = @p0 AND s.mh_code = @p1 AND s.srd_date::date <= @p2::date AND s.src_cancel <> 'Y' " &
                "AND " & OpenForBill("s", 3) & " ORDER BY s.srd_date, s.sr_slno", ipno, mhcode, dischargeDate, dmcslno)
        End Function

        Public Function GetOtherSurgery(ByVal ipno As String, ByVal mhcode As String, ByVal srslno As String) As DataTable
            Return GetSurgeryItemTotals("O", ipno, mhcode, srslno)
        End Function

        ''' <summary>The packages of the admission (all of them, or the one of pkcode).</summary>
        Public Function GetPatientPackageDetails(ByVal ipno As String, ByVal screen As String, ByVal pkcode As String, ByVal status As String) As DataTable
            Return Query("SELECT ipk_amount AS amount, ipk_appamount AS appamount, pkc_desc, pk_code, pc_code FROM ippackage " &
                         "WHERE ip_no = @p0 AND (pk_code = @p1 OR @p1 = '') ORDER BY pk_code", ipno, pkcode)
        End Function

        Public Function GetSurgeryProcedureDetails(ByVal ipno As String, ByVal mhcode As String, ByVal srslno As String) As DataTable
            Return GetSurgeryItemTotals("P", ipno, mhcode, srslno)
        End Function

        ''' <summary>Ward charges of one type (SVR services, IPV doctor visits, PAS canteen) open for the bill, one row per line.</summary>
        Private Function GetChargeLines(ByVal chctype As String, ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Return Query("SELECT c.pk_code, p.pcc_desc AS pccdesc, c.pc_code, c.chn_gross AS gross, c.chn_discount AS discount, " &
                "c.chn_gross - c.chn_discount AS netamount, c.chn_taxch AS taxch, c.chn_taxcr AS taxcr, c.chn_ptpay AS ptpay, c.chn_copay AS copay, " &
                "c.chn_noninsured AS noninsurd, CASE c.chc_scheme WHEN 'Y' THEN c.chn_taxch ELSE 0 END AS taxinsch, " &
                "CASE c.chc_scheme WHEN 'Y' THEN 0 ELSE c.chn_taxch END AS taxnoninsch, CASE c.chc_scheme WHEN 'Y' THEN c.chn_taxcr ELSE 0 END AS taxinscr, " &
                "CASE c.chc_scheme WHEN 'Y' THEN 0 ELSE c.chn_taxcr END AS taxnoninscr, " & TaxSplits("c.chn_taxch", "c.chn_taxcr", "c.chn_taxsplitper") &
                " FROM ipcharge c LEFT JOIN proccategory p ON p.pc_code = c.pc_code " &
                "WHERE c.ip_no = @p0 AND c.chc_type = @p2 AND c.chc_cancel <> 'Y' AND " & OpenForBill("c", 1) & " " &
                "ORDER BY c.ch_slno", ipno, dmcslno, chctype)
        End Function

        ''' <summary>Other charges (O) or procedure items (P) of the surgeries open for the bill, one row per item; PDN_AMOUNT is net, SRN_AMOUNT gross.</summary>
        Private Function GetSurgeryItems(ByVal sictype As String, ByVal ipno As String, ByVal dmcslno As String) As DataTable
            Return Query("SELECT COALESCE(i.pk_code, s.pk_code) AS pk_code, p.pcc_desc, i.pc_code, i.sr_slno, i.sin_qty AS srn_qty, i.sin_rate AS srn_rate, " &
                "i.sin_amount AS srn_amount, i.sin_amount - i.sin_discount AS pdn_amount, i.sin_discount AS srn_discount, i.sin_copayment AS rpn_copayment, " &
                "i.sic_scheme AS rpc_scheme, i.sin_taxch AS taxch, i.sin_taxcr AS taxcr, " & TaxSplits("i.sin_taxch", "i.sin_taxcr", "i.sin_taxsplitper") &
                " FROM surgeryitem i JOIN surgery s ON s.sr_slno = i.sr_slno LEFT JOIN proccategory p ON p.pc_code = i.pc_code " &
                "WHERE s.ip_no = @p0 AND i.sic_type = @p2 AND s.src_cancel <> 'Y' AND " & OpenForBill("s", 1) & " " &
                "ORDER BY i.si_slno", ipno, dmcslno, sictype)
        End Function

        ''' <summary>Net amount and tax of each other charge (O) or procedure item (P) of one surgery.</summary>
        Private Function GetSurgeryItemTotals(ByVal sictype As String, ByVal ipno As String, ByVal mhcode As String, ByVal srslno As String) As DataTable
            Return Query("SELECT i.sin_amount - i.sin_discount AS amount, i.sin_taxch + i.sin_taxcr AS tottax FROM surgeryitem i " &
                "JOIN surgery s ON s.sr_slno = i.sr_slno WHERE s.ip_no = @p0 AND s.mh_code = @p1 AND i.sr_slno::text = @p2 AND i.sic_type = @p3 " &
                "ORDER BY i.si_slno", ipno, mhcode, srslno, sictype)
        End Function

    End Class

End Namespace
