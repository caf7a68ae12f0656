Namespace Cylaza.Mediware.CAS.Domain

    Partial Public Class IpDischargeBillBLL

        ''' <summary>
        ''' Cancels a bill in one transaction: it is marked cancelled (C) with the reason, authority, user and time; the charges, bills and
        ''' surgeries it held are open again for a new bill, the advances it settled are released, and the cancel goes to the application log.
        ''' Returns "1", or "0" when no bill was cancelled.
        ''' </summary>
        Public Function Bl_BillCancel(ByVal dmcslno As String, ByVal usercode As String, ByVal reason As String, ByVal dacode As String, ByVal ptno As String, ByVal ipno As String, ByVal dmno As String, ByVal netamount As String, ByVal cucode As String, ByVal cacr As String) As String
            Return If(InTransaction(Function(con, tran)
                    If GlobalProc.ExecuteNonQuery(con, tran, "UPDATE dischargebill SET dmc_cancel = 'C', dmc_cancelreason = @p1, dmc_canceldacode = NULLIF(@p2, ''), " &
                                                  "dmc_cancelus = @p3, dmd_canceldate = now() WHERE dmc_slno = @p0 AND dmc_cancel <> 'C'", dmcslno, reason, dacode, usercode) = 0 Then Return False
                    For Each table As String In {"ipcharge", "billmaster", "surgery"}
                        GlobalProc.ExecuteNonQuery(con, tran, "UPDATE " & table & " SET dmc_slno = NULL WHERE dmc_slno = @p0", dmcslno)
                    Next
                    GlobalProc.ExecuteNonQuery(con, tran, "UPDATE disbilladvance SET oac_cancel = 'Y' WHERE dmc_slno = @p0", dmcslno)
                    GlobalProc.ExecuteNonQuery(con, tran, "INSERT INTO applog (mh_code, alc_module, alc_screen, alc_action, alc_pkslno, alc_refno, pt_no, ip_no, cu_code, " &
                        "alc_cacr, aln_amount, alc_reason, da_code, us_code) SELECT mh_code, 'IP', 'DISCHARGEBILL', 'CANCEL', dmc_slno, @p1, @p2, @p3, NULLIF(@p4, ''), " &
                        "@p5, @p6, @p7, NULLIF(@p8, ''), @p9 FROM dischargebill WHERE dmc_slno = @p0", dmcslno, dmno, ptno, ipno, cucode, cacr, Num(netamount), reason, dacode, usercode)
                    Return True
                End Function), "1", "0")
        End Function

        ''' <summary>Why a bill of an earlier day may no longer be edited; "" for a bill of today.</summary>
        Public Function CheckBackdaysEditing(ByVal dmcslno As String) As String
            Return Convert.ToString(Scalar("SELECT CASE WHEN dmd_date::date < CURRENT_DATE THEN 'Back date editing not allowed' ELSE '' END " &
                                           "FROM dischargebill WHERE dmc_slno = @p0", dmcslno))
        End Function

        ''' <summary>The number of live credit notes given on the bill.</summary>
        Public Function CheckCreditnotetatus(ByVal dmcslno As String) As String
            Return Convert.ToString(Scalar("SELECT COUNT(*) FROM ipcreditnote WHERE dmc_slno = @p0 AND icc_cancel = 'N'", dmcslno))
        End Function

        ''' <summary>The live discharge bills of the admission (0: not billed).</summary>
        Public Function CheckDischargeBilled(ByVal ptno As String, ByVal ipno As String) As Integer
            Return Convert.ToInt32(Scalar("SELECT COUNT(*) FROM dischargebill WHERE pt_no = @p0 AND ip_no = @p1 AND dmc_cancel = 'N'", ptno, ipno))
        End Function

        ''' <summary>The patient's live discharge bills of admissions later than this one.</summary>
        Public Function CheckDuplicateBill(ByVal ptno As String, ByVal ipno As String) As Integer
            Return Convert.ToInt32(Scalar("SELECT COUNT(*) FROM dischargebill b JOIN ipadmission i ON i.ip_no = b.ip_no WHERE b.pt_no = @p0 " &
                                          "AND b.dmc_cancel = 'N' AND i.ipd_date > (SELECT ipd_date FROM ipadmission WHERE ip_no = @p1)", ptno, ipno))
        End Function

        ''' <summary>"N" when the patient is admitted again (an admission not yet discharged), else "Y".</summary>
        Public Function CheckDuplicateIpNo(ByVal ptno As String, ByVal mhcode As String) As String
            Return Convert.ToString(Scalar("SELECT CASE WHEN EXISTS (SELECT 1 FROM ipadmission WHERE pt_no = @p0 AND mh_code = @p1 AND ipd_disc IS NULL " &
                                           "AND ipc_cancel = 'N') THEN 'N' ELSE 'Y' END", ptno, mhcode))
        End Function

        ''' <summary>"1" when the day of the bill is already posted to the accounts (IP posting), else "0".</summary>
        Public Function CheckPostingOfIP(ByVal dmcslno As String) As String
            Return Convert.ToString(Scalar("SELECT CASE WHEN EXISTS (SELECT 1 FROM dischargebill b JOIN accountpost a ON a.mh_code = b.mh_code " &
                                           "AND a.apc_flag = 'IPP' WHERE b.dmc_slno = @p0 AND b.dmd_date::date <= a.apd_date) THEN '1' ELSE '0' END", dmcslno))
        End Function

        ''' <summary>What the credit customer paid against the bill.</summary>
        Public Function CreditGetReceiptAmount(ByVal dmcslno As String, ByVal mhcode As String) As String
            Return ReceiptAmount("C", dmcslno, mhcode)
        End Function

        ''' <summary>The next printable bill number of the hospital (000001, 000002, …: the search pads a number to six digits), from its counter in the IP parameters.</summary>
        Public Function GET_DMNO(ByVal cacr As String, ByVal ptno As String, ByVal mhcode As String) As String
            Dim last As Object = Scalar("UPDATE ipparam SET ipn_lastdmno = ipn_lastdmno + 1 WHERE mh_code = @p0 RETURNING ipn_lastdmno", mhcode)
            Return If(last Is Nothing, "", CInt(last).ToString("000000"))
        End Function

        ''' <summary>The financial year (April to March) of today, written as 2026-27.</summary>
        Public Function GET_FINYEAR() As String
            Dim first As Integer = If(Today.Month >= 4, Today.Year, Today.Year - 1)
            Return first & "-" & ((first + 1) Mod 100).ToString("00")
        End Function

        ''' <summary>"Y" when the credit of the bill is allocated in a customer's payment, else "N".</summary>
        Public Function GetAllocationDetails(ByVal dmcslno As String) As String
            Return Convert.ToString(Scalar("SELECT CASE WHEN EXISTS (SELECT 1 FROM billallocation WHERE dmc_slno = @p0 AND dpc_cancel = 'N') " &
                                           "THEN 'Y' ELSE 'N' END", dmcslno))
        End Function

        ''' <summary>The live allocations of the bill's credit in customers' payments (Type Top-up: to the customer that took the co-payment).</summary>
        Public Function GetBillAllocatonDetails(ByVal dmcslno As String, ByVal ipno As String) As DataTable
            Return Query("SELECT a.dp_no, a.dpd_date, CASE WHEN a.cu_code = b.dmc_copayded_cucode THEN 'Top-up' ELSE 'Credit' END AS type, c.cuc_name, " &
                "a.dpn_allocamt AS alloc_amt, a.dpn_discount AS discount, a.dpn_allocamt + a.dpn_discount AS settled_amt FROM billallocation a " &
                "JOIN dischargebill b ON b.dmc_slno = a.dmc_slno LEFT JOIN customer c ON c.cu_code = a.cu_code " &
                "WHERE a.dmc_slno = @p0 AND b.ip_no = @p1 AND a.dpc_cancel = 'N' ORDER BY a.dpd_date", dmcslno, ipno)
        End Function

        ''' <summary>The saved totals of the bill (Mast*, none for a new bill) beside the sums of the lines it holds or may take (Det*, room rent aside: the page adds it).</summary>
        Public Function GetMasterDetailDifference(ByVal dmcslno As String, ByVal ipno As String, ByVal topInsslno As String) As DataTable
            Return Query("SELECT m.dmn_netamt AS mastnet, m.dmn_ptpayable + m.dmn_advancech AS mastptpay, m.dmn_credit AS mastcredit, " &
                "m.dmn_salestaxch + m.dmn_salestaxcr + m.dmn_cessch + m.dmn_cesscr AS masttax, d.net AS detnet, d.ptpay AS detptpay, " &
                "d.net - d.ptpay AS detcredit, d.tax AS dettax, k.pack AS detpack FROM (SELECT COALESCE(SUM(l.net), 0) AS net, " &
                "COALESCE(SUM(l.ptpay), 0) AS ptpay, COALESCE(SUM(l.tax), 0) AS tax FROM " & BillLines &
                "AND l.ip_no = @p1 AND " & OpenForBill("l", 0) & " AND (COALESCE(l.pk_code, '') = '' " &
                "OR NOT EXISTS (SELECT 1 FROM ippackage k WHERE k.ip_no = l.ip_no AND k.ipk_amount > 0))) d " &
                "CROSS JOIN (SELECT COALESCE(SUM(ipk_amount), 0) AS pack FROM ippackage WHERE ip_no = @p1) k " &
                "LEFT JOIN dischargebill m ON m.dmc_slno = @p0", dmcslno, ipno)
        End Function

        ''' <summary>Net and tax of the admission's charge lines that come under the package.</summary>
        Public Function GetPackageBillingAmountDetails(ByVal ipno As String, ByVal pkcode As String) As DataTable
            Return Query("SELECT COALESCE(SUM(l.net), 0) AS net, COALESCE(SUM(l.tax), 0) AS tax FROM " & BillLines &
                         "AND l.ip_no = @p0 AND l.pk_code = @p1", ipno, pkcode)
        End Function

        ''' <summary>What the patient paid against the bill.</summary>
        Public Function GetReceiptAmount(ByVal dmcslno As String, ByVal mhcode As String) As String
            Return ReceiptAmount("P", dmcslno, mhcode)
        End Function

        ''' <summary>What the live receipts of the bill settled (type SC: the patient's, negative for a refund) and the discount given there; no row without receipts.</summary>
        Public Function GetReceiptdetails(ByVal dmcslno As String, ByVal type As String) As DataTable
            Return Query("SELECT SUM(rcn_amount) AS settlement, SUM(rcn_discount) AS discount FROM ipreceipt WHERE dmc_slno = @p0 AND rcc_cancel = 'N' " &
                         "AND rcc_type = @p1 HAVING COUNT(*) > 0", dmcslno, If(type = "SC", "P", type))
        End Function

        ''' <summary>A saved bill as one row per line (its category, amounts, shares and taxes), each with the master's fields.</summary>
        Public Function GetSearchData(ByVal dmcslno As String) As DataTable
            Return Query("SELECT m.dmc_slno, m.dmc_sendforapproval, m.dmc_detmodified, m.dmc_cancel, m.dmc_desc, m.cu_code, m.do_code, d.doc_name, " &
                "(SELECT MAX(a.dp_no) FROM billallocation a WHERE a.dmc_slno = m.dmc_slno AND a.dpc_cancel = 'N') AS dpc_slno, m.dmc_empcode, " &
                "e.emc_name AS name, m.dmc_copayded_split, m.dmc_copayded_insslno, m.dmc_cacr, m.dmn_finalptpayable, m.rpn_totcopayment, m.dmn_cessch, " &
                "m.dmn_salestaxch, m.dmn_cesscr, m.dmn_salestaxcr, m.dmn_credit, m.dmn_advancecr, m.dmn_advancech, c.pcc_desc, l.pc_code, l.pk_code, " &
                "l.dsn_room + l.dsn_service + l.dsn_visit + l.dsn_nursing + l.dsn_surgery + l.dsn_other AS gross, l.dsn_retgross, l.dsn_discount, " &
                "l.dsn_retdis, l.dsn_inssaletax AS taxcr, l.dsn_inscess AS cesscr, l.dsn_noninssaletax AS taxch, l.dsn_noninscess AS cessch, " &
                "l.dsn_ptpayable, l.dsn_packageamt, l.dsn_packageadjamt, l.dsn_notinsured, l.rpn_copayment, l.dsn_copaytaxch AS instaxch, " &
                "l.dsn_taxsplit1ch AS split1ch, l.dsn_taxsplit2ch AS split2ch, l.dsn_taxsplit1cr AS split1cr, l.dsn_taxsplit2cr AS split2cr " &
                "FROM dischargebill m JOIN dischargebilldetl l ON l.dmc_slno = m.dmc_slno LEFT JOIN proccategory c ON c.pc_code = l.pc_code " &
                "LEFT JOIN doctor d ON d.do_code = m.do_code LEFT JOIN employee e ON e.em_code = m.dmc_empcode WHERE m.dmc_slno = @p0 ORDER BY l.ds_slno", dmcslno)
        End Function

        ''' <summary>"N" while the insurance claim of the bill is not submitted.</summary>
        Public Function GetSubmissionStatus(ByVal dmcslno As String) As String
            Return Convert.ToString(Scalar("SELECT COALESCE((SELECT dmc_claimsubmit FROM dischargebill WHERE dmc_slno = @p0), 'N')", dmcslno))
        End Function

        ''' <summary>Releases the edit locks that this machine holds on the admission's bill (in edit mode E also those on the bill's serial).</summary>
        Public Function ReleaseLock(ByVal disbillDto As DischargebillDto, ByVal mode As String) As Boolean
            Try
                GlobalProc.ExecuteNonQuery("DELETE FROM tracelock WHERE trc_screen = 'DBED' AND trc_machine = @p2 AND (trc_ipno = @p0 OR (@p3 = 'E' AND trc_pkslno = @p1))",
                                           If(disbillDto.IP_NO, ""), If(disbillDto.DMC_SLNO, ""), disbillDto.Trc_Machine, If(mode, ""))
                Return True
            Catch ex As Exception
                LogError(ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Saves a new bill in one transaction: the master, its lines, its room lines (roomOthers: one per stay; roomRent: one per stay
        ''' and rent category) and the advances it settles; the admission's open charges and bills and the listed surgeries go on it
        ''' and its lock is released. Returns the bill number, or "" when it failed.
        ''' </summary>
        Public Function save_disbill(ByVal disbillDto As DischargebillDto, ByVal roomOthers As List(Of RoomRentdetlDto), ByVal roomRent As List(Of RoomRentdetlDto), ByVal allowMultiCredit As String) As String
            If disbillDto.DMC_CANCEL = "" Then disbillDto.DMC_CANCEL = "N"
            Return If(InTransaction(Function(con, tran)
                    InsertRow(con, tran, "dischargebill", disbillDto)
                    WriteBillLines(con, tran, disbillDto, roomOthers, roomRent)
                    Return True
                End Function), disbillDto.DM_NO, "")
        End Function

        ''' <summary>The bills that the page's condition (" And …" on Disbillmast, Ipadmiss and Patinsurance) finds, latest first.</summary>
        Public Function SearchData(ByVal condition As String) As DataTable
            Return Query("SELECT Disbillmast.dmc_slno, Disbillmast.dm_no, Disbillmast.dmd_date, Disbillmast.dmc_cacr, Disbillmast.dmc_cancel, " &
                "Disbillmast.pt_no, Disbillmast.ip_no, Ipadmiss.ptc_ptname, Disbillmast.dmn_netamt, Disbillmast.dmn_finalptpayable, " &
                "Disbillmast.dmn_finalcredit, u.usc_name, i.inc_desc AS insurance FROM dischargebill Disbillmast JOIN (SELECT a.ip_no, a.ins_slno, " &
                "p.ptc_ptname FROM ipadmission a JOIN patient p ON p.pt_no = a.pt_no) Ipadmiss ON Ipadmiss.ip_no = Disbillmast.ip_no " &
                "LEFT JOIN patientinsurance Patinsurance ON Patinsurance.ins_slno = Ipadmiss.ins_slno LEFT JOIN insurance i ON i.in_code = Patinsurance.in_code " &
                "LEFT JOIN usermaster u ON u.us_code = Disbillmast.us_code WHERE true " & condition & " ORDER BY Disbillmast.dmd_date DESC, Disbillmast.dm_no DESC")
        End Function

        ''' <summary>
        ''' Updates a saved bill in one transaction: its master but for serial, number, year, state and maker, with who changed it,
        ''' why and on whose discount authority; its lines, room lines and advances are written anew as for save_disbill, so its
        ''' details agree with it again (dmc_detmodified N).
        ''' Returns the bill serial, or "" when it failed.
        ''' </summary>
        Public Function UpdateDischargeBill(ByVal disbillDto As DischargebillDto, ByVal roomRent As List(Of RoomRentdetlDto), ByVal allServices As List(Of RoomRentdetlDto), ByVal reason As String, ByVal dacode As String, ByVal multiCredit As String) As String
            If disbillDto.DMC_MULTICREDITDISBILL Is Nothing Then disbillDto.DMC_MULTICREDITDISBILL = multiCredit
            Dim cols As Dictionary(Of String, Object) = Columns(disbillDto)
            For Each key As String In {"DMC_SLNO", "DM_NO", "DMC_FINYEAR", "DMC_CANCEL", "US_CODE"}
                cols.Remove(key)
            Next
            Dim values As New List(Of Object) From {disbillDto.DMC_SLNO, reason, dacode, disbillDto.US_CODE}
            values.AddRange(cols.Values)
            Return If(InTransaction(Function(con, tran)
                    If GlobalProc.ExecuteNonQuery(con, tran, "UPDATE dischargebill SET dmc_detmodified = 'N', dmc_editreason = @p1, dmc_editdacode = @p2, dmc_editus = @p3, dmd_editdate = now(), " &
                                                  String.Join(", ", cols.Keys.Select(Function(c, i) c & " = COALESCE(@p" & (i + 4) & ", " & c & ")")) &
                                                  " WHERE dmc_slno = @p0", values.ToArray()) = 0 Then Return False
                    For Each table As String In {"dischargebilldetl", "dischargeroomdetl", "dischargeroom", "disbilladvance"}
                        GlobalProc.ExecuteNonQuery(con, tran, "DELETE FROM " & table & " WHERE dmc_slno = @p0", disbillDto.DMC_SLNO)
                    Next
                    WriteBillLines(con, tran, disbillDto, roomRent, allServices)
                    Return True
                End Function), disbillDto.DMC_SLNO, "")
        End Function

        ''' <summary>
        ''' The charge lines a discharge bill takes, as l (ip_no, dmc_slno, kind, pk_code, net, ptpay: the patient share, tax), with the
        ''' admission a and its IP parameters p: canteen charges, procedure and pharmacy bills only when the parameters put them on the bill.
        ''' </summary>
        Private Const BillLines As String =
            "(SELECT ip_no, dmc_slno, chc_type AS kind, pk_code, chn_gross - chn_discount AS net, chn_ptpay AS ptpay, chn_taxch + chn_taxcr AS tax " &
            "FROM ipcharge WHERE chc_cancel <> 'Y' UNION ALL SELECT b.ip_no, b.dmc_slno, b.bmc_type, b.pk_code, b.bmn_groamt - b.bmn_disamt - r.gro + r.dis, " &
            "b.rpn_ptpayable - r.ptpay, b.bmn_taxch + b.bmn_taxcr + b.bmn_cessch + b.bmn_cesscr - r.taxch - r.taxcr - r.cessch - r.cesscr " &
            "FROM billmaster b" & BillReturns & "WHERE b.bmc_cancel <> 'Y' UNION ALL SELECT ip_no, dmc_slno, 'SUG', pk_code, " &
            "srn_operation - srn_operdis + srn_theater - srn_theardis, CASE srn_operscheme WHEN 'Y' THEN srn_opercopayamt ELSE srn_operation - srn_operdis END " &
            "+ CASE srn_therscheme WHEN 'Y' THEN srn_thercopayamt ELSE srn_theater - srn_theardis END, srn_opertaxch + srn_opertaxcr + srn_theattaxch + srn_theattaxcr " &
            "FROM surgery WHERE src_cancel <> 'Y' UNION ALL SELECT s.ip_no, s.dmc_slno, 'SUG', COALESCE(i.pk_code, s.pk_code), i.sin_amount - i.sin_discount, " &
            "CASE i.sic_scheme WHEN 'Y' THEN i.sin_copayment ELSE i.sin_amount - i.sin_discount END, i.sin_taxch + i.sin_taxcr " &
            "FROM surgeryitem i JOIN surgery s ON s.sr_slno = i.sr_slno WHERE s.src_cancel <> 'Y') l " &
            "JOIN ipadmission a ON a.ip_no = l.ip_no JOIN ipparam p ON p.mh_code = a.mh_code " &
            "WHERE CASE l.kind WHEN 'PAS' THEN p.ipc_pastry WHEN 'LAB' THEN p.ipc_bill WHEN 'PHY' THEN p.ipc_pharmacy ELSE 'Y' END = 'Y' "

        ''' <summary>The live receipts of one type (P patient, C credit customer) against a bill.</summary>
        Private Function ReceiptAmount(ByVal type As String, ByVal dmcslno As String, ByVal mhcode As String) As String
            Return Convert.ToString(Scalar("SELECT COALESCE(SUM(rcn_amount), 0) FROM ipreceipt WHERE dmc_slno = @p0 AND mh_code = @p1 " &
                                           "AND rcc_type = @p2 AND rcc_cancel = 'N'", dmcslno, mhcode, type))
        End Function

        ''' <summary>An amount as the page passes it, in text ("" or Nothing: 0).</summary>
        Private Shared Function Num(ByVal value As String) As Decimal
            Return If(String.IsNullOrWhiteSpace(value), 0D, Decimal.Parse(value, Globalization.NumberStyles.Any))
        End Function

        ''' <summary>
        ''' A DTO as a table row: each String or Date property but the lock fields (Trc_/Trn_) is the column of its name;
        ''' amounts (xxN_) are numbers, DMD_ texts dates, and an unset date is Nothing.
        ''' </summary>
        Private Shared Function Columns(ByVal dto As Object) As Dictionary(Of String, Object)
            Dim cols As New Dictionary(Of String, Object)
            For Each prop As Reflection.PropertyInfo In dto.GetType().GetProperties()
                Dim value As Object = prop.GetValue(dto, Nothing)
                If prop.Name.StartsWith("Tr") Then Continue For
                If prop.PropertyType Is GetType(Date) Then
                    cols(prop.Name) = If(CDate(value) = Date.MinValue, Nothing, value)
                ElseIf prop.PropertyType Is GetType(String) Then
                    Dim text As String = CStr(value)
                    If prop.Name Like "??N_*" Then
                        cols(prop.Name) = Num(text)
                    ElseIf prop.Name Like "DMD_*" Then
                        cols(prop.Name) = If(String.IsNullOrWhiteSpace(text), Nothing, CObj(CDate(text)))
                    Else
                        cols(prop.Name) = text
                    End If
                End If
            Next
            Return cols
        End Function

        ''' <summary>Inserts a DTO as a row of the table (see Columns).</summary>
        Private Shared Sub InsertRow(ByVal con As Npgsql.NpgsqlConnection, ByVal tran As Npgsql.NpgsqlTransaction, ByVal table As String, ByVal dto As Object)
            Dim cols As Dictionary(Of String, Object) = Columns(dto)
            GlobalProc.ExecuteNonQuery(con, tran, "INSERT INTO " & table & " (" & String.Join(", ", cols.Keys) & ") VALUES (" &
                                       String.Join(", ", cols.Keys.Select(Function(c, i) "@p" & i)) & ")", cols.Values.ToArray())
        End Sub

        ''' <summary>
        ''' Writes the lines of a bill whose master is written (detail lines, room lines per stay with the totals of its rent lines,
        ''' rent lines, settled advances), puts the admission's open lines on it and releases the lock of its admission.
        ''' </summary>
        Private Sub WriteBillLines(ByVal con As Npgsql.NpgsqlConnection, ByVal tran As Npgsql.NpgsqlTransaction, ByVal dto As DischargebillDto,
                                   ByVal stays As List(Of RoomRentdetlDto), ByVal rents As List(Of RoomRentdetlDto))
            Dim slno As String = dto.DMC_SLNO
            For Each line As DischargebilldetlDto In dto.disbilldetlist
                line.DMC_SLNO = slno
                InsertRow(con, tran, "dischargebilldetl", line)
            Next
            For Each stay As RoomRentdetlDto In stays
                Dim lines = rents.Where(Function(r) r.rmslno = stay.rmslno)
                GlobalProc.ExecuteNonQuery(con, tran, "INSERT INTO dischargeroom (dmc_slno, rm_slno, drn_days, drn_rent, drn_totalnet, drn_discount, drn_totaltax) " &
                    "VALUES (@p0, @p1::integer, @p2, @p3, @p4, @p5, @p6)", slno, stay.rmslno, Num(stay.drndays), Num(stay.rent),
                    lines.Sum(Function(r) Num(r.netamt)), lines.Sum(Function(r) Num(r.disamt)), lines.Sum(Function(r) Num(r.Tottax)))
            Next
            For Each r As RoomRentdetlDto In rents
                GlobalProc.ExecuteNonQuery(con, tran, "INSERT INTO dischargeroomdetl (dmc_slno, rm_slno, pc_code, rdn_order, rdn_days, rdn_amount, rdn_discountper, " &
                    "rdn_disamt, rdn_copayper, rdn_copayamt, rdn_netamt, rdc_scheme, rdn_tottax, rdn_tottaxch, rdn_tottaxcr) " &
                    "VALUES (@p0, @p1::integer, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14)", slno, r.rmslno, r.pccode, Num(r.order),
                    Num(r.days), Num(r.rdnamount), Num(r.discountperc), Num(r.disamt), Num(r.coperc), Num(r.copayamt), Num(r.netamt), r.rpcscheme,
                    Num(r.Tottax), Num(r.Tottaxch), Num(r.Tottaxcr))
            Next
            For Each adv As DisbillAdvanceDto In dto.disbillAdvance
                ' The page writes "NULL" for an advance that is not cancelled.
                GlobalProc.ExecuteNonQuery(con, tran, "INSERT INTO disbilladvance (dmc_slno, ar_slno, oac_amount, oac_cancel, oac_mhcode) " &
                    "VALUES (@p0, @p1::integer, @p2, NULLIF(@p3, 'NULL'), @p4)", slno, adv.AR_SLNO, Num(adv.OAC_AMOUNT), adv.OAC_CANCEL, adv.OAC_MHCODE)
            Next
            GlobalProc.ExecuteNonQuery(con, tran, "UPDATE ipcharge c SET dmc_slno = @p0 FROM ipadmission a JOIN ipparam p ON p.mh_code = a.mh_code " &
                "WHERE a.ip_no = c.ip_no AND c.ip_no = @p1 AND c.dmc_slno IS NULL AND c.chc_cancel <> 'Y' AND (c.chc_type <> 'PAS' OR p.ipc_pastry = 'Y')", slno, dto.IP_NO)
            GlobalProc.ExecuteNonQuery(con, tran, "UPDATE billmaster b SET dmc_slno = @p0 FROM ipparam p WHERE p.mh_code = b.mh_code AND b.ip_no = @p1 " &
                "AND b.dmc_slno IS NULL AND b.bmc_cancel <> 'Y' AND CASE b.bmc_type WHEN 'LAB' THEN p.ipc_bill WHEN 'PHY' THEN p.ipc_pharmacy END = 'Y'", slno, dto.IP_NO)
            GlobalProc.ExecuteNonQuery(con, tran, "UPDATE surgery SET dmc_slno = @p0 WHERE sr_slno::text = ANY(@p1) AND dmc_slno IS NULL", slno, dto.SR_SLNOlist.ToArray())
            GlobalProc.ExecuteNonQuery(con, tran, "DELETE FROM tracelock WHERE trc_screen = 'DBED' AND trc_ipno = @p0", dto.IP_NO)
        End Sub

    End Class

End Namespace
