' Handles three postback buttons on the inpatient discharge billing page. The lab refund button
' shows the refund rows for the bill in hdBmcSlNo, then rebinds the lab grids through BindLabBill.
' BindLabBill reads lab data up to the time in hdUpToDate, binds the bill list, writes the column
' totals into labels and binds the detail grid for the last listed bill. The room rent button
' loads room rent details, runs the tax calculation and opens the room rent panel through client
' scripts. The room category button sets hidrccode from an insurance check and then reruns the
' patient ID handler.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Services
Imports System.Security.Cryptography
Imports System.IO
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports System.Reflection


Partial Public Class IP_DischargeBilling
    Inherits System.Web.UI.Page

    Protected Sub btnLabRefund_ServerClick(sender As Object, e As EventArgs) Handles btnLabRefund.ServerClick
        Try
            Dim dTable As New DataTable
            Dim _LabBillBll As New Cylaza.Mediware.CAS.Domain.IpDischargeBillBLL
            dTable = _LabBillBll.GetLabBillRefundDetailBuBillNo(hdBmcSlNo.Value)
            ' Bound even with no refund rows, so the rows of an earlier bill are cleared.
            rptBillRefund.DataSource = dTable
            rptBillRefund.DataBind()
            ' The empty argument equals the default, so BindLabBill sets the bill serial itself
            ' from the first returned lab row.
            BindLabBill("")
            _genFun.RunScript(Me, "FormatLabDetail();", False)
        Catch ex As Exception
            ' Errors are logged with the method name and request URL and are not rethrown, so the
            ' page still renders after a failure.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    Private Sub BindLabBill(Optional dmcSlno As String = "")
        Try
            Dim Username As String = ""
            Dim Time As String = ""
            Dim Date1 As String = ""
            Dim RowDupt As String = ""
            Dim nogrpchange As String = ""
            Dim nogrpCollec As String = ""
            Dim actamt As Double = 0
            Dim grossamount As Double = 0
            Dim refund As Double = 0
            Dim grpchange As Double = 0
            Dim amt As Double = 0
            Dim grcollec As Double = 0
            Dim discount As Double = 0
            ''''Changes on 03-05-2012
            Dim UptoTime As Date
            ' hdUpToDate must match the pattern dd/MM/yyyy hh:mm:ss tt, with a 12-hour clock and
            ' an AM/PM marker.
            _genFun.ConvertToDate(hdUpToDate.Value, UptoTime, "dd/MM/yyyy hh:mm:ss tt")
            dt = _billEditBll.GetBillEditLabData(hidipno.Value, UptoTime, dmcSlno)
            'Uptotime changed as per old 24hrs on 15.10.2018
            If dt.Rows.Count > 0 Then
                ' A DBNull serial becomes a single space. IIf evaluates both branches, but
                ' ToString on DBNull gives an empty string, so this does not throw.
                dmcSlno = IIf(IsDBNull(dt.Rows(0).Item("dmc_slno")) = True, " ", dt.Rows(0).Item("dmc_slno").ToString)
                LabDt = _billEditBll.GetBillEditLabTopData(hidipno.Value, dmcSlno)
                Dim view As DataView = dt.DefaultView
                Dim billNoList As DataTable = view.ToTable(True, "BM_NO")
                rptLabBills.DataSource = LabDt
                rptLabBills.DataBind()
                Dim sumAmount As String = LabDt.Compute("sum(BMN_GROAMT)", "")
                ' The total labels are found under the repeater's first item, so they must stay in
                ' the template that renders first.
                Dim RepeaterControl As Control = rptLabBills.Controls(0).Controls(0)
                ' Each total sums one LabDt column and formats it with decimalcount digits and no
                ' digit grouping. For example, 1234.5 with two digits gives 1234.50. A column
                ' whose values are all null sums to DBNull, and Convert.ToDecimal then throws,
                ' which goes to the log.
                CType(RepeaterControl.FindControl("FootGrAmt"), Label).Text = FormatNumber(Convert.ToDecimal(LabDt.Compute("sum(BMN_GROAMT)", "")), decimalcount, , , TriState.False)
                CType(RepeaterControl.FindControl("FootrDiscount"), Label).Text = FormatNumber(Convert.ToDecimal(LabDt.Compute("sum(BMN_DISAMT)", "")), decimalcount, , , TriState.False)
                CType(RepeaterControl.FindControl("FootrRefund"), Label).Text = FormatNumber(Convert.ToDecimal(LabDt.Compute("sum(BMN_REFUND)", "")), decimalcount, , , TriState.False)
                CType(RepeaterControl.FindControl("FootrNetAmnt"), Label).Text = FormatNumber(Convert.ToDecimal(LabDt.Compute("sum(BMN_NETAMT)", "")), decimalcount, , , TriState.False)
                CType(RepeaterControl.FindControl("FootrCoPay"), Label).Text = FormatNumber(Convert.ToDecimal(LabDt.Compute("sum(RPN_TOTCOPAYMENT)", "")), decimalcount, , , TriState.False)
                CType(RepeaterControl.FindControl("FootrPtpaytax"), Label).Text = FormatNumber(Convert.ToDecimal(LabDt.Compute("sum(TAXCH)", "")), decimalcount, , , TriState.False)
                CType(RepeaterControl.FindControl("FootrCredittax"), Label).Text = FormatNumber(Convert.ToDecimal(LabDt.Compute("sum(TAXCR)", "")), decimalcount, , , TriState.False)
                CType(RepeaterControl.FindControl("FootrPatientPay"), Label).Text = FormatNumber(Convert.ToDecimal(LabDt.Compute("sum(RPN_PTPAYABLE)", "")), decimalcount, , , TriState.False)
                CType(RepeaterControl.FindControl("FootrCredit"), Label).Text = FormatNumber(Convert.ToDecimal(LabDt.Compute("sum(BMN_CREDIT)", "")), decimalcount, , , TriState.False)
                RepeaterControl = Nothing
                ' The detail grid shows only the last bill row in LabDt.
                Dim BmcSlno As String = LabDt.Rows(LabDt.Rows.Count - 1)("BMC_SLNO").ToString
                dt = _billEditBll.GetBillEditLabDetlData(BmcSlno)
                rptLabBillBottom.DataSource = dt
                rptLabBillBottom.DataBind()
            End If
            ' The pagination script is registered even when no lab rows were found.
            _genFun.RunScript(Me, "setPageNation1();", True)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


    Protected Sub btnRentCorr_ServerClick(sender As Object, e As EventArgs) Handles btnRentCorr.ServerClick
        GetRoomRentDetailsView(hidipno.Value)
        TaxSettingCalculation()
        ' The panel is opened by swapping its hide class for the show class. SummaryDiv is then
        ' made unclickable while the panel is open.
        _genFun.RunScript(Me, "$('#divPatientRoomRentDetl').removeClass('RoomRentDetailHide');", True)
        _genFun.RunScript(Me, "$('#divPatientRoomRentDetl').addClass('RoomRentDetailShow');", True)
        _genFun.RunScript(Me, "$('#SummaryDiv').css('pointer-events', 'none');", True)
        _genFun.RunScript(Me, "setBckgClr();", True)
        ''Added on 10-01-2018 to hide the divnamed as instruction
        If hidmode.Value = "E" Then
            _genFun.RunScript(Me, "$('#divinsurance').css('display','none');", False)
            _genFun.RunScript(Me, "$('#divscheme,#divCoveredAll').css('display','none');", False)
            _genFun.RunScript(Me, "$('#divchangeroom').css('display','none');", False)
            _genFun.RunScript(Me, "$('#divPayment').css('display','block');", False)
            chkSendApproval.Visible = False
            lblSendApproval.Visible = False
        End If
    End Sub

    Protected Sub btnRoomcategoryChange_ServerClick(sender As Object, e As EventArgs) Handles btnRoomcategoryChange.ServerClick
        Try

            ' The check receives the changed room category from hidRccodeChged. A False result
            ' clears hidrccode, and a True result copies the changed category into it.
            Dim ProcFlag As Boolean = objdisbil.GetProcedureInsurance(hidipno.Value, txtPatientID.Value, Session("HoCode").ToString(), hdnsccode.Value, hdinsslno.Value, hidRccodeChged.Value, "ROM")
            If ProcFlag = False Then
                hidrccode.Value = ""
            Else
                hidrccode.Value = hidRccodeChged.Value
            End If

            ' The patient ID handler is called with this event's arguments, so it runs after
            ' hidrccode has been set.
            txtptIDserver_Click(sender, e)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
