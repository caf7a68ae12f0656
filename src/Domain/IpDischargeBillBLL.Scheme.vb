Namespace Cylaza.Mediware.CAS.Domain

    Partial Public Class IpDischargeBillBLL

        ''' <summary>The open ward charges (services, visits, canteen) of admission @p0: the procedures these members reprice and cover.</summary>
        Private Const OpenCharges As String = "c.ip_no = @p0 AND c.chc_cancel <> 'Y' AND c.dmc_slno IS NULL"

        ''' <summary>
        ''' Applies scheme sccode ("" for none) to the admission for this bill: its ward charges are repriced by the scheme's
        ''' rates (the standard rate where the scheme has none) and their shares worked out again. "Y" when applied, else "".
        ''' insslno and rccode are not used: the scheme's rates hold for any insurance and room category.
        ''' </summary>
        Public Function GetProcedureScheme(ByVal ipno As String, ByVal ptno As String, ByVal mhcode As String, ByVal sccode As String, ByVal insslno As String, ByVal rccode As String) As String
            Return If(ChangeCharges(ipno, "UPDATE ipadmission SET sc_code = NULLIF(@p3, '') WHERE ip_no = @p0 AND pt_no = @p1 AND mh_code = @p2",
                "WITH n AS (SELECT c.ch_slno, COALESCE(c.chn_stdrate, c.chn_rate) AS std, COALESCE(r.scn_rate, c.chn_stdrate, c.chn_rate) AS rate " &
                "FROM ipcharge c LEFT JOIN schemerate r ON r.sc_code = @p3 AND r.pc_code = c.pc_code WHERE " & OpenCharges & ") " &
                "UPDATE ipcharge c SET chn_stdrate = n.std, chn_rate = n.rate, chn_gross = c.chn_qty * n.rate FROM n WHERE c.ch_slno = n.ch_slno",
                ipno, ptno, mhcode, sccode), "Y", "")
        End Function

        ''' <summary>
        ''' Bills the admission to the patient's insurance insslno (its payer, and scheme sccode or else the insurance's own) and
        ''' works out the shares of its ward charges again. False when insslno is not an insurance of the patient.
        ''' </summary>
        Public Function ReloadProcedureInsurance(ByVal ipno As String, ByVal ptno As String, ByVal mhcode As String, ByVal sccode As String, ByVal insslno As String) As Boolean
            Return ChangeCharges(ipno, "UPDATE ipadmission ip SET ins_slno = i.ins_slno, cu_code = i.cu_code, sc_code = COALESCE(NULLIF(@p3, ''), i.sc_code) " &
                "FROM patientinsurance i WHERE ip.ip_no = @p0 AND ip.pt_no = @p1 AND ip.mh_code = @p2 AND i.pt_no = ip.pt_no AND i.ins_slno::text = @p4",
                Nothing, ipno, ptno, mhcode, sccode, insslno)
        End Function

        ''' <summary>Marks every open ward charge of an insured admission covered, the patient paying the admission's co-payment. False when it has none or no insurance.</summary>
        Public Function SaveCoveredAllProcedures(ByVal ipno As String) As Boolean
            Return ChangeCharges(ipno, "UPDATE ipcharge c SET chc_scheme = 'Y' FROM ipadmission ip WHERE ip.ip_no = c.ip_no AND ip.ins_slno IS NOT NULL AND " & OpenCharges, Nothing, ipno)
        End Function

        ''' <summary>
        ''' In one transaction: runs change (it must touch a row, else nothing is kept), then reprice (if given), then works out
        ''' each open ward charge's shares again: covered, the co-payment percent of the admission on gross (basis N: on net);
        ''' else non-insured, the net. The values go in as @p0 (the admission) and on.
        ''' </summary>
        Private Function ChangeCharges(ByVal ipno As String, ByVal change As String, ByVal reprice As String, ByVal ParamArray values() As Object) As Boolean
            Return InTransaction(Function(con, tran)
                    If GlobalProc.ExecuteNonQuery(con, tran, change, values) = 0 Then Return False
                    If reprice IsNot Nothing Then GlobalProc.ExecuteNonQuery(con, tran, reprice, values)
                    GlobalProc.ExecuteNonQuery(con, tran, "WITH s AS (SELECT c.ch_slno, CASE c.chc_scheme WHEN 'Y' THEN ROUND(ip.ip_copaymentoer * " &
                        "CASE ip.ip_coperbasedon WHEN 'N' THEN c.chn_gross - c.chn_discount ELSE c.chn_gross END / 100, 2) ELSE 0 END AS copay, " &
                        "CASE c.chc_scheme WHEN 'Y' THEN 0 ELSE c.chn_gross - c.chn_discount END AS noninsured " &
                        "FROM ipcharge c JOIN ipadmission ip ON ip.ip_no = c.ip_no WHERE " & OpenCharges & ") " &
                        "UPDATE ipcharge c SET chn_copay = s.copay, chn_noninsured = s.noninsured, chn_ptpay = s.copay + s.noninsured FROM s WHERE c.ch_slno = s.ch_slno", ipno)
                    Return True
                End Function)
        End Function

    End Class

End Namespace
