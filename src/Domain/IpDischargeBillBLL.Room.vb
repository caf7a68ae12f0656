Namespace Cylaza.Mediware.CAS.Domain

    Partial Public Class IpDischargeBillBLL

        ''' <summary>The rent lines of the stays (one per occupancy and rent category) with the admission's co-pay percent and the stored room tax.</summary>
        Private Const RoomRentSelect As String =
            "SELECT rd.rm_slno, rm.ip_no, rm.rmc_mhcode, rd.pc_code, pc.pcc_desc, b.rt_code, b.rc_code, rm.bd_code, rm.rmc_occupby, rd.rdn_order, " &
            "rd.rdn_amount, rd.rdn_hosamount, rd.rdn_hourrate, rd.rdn_discountper, rd.dc_code, rd.rdc_scheme AS rpc_scheme, " &
            "CASE rd.rdc_scheme WHEN 'Y' THEN ip.ip_copaymentoer ELSE 0 END AS ip_copaymentoer, rm.rmc_taxcode, rm.rmn_taxper, rm.rmn_taxper AS taxper, " &
            "rm.rmn_taxsplitper, rm.rmc_taxonnet, rm.rmc_taxneeded, rm.rm_pkcode, rm.rmc_rentsharetype, rm.rmc_minhourtaken, rm.rmc_insinfo, " &
            "rd.rdn_tottax AS tottax, rd.rdn_tottaxch AS tottaxch, rd.rdn_tottaxcr AS tottaxcr, " &
            "CASE rd.rdc_scheme WHEN 'Y' THEN rd.rdn_tottaxch ELSE 0 END AS taxinsch, CASE rd.rdc_scheme WHEN 'Y' THEN 0 ELSE rd.rdn_tottaxch END AS taxnoninsch, " &
            "CASE rd.rdc_scheme WHEN 'Y' THEN rd.rdn_tottaxcr ELSE 0 END AS taxinscr, CASE rd.rdc_scheme WHEN 'Y' THEN 0 ELSE rd.rdn_tottaxcr END AS taxnoninscr, " &
            "rd.rdn_taxsplit1ch AS split1ch, rd.rdn_taxsplit2ch AS split2ch, rd.rdn_taxsplit1cr AS split1cr, rd.rdn_taxsplit2cr AS split2cr " &
            "FROM roomrentdetl rd JOIN roommove rm ON rm.rm_slno = rd.rm_slno JOIN bed b ON b.bd_code = rm.bd_code " &
            "JOIN proccategory pc ON pc.pc_code = rd.pc_code JOIN ipadmission ip ON ip.ip_no = rm.ip_no "

        ''' <summary>Whole days of a stay: release (or now, while occupied) less occupation, by date.</summary>
        Private Const StayDays As String = "(COALESCE(rm.rmd_relesedate, LOCALTIMESTAMP)::date - rm.rmd_occupdate::date)"

        ''' <summary>The rent lines of an admission; an empty room type, stay or occupant means all.</summary>
        Public Function GET_ROOMRENTDATA(ByVal ipno As String, ByVal rtcode As String, ByVal rmslno As String, ByVal occupby As String) As DataTable
            Return Query(RoomRentSelect & "WHERE rm.ip_no = @p0 AND (@p1 = '' OR b.rt_code = @p1) AND (@p2 = '' OR rd.rm_slno::text = @p2) " &
                "AND (@p3 = '' OR rm.rmc_occupby = @p3) ORDER BY rm.rmd_occupdate, rd.rdn_order", ipno, rtcode, rmslno, occupby)
        End Function

        ''' <summary>The rent lines of one stay of the admission.</summary>
        Public Function GetCategoryWiseDetl(ByVal rmslno As String, ByVal ipno As String, ByVal rtcode As String, ByVal occupby As String, ByVal dmcslno As String) As DataTable
            Return Query(RoomRentSelect & "WHERE rd.rm_slno::text = @p0 AND rm.ip_no = @p1 AND (@p2 = '' OR b.rt_code = @p2) AND (@p3 = '' OR rm.rmc_occupby = @p3) " &
                "ORDER BY rd.rdn_order", rmslno, ipno, rtcode, occupby)
        End Function

        Public Function GetIsHalfDayFromBed(ByVal bdcode As String) As String
            Return Convert.ToString(Scalar("SELECT COALESCE((SELECT bdc_halfday FROM bed WHERE bd_code = @p0), 'N')", bdcode))
        End Function

        ''' <summary>Days of the stay times its daily rent (all categories).</summary>
        Public Function GetPatientRommRentAmount(ByVal rmslno As String, ByVal occupby As String, ByVal ipno As String, ByVal mhcode As String) As String
            Return Convert.ToString(Scalar("SELECT COALESCE((SELECT " & StayDays & " * SUM(rd.rdn_amount) FROM roommove rm JOIN roomrentdetl rd ON rd.rm_slno = rm.rm_slno " &
                "WHERE rm.rm_slno::text = @p0 AND rm.rmc_occupby = @p1 AND rm.ip_no = @p2 AND rm.rmc_mhcode = @p3 GROUP BY rm.rm_slno), 0)", rmslno, occupby, ipno, mhcode))
        End Function

        ''' <summary>Whole days of the stay (the page adds its grace-hour and same-day rules).</summary>
        Public Function GetPatientRommRentDays(ByVal rmslno As String, ByVal occupby As String, ByVal ipno As String, ByVal mhcode As String) As String
            Return Convert.ToString(Scalar("SELECT COALESCE((SELECT " & StayDays & " FROM roommove rm " &
                "WHERE rm.rm_slno::text = @p0 AND rm.rmc_occupby = @p1 AND rm.ip_no = @p2 AND rm.rmc_mhcode = @p3), 0)", rmslno, occupby, ipno, mhcode))
        End Function

        ''' <summary>The stays of an admission in occupation order (an empty stay or room type means all), dates as text dd/MM/yyyy hh:mm:ss tt.</summary>
        Public Function GetPatientRommRentDetails(ByVal rmslno As String, ByVal query As String, ByVal ipno As String, ByVal mhcode As String, ByVal queryDate As Date, ByVal rtcode As String) As DataTable
            Return BllData.Query("SELECT rm.rm_slno, b.bdc_no, rt.rtc_desc, TO_CHAR(rm.rmd_occupdate, 'DD/MM/YYYY HH12:MI:SS AM') AS rmd_occupdate, " &
                "TO_CHAR(rm.rmd_relesedate, 'DD/MM/YYYY HH12:MI:SS AM') AS rmd_relesedate, CASE rm.rmc_occupby WHEN 'P' THEN 'Patient' ELSE 'Bystander' END AS patienttype, " &
                "b.rt_code AS rmc_rtcode, rm.rmc_occupby, rm.rm_pkcode AS pk_code, rm.bd_code, rm.rmc_relesetype " &
                "FROM roommove rm JOIN bed b ON b.bd_code = rm.bd_code JOIN roomtype rt ON rt.rt_code = b.rt_code " &
                "WHERE rm.ip_no = @p0 AND rm.rmc_mhcode = @p1 AND (@p2 = '' OR rm.rm_slno::text = @p2) AND (@p3 = '' OR b.rt_code = @p3) " &
                "ORDER BY rm.rmd_occupdate, rm.rm_slno", ipno, mhcode, rmslno, rtcode)
        End Function

        Public Function GetRMDiscount(ByVal rmslno As String, ByVal ipno As String) As DataTable
            Return Query("SELECT rd.pc_code, rd.rdn_discountper FROM roomrentdetl rd JOIN roommove rm ON rm.rm_slno = rd.rm_slno " &
                "WHERE rd.rm_slno::text = @p0 AND rm.ip_no = @p1 ORDER BY rd.rdn_order", rmslno, ipno)
        End Function

        Public Function GetRoomCategoryList(ByVal ipno As String) As DataTable
            Return Query("SELECT rc_code, rcc_desc FROM roomcategory ORDER BY rcc_desc")
        End Function

        ''' <summary>The room lines saved on a discharge bill, in the columns of the room grid.</summary>
        Public Function GetRoomRentDetailsOnEdit(ByVal dmcslno As String) As DataTable
            Return Query("SELECT dr.drn_slno, dr.rm_slno, b.bdc_no, rt.rtc_desc, b.rt_code, dr.drn_days AS days, rm.rmc_occupby AS occupby, rm.rm_pkcode AS pk_code, " &
                "TO_CHAR(rm.rmd_occupdate, 'DD/MM/YYYY HH12:MI:SS AM') AS rmd_occupdate, TO_CHAR(rm.rmd_relesedate, 'DD/MM/YYYY HH12:MI:SS AM') AS rmd_relesedate, " &
                "CASE rm.rmc_occupby WHEN 'P' THEN 'Patient' ELSE 'Bystander' END AS patienttype, dr.drn_rent AS rent, dr.drn_totalnet AS totalnet, " &
                "dr.drn_discount AS discount, dr.drn_totaltax AS totaltax " &
                "FROM dischargeroom dr JOIN roommove rm ON rm.rm_slno = dr.rm_slno JOIN bed b ON b.bd_code = rm.bd_code JOIN roomtype rt ON rt.rt_code = b.rt_code " &
                "WHERE dr.dmc_slno = @p0 ORDER BY rm.rmd_occupdate, dr.drn_slno", dmcslno)
        End Function

        ''' <summary>The tax slab that holds a daily rent.</summary>
        Public Function GetSlabDetails(ByVal amount As Double) As DataTable
            Return Query("SELECT rs.rsc_txcode, rs.rsn_taxsplitper, tx.txn_salper FROM roomslab rs JOIN taxmaster tx ON tx.tx_code = rs.rsc_txcode " &
                "WHERE @p0 BETWEEN rs.rsn_from AND rs.rsn_to ORDER BY rs.rsn_from LIMIT 1", amount)
        End Function

        ''' <summary>
        ''' Writes rent lines (stay rm_slno, category) in one transaction: type "T" their computed tax, type "R" the rate,
        ''' discount percent and insured flag corrected in the room-rent grid.
        ''' </summary>
        Public Function UpdateRoomRentDetl(ByVal roomRentList As List(Of RoomRentdetlDto), ByVal type As String) As Boolean
            Return InTransaction(Function(con, tran)
                    For Each line As RoomRentdetlDto In roomRentList
                        If type = "T" Then
                            GlobalProc.ExecuteNonQuery(con, tran, "UPDATE roomrentdetl SET rdc_taxcode = @p2, rdn_taxper = @p3, rdn_taxsplitper = @p4, rdn_tottax = @p5, " &
                                "rdn_tottaxch = @p6, rdn_tottaxcr = @p7, rdn_taxsplit1 = @p8, rdn_taxsplit2 = @p9, rdn_taxsplit1ch = @p10, rdn_taxsplit2ch = @p11, " &
                                "rdn_taxsplit1cr = @p12, rdn_taxsplit2cr = @p13 WHERE rm_slno::text = @p0 AND pc_code = @p1",
                                line.rmslno, line.pccode, line.Taxcode, Val(line.Taxper), Val(line.Taxsplitper), Val(line.Tottax), Val(line.Tottaxch), Val(line.Tottaxcr),
                                Val(line.Taxsplit1), Val(line.Taxsplit2), Val(line.Taxsplit1ch), Val(line.Taxsplit2ch), Val(line.Taxsplit1cr), Val(line.Taxsplit2cr))
                        ElseIf type = "R" Then
                            GlobalProc.ExecuteNonQuery(con, tran, "UPDATE roomrentdetl SET rdn_amount = @p2, rdn_discountper = @p3, rdc_scheme = @p4 " &
                                "WHERE rm_slno::text = @p0 AND pc_code = @p1", line.rmslno, line.pcode, Val(line.rdnamount), Val(line.discountperc), line.rpcscheme)
                        End If
                    Next
                    Return True
                End Function)
        End Function

        ''' <summary>
        ''' Reprices the admission's open service lines at the tariff of billing room category rccode (the scheme's rate before the
        ''' hospital's) and splits them again: with an insurance or scheme a covered line leaves the patient the admission's
        ''' co-payment percent (of net when the co-payment is based on net, else of gross); any other line the patient pays in full.
        ''' False when the category is unknown or the update fails.
        ''' </summary>
        Public Function GetProcedureInsurance(ByVal ipno As String, ByVal ptno As String, ByVal mhcode As String, ByVal sccode As String, ByVal insslno As String, ByVal rccode As String, ByVal screen As String) As Boolean
            If Scalar("SELECT 1 FROM roomcategory WHERE rc_code = @p0", rccode) Is Nothing Then Return False
            Return InTransaction(Function(con, tran)
                    GlobalProc.ExecuteNonQuery(con, tran, "UPDATE ipcharge c SET chn_rate = t.rate, chn_gross = ROUND(c.chn_qty * t.rate, 2) FROM ipadmission ip, " &
                        "(SELECT DISTINCT ON (pc_code) pc_code, tfn_rate AS rate FROM tariff WHERE rc_code = @p1 AND rt_code = '' AND sc_code IN (@p2, '') " &
                        "ORDER BY pc_code, sc_code DESC) t WHERE t.pc_code = c.pc_code AND ip.ip_no = c.ip_no AND c.ip_no = @p0 AND ip.pt_no = @p3 " &
                        "AND ip.mh_code = @p4 AND c.chc_type = 'SVR' AND c.chc_cancel <> 'Y' AND c.dmc_slno IS NULL", ipno, rccode, sccode, ptno, mhcode)
                    GlobalProc.ExecuteNonQuery(con, tran, "UPDATE ipcharge c SET chn_copay = CASE WHEN s.covered THEN s.share ELSE 0 END, " &
                        "chn_ptpay = CASE WHEN s.covered THEN s.share ELSE s.net END, chn_noninsured = CASE WHEN s.covered THEN 0 ELSE s.net END " &
                        "FROM (SELECT x.ch_slno, x.chc_scheme = 'Y' AND (@p1 <> '' OR @p2 <> '') AS covered, x.chn_gross - x.chn_discount AS net, " &
                        "ROUND(CASE ip.ip_coperbasedon WHEN 'N' THEN x.chn_gross - x.chn_discount ELSE x.chn_gross END * ip.ip_copaymentoer / 100, 2) AS share " &
                        "FROM ipcharge x JOIN ipadmission ip ON ip.ip_no = x.ip_no WHERE x.ip_no = @p0 AND ip.pt_no = @p3 AND ip.mh_code = @p4 " &
                        "AND x.chc_type = 'SVR' AND x.chc_cancel <> 'Y' AND x.dmc_slno IS NULL) s WHERE c.ch_slno = s.ch_slno", ipno, sccode, insslno, ptno, mhcode)
                    Return True
                End Function)
        End Function

        ''' <summary>The tariff of rent category type in room type rtcode of room category rmcode: the scheme's rate, else the hospital's.</summary>
        Public Function GetRoomtypeWiseDetails(ByVal rtcode As String, ByVal rmcode As String, ByVal sccode As String, ByVal type As String) As DataTable
            Return Query("SELECT tfn_rate AS rdn_amount, tfn_discountper AS discountper FROM tariff WHERE rt_code = @p0 AND rc_code = @p1 " &
                "AND sc_code IN (@p2, '') AND pc_code = @p3 ORDER BY sc_code DESC LIMIT 1", rtcode, rmcode, sccode, type)
        End Function

    End Class

End Namespace
