' Reads and writes the discharge-bill side of an admission: the next bill serial, the discharged
' admission's header, the hospital's parameter row, the insurance and scheme the admission
' carries, and the lock rows that show who holds a bill open. Each method runs one parameterised
' statement through Query or Scalar, with values bound as @p0 on in argument order. The exception
' is InsertBlockDischargeBill, which replaces a lock row inside InTransaction.
' SelectBlockListForEditing reads back the rows that InsertBlockDischargeBill writes.
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    Partial Public Class IpDischargeBillBLL

        ''' <summary>
        ''' The next bill serial for the hospital is the highest serial read as an integer, plus
        ''' one, so 1 when there is none yet; serials 9 and 10 give 11, where a text maximum would
        ''' pick 9.
        ''' </summary>
        Public Function GET_DMCSLNO(ByVal mhcode As String) As String
            Return Convert.ToString(Scalar("SELECT COALESCE(MAX(dmc_slno::integer), 0) + 1 FROM dischargebill WHERE mh_code = @p0", mhcode))
        End Function

        ''' <summary>
        ''' Only a discharged (ipd_disc set), uncancelled admission of the hospital yields a row.
        ''' dmc_slno is its highest uncancelled discharge bill, null when none, and pkc_status falls
        ''' back to N without a package row. Age is whole years from birth to admission date with '
        ''' Y' appended, so a patient one day short of 40 gets '39 Y'. The LEFT JOINs keep the row
        ''' when a lookup such as bed, doctor or employee is missing.
        ''' </summary>
        Public Function GET_IPADMISDATA(ByVal ipno As String, ByVal mhcode As String) As DataTable
            Return Query("SELECT ip.ipc_taxreq, (SELECT MAX(b.dmc_slno) FROM dischargebill b WHERE b.ip_no = ip.ip_no AND b.dmc_cancel = 'N') AS dmc_slno, " &
                "ip.ipd_date, ip.ipd_disc, ip.ipc_copayded_split, ip.at_code AS ipc_admittypcode, a.atc_desc AS admittype, a.atc_type AS admittypecode, " &
                "ip.bd_code, ip.cu_code, ip.do_code, ip.pk_code, ip.pt_code, ip.rc_code, ip.rs_code, p.sa_code, ip.ipc_inspprovalcode, p.ptc_photo AS ptphoto, " &
                "ip.ipc_disbillprocess_uscode, ip.ipc_empcode, ip.ins_slno, t.ptc_desc AS patype, s.sac_desc AS salutn, p.ptc_ptname, p.ptc_mobile, p.ptc_type, " &
                "EXTRACT(YEAR FROM AGE(ip.ipd_date, p.ptd_dob)) || ' Y' AS age, d.doc_name AS docname, c.rcc_desc AS rmcatg, bd.bdc_no AS bedno, " &
                "p.ptc_loadd1, p.ptc_loadd2, p.ptc_loadd3, p.ptc_loadd4, ip.ip_cardno, ip.ip_refdate, ip.ipc_inhouse AS ipcinhouse, ip.ipc_insclaim, " &
                "p.ptc_empid, e.emc_name AS empname, COALESCE((SELECT MAX(k.pkc_status) FROM ippackage k WHERE k.ip_no = ip.ip_no), 'N') AS pkc_status, " &
                "ip.ec_code AS endtype, en.ecc_desc " &
                "FROM ipadmission ip JOIN patient p ON p.pt_no = ip.pt_no LEFT JOIN salutation s ON s.sa_code = p.sa_code " &
                "LEFT JOIN patienttype t ON t.pt_code = ip.pt_code LEFT JOIN doctor d ON d.do_code = ip.do_code LEFT JOIN bed bd ON bd.bd_code = ip.bd_code " &
                "LEFT JOIN roomcategory c ON c.rc_code = ip.rc_code LEFT JOIN admittype a ON a.at_code = ip.at_code " &
                "LEFT JOIN employee e ON e.em_code = p.ptc_empid LEFT JOIN endorsement en ON en.ec_code = ip.ec_code " &
                "WHERE ip.ip_no = @p0 AND ip.mh_code = @p1 AND ip.ipd_disc IS NOT NULL AND ip.ipc_cancel = 'N'", ipno, mhcode)
        End Function

        ''' <summary>
        ''' Picks the latest uncancelled admission by admission date; Convert.ToString turns a
        ''' Nothing or DBNull result into an empty string.
        ''' </summary>
        Public Function GET_IPNO(ByVal ptno As String) As String
            Return Convert.ToString(Scalar("SELECT ip_no FROM ipadmission WHERE pt_no = @p0 AND ipc_cancel = 'N' ORDER BY ipd_date DESC LIMIT 1", ptno))
        End Function

        ''' <summary>
        ''' Returns all ipparam columns of the hospital plus the descriptions of its two procedure
        ''' categories; a category with no match leaves its description null.
        ''' </summary>
        Public Function GET_IPPARAMDATA(ByVal mhcode As String) As DataTable
            Return Query("SELECT p.*, o.pcc_desc AS operdesc, t.pcc_desc AS therdesc FROM ipparam p LEFT JOIN proccategory o ON o.pc_code = p.ipc_oper " &
                         "LEFT JOIN proccategory t ON t.pc_code = p.ipc_ther WHERE p.mh_code = @p0", mhcode)
        End Function

        Public Function GET_PATIENTDATA(ByVal ptno As String) As DataTable
            Return Query("SELECT ptc_patient, ptc_mlc AS mlc, ptc_pttype FROM patient WHERE pt_no = @p0", ptno)
        End Function

        ''' <summary>
        ''' Gives an empty string when the serial matches no bill.
        ''' </summary>
        Public Function GetIpNoFromDischargebill(ByVal dmcslno As String) As String
            Return Convert.ToString(Scalar("SELECT ip_no FROM dischargebill WHERE dmc_slno = @p0", dmcslno))
        End Function

        ''' <summary>
        ''' Reads the insurance the admission is billed under (ins_slno, as ReloadProcedureInsurance
        ''' sets it). The inner joins give no row when the admission has no insurance or the insurer
        ''' is missing. Policy, limit and scheme columns come back null when absent. sc_code is the
        ''' insurance's own scheme, not the admission's, which GetPatientScheme reads.
        ''' </summary>
        Public Function GetPatientInsurance(ByVal ipno As String, ByVal mhcode As String) As DataTable
            Return Query("SELECT n.inc_desc, po.poc_name, i.ins_policyno, i.ins_slno, ip.ip_coperbasedon, d.ind_ipmaxlimit, i.sc_code, s.scc_covercanteen, " &
                "p.ptc_iprecalcrequired, i.cu_code, p.ptc_copayded_insslno " &
                "FROM ipadmission ip JOIN patientinsurance i ON i.ins_slno = ip.ins_slno JOIN insurance n ON n.in_code = i.in_code " &
                "JOIN patient p ON p.pt_no = ip.pt_no LEFT JOIN inspolicy po ON po.po_code = i.po_code " &
                "LEFT JOIN insurancedetl d ON d.in_code = i.in_code AND d.po_code = i.po_code LEFT JOIN scheme s ON s.sc_code = i.sc_code " &
                "WHERE ip.ip_no = @p0 AND ip.mh_code = @p1", ipno, mhcode)
        End Function

        ''' <summary>
        ''' The inner join gives no row when the admission carries no scheme.
        ''' </summary>
        Public Function GetPatientScheme(ByVal ipno As String, ByVal mhcode As String) As DataTable
            Return Query("SELECT s.scc_name AS scc_desc, s.sc_code, s.scc_covercanteen FROM ipadmission ip JOIN scheme s ON s.sc_code = ip.sc_code " &
                         "WHERE ip.ip_no = @p0 AND ip.mh_code = @p1", ipno, mhcode)
        End Function

        Public Function GetScheme() As DataTable
            Return Query("SELECT sc_code AS schemecode, scc_name AS schemename FROM scheme ORDER BY scc_name")
        End Function

        ''' <summary>
        ''' Returns the backend process id of this connection and its start time as Unix seconds,
        ''' aliased as Serial#.
        ''' </summary>
        Public Function GetSessionDetails() As DataTable
            Return Query("SELECT pid AS sid, EXTRACT(EPOCH FROM backend_start)::bigint AS ""Serial#"" FROM pg_stat_activity WHERE pid = pg_backend_pid()")
        End Function

        Public Function InsertBlockDischargeBill(ByVal disbillDto As DischargebillDto, ByVal mode As String) As Boolean
            ' Holds the bill open for this web session: its earlier lock row is replaced, so a reload keeps one row.
            Dim sessionId As String = HttpContext.Current.Session.SessionID
            Return InTransaction(Function(con, tran)
                    GlobalProc.ExecuteNonQuery(con, tran, "DELETE FROM tracelock WHERE trc_screen = @p0 AND trc_ipno = @p1 AND trc_websessionid = @p2", disbillDto.Trc_Screen, disbillDto.IP_NO, sessionId)
                    GlobalProc.ExecuteNonQuery(con, tran, "INSERT INTO tracelock (trc_module, trc_screen, trc_pkslno, trc_ipno, trc_machine, trc_websessionid, trc_eduscode, " &
                                               "trc_osuser, trn_orasid, trc_oraserial) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)",
                                               disbillDto.Trc_Module, disbillDto.Trc_Screen, disbillDto.Trc_Pkslno, disbillDto.IP_NO, disbillDto.Trc_Machine, sessionId,
                                               disbillDto.Trc_Eduscode, disbillDto.Trc_Osuser, disbillDto.Trn_Orasid, disbillDto.Trc_Oraserial)
                    Return True
                End Function)
        End Function

        ''' <summary>
        ''' Rows come oldest lock first, each with the name of the user who took it, or null when
        ''' that user code has no usermaster row.
        ''' </summary>
        Public Function SelectBlockListForEditing(ByVal key As String, ByVal screen As String) As DataTable
            ' "DBIS" asks whether the discharge bill of the admission (key) is held open; other screens look up the lock of a saved bill (key).
            Return Query("SELECT t.*, u.usc_name FROM tracelock t LEFT JOIN usermaster u ON u.us_code = t.trc_eduscode " &
                         "WHERE CASE WHEN @p1 = 'DBIS' THEN t.trc_ipno = @p0 AND t.trc_screen = 'DBED' ELSE t.trc_pkslno = @p0 AND t.trc_screen = @p1 END " &
                         "ORDER BY t.trc_slno", key, screen)
        End Function

    End Class

End Namespace
