' Provides billing lookups: a patient's open advances with their settlements, the staff-credit
' customer from the parameter rows, and the payer customer of an insurance.
Namespace Cylaza.Mediware.CAS.Domain

    Public Class OPBillBLL

        ''' <summary>
        ''' Date.MinValue for either date means no bound, since it goes in as Nothing. A row stays
        ''' while its balance is above zero or this bill settled part of it: with amount 500, 300
        ''' settled elsewhere and 200 here, it stays with balance 200.
        ''' </summary>
        Public Function GetAdvance(ByVal ptno As String, ByVal mhcode As String, ByVal moduleCode As String, ByVal dmcslno As String, ByVal fromDate As Date, ByVal ipno As String, ByVal allAdvance As Boolean, ByVal toDate As Date) As DataTable
            ' The open advances of the patient (of this admission unless all are asked for), with what other bills settled of each and,
            ' for a saved bill (dmcslno), what that bill settled.
            Return Query("SELECT a.ar_slno, a.ar_no, a.ard_date, a.arn_amount, x.settledamt AS arn_settledamt, a.arn_amount - x.settledamt AS balance, " &
                "x.settled, a.arc_description FROM advance a, LATERAL (SELECT " &
                "COALESCE(SUM(d.oac_amount) FILTER (WHERE d.dmc_slno <> @p3), 0) AS settledamt, COALESCE(SUM(d.oac_amount) FILTER (WHERE d.dmc_slno = @p3), 0) AS settled " &
                "FROM disbilladvance d JOIN dischargebill b ON b.dmc_slno = d.dmc_slno AND b.dmc_cancel = 'N' " &
                "WHERE d.ar_slno = a.ar_slno AND COALESCE(d.oac_cancel, 'N') <> 'Y') x " &
                "WHERE a.pt_no = @p0 AND a.mh_code = @p1 AND a.arc_module = @p2 AND a.arc_cancel = 'N' AND (@p6 OR a.ip_no = @p5) " &
                "AND (@p4::timestamp IS NULL OR a.ard_date >= @p4) AND (@p7::timestamp IS NULL OR a.ard_date <= @p7) " &
                "AND (a.arn_amount - x.settledamt > 0 OR x.settled > 0) ORDER BY a.ard_date",
                ptno, mhcode, moduleCode, dmcslno, If(fromDate = Date.MinValue, Nothing, CObj(fromDate)), ipno, allAdvance, If(toDate = Date.MinValue, Nothing, CObj(toDate)))
        End Function

        ''' <summary>
        ''' Returns one row per opparam row, in hospital order; the name is null when no customer
        ''' matches.
        ''' </summary>
        Public Function GetStaffcreditcustomer() As DataTable
            Return Query("SELECT o.opc_payroll, o.opc_staffcrcocode, c.cuc_name FROM opparam o LEFT JOIN customer c ON c.cu_code = o.opc_staffcrcocode ORDER BY o.mh_code")
        End Function

        Public Function Gettopupcust(ByVal insslno As String, ByVal mhcode As String) As DataTable
            Return Query("SELECT c.cuc_name, c.cu_code FROM patientinsurance i JOIN customer c ON c.cu_code = i.cu_code WHERE i.ins_slno::text = @p0", insslno)
        End Function

    End Class

End Namespace
