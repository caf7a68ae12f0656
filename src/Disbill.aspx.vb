' Runs part of the inpatient discharge billing page: it totals surgery charges into a repeater,
' sets edit and delete rights, checks finance posting dates, cancels a loaded bill, and resets the
' form or changes the patient's scheme. GetSurgeryDetails drives the surgery total. For each main
' surgery row it calls GetOtherSurgeryDetails and GetSurgeryProcedureDetails, which add into the
' same ByRef accumulators. It then reads the bound items back to fill hidden totals and footer
' labels. Most state lives in hidden inputs and session values, which later postbacks and client
' script read back.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Web.UI.HtmlControls
Imports System.Web.Services
Imports System.Reflection
Imports System.Web.Script.Services
Imports System.Web.Script.Serialization
Imports System.Linq
Imports System.Text


Imports System.IO

Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core

Partial Class IP_DischargeBilling

    Inherits System.Web.UI.Page

#Region "procedures"

    ''' <summary>
    ''' Builds the surgery grid for an admission and sets hfsurgerybill and hfGrossSurgeryamt. Each
    ''' row's amount and tax combine the main surgery with its other surgeries and procedures.
    ''' dmcSlno is optional and passes straight to the data layer.
    ''' </summary>
    Private Sub GetSurgeryDetails(ByVal ipno As String, Optional ByVal dmcSlno As String = "")
        Try
            Dim srtable As New DataTable
            ' Set to zero first, so an empty result or an early exception leaves a defined value
            ' rather than the previous patient's total.
            hfsurgerybill.Value = "0.00"

            Dim gpdiscount As Decimal = 0
            Dim groupdis As Decimal = 0
            Dim gstslno As Integer
            Dim gstperc As Decimal

            Dim netdiscamt, grossamt, netamt As Decimal
            Dim dtptdiscgeneral As Date
            Dim countslno As Integer
            Dim amt, taxamt, totamt, totalamt As Decimal

            netdiscamt = 0
            grossamt = 0
            rptSurgery.Visible = True

            ' The calculation date is parsed as dd/MM/yyyy from txtcaldate and sent to the data
            ' layer, so the figures returned depend on that date.
            _genFun.ConvertToDate(txtcaldate.Value, dtptdiscgeneral, "dd/MM/yyyy")
            Dim dt As New DataTable
            dt.Columns.Add("Slno")
            dt.Columns.Add("SRC_DESC")
            dt.Columns.Add("SR_SLNO")
            dt.Columns.Add("Amount")
            dt.Columns.Add("TaxAmount")
            dt.Columns.Add("SRN_THEARDIS")
            dt.Columns.Add("SRN_OPERDIS")
            dt.Columns.Add("SRN_OPERCOPAYAMT")
            dt.Columns.Add("SRN_THERCOPAYAMT")
            Dim obj As DataRow

            ' Gets one row per main surgery, including its own AMOUNT and Tottax plus the discount
            ' and copayment columns copied into dt.
            srtable = objdisbil.GetMainSurgeryDetails(ipno, Session("HoCode").ToString(), dtptdiscgeneral, dmcSlno)
            If srtable.Rows.Count > 0 Then
                For i As Integer = 0 To srtable.Rows.Count - 1
                    obj = dt.NewRow()
                    ' Slno is a 1-based display counter, separate from the database serial held in
                    ' SR_SLNO.
                    obj("Slno") = i + 1
                    obj("SRC_DESC") = srtable.Rows(i)("SRC_DESC").ToString
                    obj("SR_SLNO") = srtable.Rows(i)("sr_slno").ToString
                    obj("SRN_THEARDIS") = srtable.Rows(i)("SRN_THEARDIS").ToString
                    obj("SRN_OPERDIS") = srtable.Rows(i)("SRN_OPERDIS").ToString
                    obj("SRN_OPERCOPAYAMT") = srtable.Rows(i)("SRN_OPERCOPAYAMT").ToString
                    obj("SRN_THERCOPAYAMT") = srtable.Rows(i)("SRN_THERCOPAYAMT").ToString
                    ' The accumulators must be reset per row, because the two helper calls add
                    ' into them ByRef rather than assigning.
                    totamt = 0
                    taxamt = 0
                    GetOtherSurgeryDetails(ipno, srtable.Rows(i)("sr_slno").ToString, totamt, taxamt)
                    GetSurgeryProcedureDetails(ipno, srtable.Rows(i)("sr_slno").ToString, totamt, taxamt)
                    ' Order of accumulation: other surgeries, then procedures, then the main row.
                    ' For example, 500 + 300 + 1200 gives a row amount of 2000. A DBNull AMOUNT
                    ' becomes an empty string and makes Convert.ToDecimal throw, which ends in the
                    ' warning from the Catch.
                    totamt = totamt + Convert.ToDecimal(srtable.Rows(i)("AMOUNT").ToString)
                    taxamt = taxamt + Convert.ToDecimal(srtable.Rows(i)("Tottax").ToString)

                    ' A zero or negative total is shown as zero. Positive totals are formatted
                    ' without digit grouping, so 2000 at two decimals shows as "2000.00". The zero
                    ' and tax branches use the default grouping.
                    If totamt > 0 Then
                        obj("Amount") = FormatNumber(totamt, decimalcount, , , TriState.False)
                    Else
                        obj("Amount") = FormatNumber(0, decimalcount)
                    End If
                    obj("TaxAmount") = FormatNumber(taxamt, decimalcount)
                    dt.Rows.Add(obj)

                Next

                rptSurgery.DataSource = dt
                rptSurgery.DataBind()

                ' The totals below are read from the hidden inputs inside each bound repeater
                ' item, not from dt. They therefore reflect whatever values the item template
                ' writes into those inputs.
                Dim ritem As Repeater = rptSurgery
                Dim siridx As Integer
                Dim netsurgeryamt As Decimal = 0
                Dim nettaxamt As Decimal = 0
                If rptSurgery.Items.Count > 0 Then
                    For siridx = 0 To rptSurgery.Items.Count - 1

                        netsurgeryamt += Convert.ToDecimal(CType(ritem.Items(siridx).FindControl("hdfsurgerybillamt"), HtmlInputHidden).Value)

                        ' The two copayment hidden inputs per item are summed into netdiscamt
                        ' across all rows.
                        netdiscamt = netdiscamt + (Convert.ToDecimal(CType(ritem.Items(siridx).FindControl("hdfCoapymentamt1"), HtmlInputHidden).Value) + Convert.ToDecimal(CType(ritem.Items(siridx).FindControl("hdfCoapymentamt2"), HtmlInputHidden).Value))
                        nettaxamt += Convert.ToDecimal(CType(ritem.Items(siridx).FindControl("hidSurTax"), HtmlInputHidden).Value)
                    Next
                End If
                hfsurgerybill.Value = netsurgeryamt
                ' groupdis stays 0 in this method, so the gross figure is the net total less the
                ' summed copayments. For example, 5000 net with copayments 300 and 200 gives 4500.
                hfGrossSurgeryamt.Value = netsurgeryamt - (groupdis + netdiscamt)

                ' Assumes the repeater's last child control is its footer item, holding lblnetItem
                ' and lblTotTax. FindControl returns Nothing if no such footer exists, and the
                ' Catch then reports the warning.
                CType(rptSurgery.Controls(rptSurgery.Controls.Count - 1).Controls(0).FindControl("lblnetItem"), Label).Text = FormatNumber(netsurgeryamt, decimalcount)
                CType(rptSurgery.Controls(rptSurgery.Controls.Count - 1).Controls(0).FindControl("lblTotTax"), Label).Text = FormatNumber(nettaxamt, decimalcount)
            Else
                ' Binding Nothing clears rows left over from a previous patient.
                rptSurgery.DataSource = Nothing
                rptSurgery.DataBind()
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Any failure, including one rethrown by the two helper methods, reaches the user only
            ' as this generic warning. The details go to the log file.
            _genFun.RunScript(Me, "ShowError('Warning','Unable to calculate the surgery bill amount.');", False)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the amount and tax of the other surgeries linked to one main surgery serial into the
    ''' caller's running totals.
    ''' </summary>
    Private Sub GetOtherSurgeryDetails(ByVal ipno As String, ByVal srslno As String, ByRef totAmt As Decimal, ByRef taxAmt As Decimal)
        Try
            Dim srtable As New DataTable

            Dim netdiscamt, grossamt, netamt As Decimal
            Dim dtptdiscgeneral As Date
            Dim countslno As Integer
            Dim procHosp, SurgHosp As String
            _genFun.ConvertToDate(txtcaldate.Value, dtptdiscgeneral, "dd/MM/yyyy")

            ' When no patient ID is entered, nothing is added and the caller's totals are left as
            ' they are.
            If txtPatientID.Value <> "" Then
                srtable = objdisbil.GetOtherSurgery(ipno, Session("HoCode").ToString, srslno)
                procHosp = ""
                SurgHosp = ""


                If srtable.Rows.Count > 0 Then
                    For i As Integer = 0 To srtable.Rows.Count - 1
                        ' Each row is added, not assigned, so earlier contributions from the
                        ' caller survive.
                        totAmt += Convert.ToDecimal(srtable.Rows(i)("AMOUNT").ToString)
                        taxAmt += Convert.ToDecimal(srtable.Rows(i)("TOTTAX").ToString)
                    Next

                End If
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Rethrown after logging so GetSurgeryDetails can abort the whole grid and show its
            ' single warning.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same accumulation pattern as GetOtherSurgeryDetails, but for the procedure rows of one main
    ''' surgery serial. It adds into the same ByRef totals.
    ''' </summary>
    Private Sub GetSurgeryProcedureDetails(ByVal ipno As String, ByVal srslno As String, ByRef totAmt As Decimal, ByRef taxAmt As Decimal)
        Try
            Dim srtable As New DataTable

            Dim netdiscamt, grossamt, netamt As Decimal
            Dim dtptdiscgeneral As Date
            Dim countslno As Integer
            Dim procHosp, SurgHosp As String
            _genFun.ConvertToDate(txtcaldate.Value, dtptdiscgeneral, "dd/MM/yyyy")

            ' An empty patient ID skips the lookup, so the procedures add nothing.
            If txtPatientID.Value <> "" Then
                srtable = objdisbil.GetSurgeryProcedureDetails(ipno, Session("HoCode").ToString, srslno)
                procHosp = ""
                SurgHosp = ""


                If srtable.Rows.Count > 0 Then
                    For i As Integer = 0 To srtable.Rows.Count - 1
                        totAmt += Convert.ToDecimal(srtable.Rows(i)("AMOUNT").ToString)
                        taxAmt += Convert.ToDecimal(srtable.Rows(i)("TOTTAX").ToString)
                    Next

                End If
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Rethrown for the same reason as in GetOtherSurgeryDetails: the caller owns the
            ' user-facing message.
            Throw
        End Try
    End Sub

#End Region


    Protected Sub btDeleteBill_ServerClick(sender As Object, e As EventArgs) Handles btDeleteBill.ServerClick
        Try
            ' Only a bill opened on the page (edit mode) is cancelled; after a save or New, hddmcslnoforprint still holds the last bill.
            If hidmode.Value <> "E" Then Exit Sub
            ' Runs first to reset the rights hidden fields and button states for the current user
            ' before the delete check.
            EditDelRights()
            If Not CheckOnDeleteOrEdit("delete", hidDetmodified.Value) Then
                Exit Sub
            End If
            Dim applogItem As ApplogDto = New ApplogDto()
            Dim obj As IpDischargeBillBLL = New IpDischargeBillBLL()
            ' The bill to cancel is identified by the serial kept in hddmcslnoforprint, not by the
            ' visible bill number.
            Dim dmc As String = hddmcslnoforprint.Value
            Dim dmcdel As String = ""
            Dim dt As DataTable = New DataTable()
            Dim totsurgeryamt, salereturnnetamt, salesnetamt As Decimal

            salesnetamt = 0
            totsurgeryamt = 0
            salereturnnetamt = 0
            Dim billtype As String
            billtype = ""
            billtype = txtbillno.Value.Trim

            If hddmcslnoforprint.Value <> "" Then
                ' Single quotes are stripped from the cancellation reason before it is passed on.
                ' The net amount, customer code and bill type go along with the patient and
                ' admission identifiers.
                dmcdel = obj.Bl_BillCancel(dmc, Session("UserCode").ToString(), hfreason.Value.Trim().Replace("'", ""), hfDacode.Value, txtPatientID.Value, hidipno.Value, txtbillno.Value, txtnetamount.Value.Trim, hidcucode.Value.Trim, cmbtype.SelectedValue.Trim)
            End If

            ' Only a return of "1" counts as success. Any other result, including the empty
            ' default when no serial is loaded, leaves the page unchanged and shows no message.
            If (dmcdel = "1") Then
                _genFun.RunScript(Me, "ShowError('Info','Bill cancelled  successfully.');", False)
                _genFun.RunScript(Me, "$('#divinsurance').css('display','none');", False)

                _genFun.RunScript(Me, "$('#divscheme,#divCoveredAll').css('display','none');", False)
                _genFun.RunScript(Me, "$('#divchangeroom').css('display','none');", False)
                ' Marks the page as holding a cancelled bill. The flags set here (hidCancel,
                ' lblbtsts, cleared hidChanged) are what later postbacks and client script see.
                hidCancel.Value = "Y"
                lblcancel.InnerText = "Cancelled"
                lblcancel.Style.Add("display", "block")
                txtPatientID.Focus()
                DisableButton("P")
                lblbtsts.Text = "D"
                hidChanged.Value = ""
                chkKeepAdvance.Visible = False
                RunScript("$('#lblForKeepAdvance').attr('style','display:none');", False)
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Warning','Unable to cancel the bill.');", False)

        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the user's rights on the discharge bill and writes them into hidden "Y"/"N"
    ''' fields and button styles. Menu grants can add to the rights read from the user profile.
    ''' </summary>
    Private Sub EditDelRights()
        Try
            Dim Objmenu As New MenuBLL()
            Dim groupTable As New DataTable
            Dim strwhere As New StringBuilder
            Dim MenuId As String = ""

            groupTable = Objmenu.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "IP", "S", "")

            ' Every flag starts at "N", so a right is granted only by a matching menu row. If an
            ' exception occurs, whatever was set by then is left in place.
            hideditrights.Value = "N"
            hiddelright.Value = "N"
            hidrateeditrights.Value = "N"
            hfeditapprovalcode.Value = "N"

            hidChangeIns.Value = "N"
            hidChangeSch.Value = "N"
            hidChangeRmcat.Value = "N"
            hidCoveredAll.Value = "N"
            chkAllAdvance.Visible = False
            _genFun.RunScript(Me, "$('#lblForAllAdvance').attr('style','display:none');", True)

            Dim usrRights As New UserRightsDto()
            Dim usrDAL As New UserProfileDAL()
            usrRights = usrDAL.GetUserRightsByUniqueid(Session("UserCode"), "IP", "DISCHARGEBILL", Session("HoCode"))

            ' In edit mode, menu entries can switch on Edit and Delete beyond the stored profile.
            ' In add mode they cannot, and Add decides whether saving is allowed.
            If hidmode.Value = "E" Then
                If groupTable.Rows.Count > 0 Then
                    For i As Integer = 0 To groupTable.Rows.Count - 1

                        If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_DISCHARGEBILL_EDIT" Then
                            usrRights.Edit = True
                        End If
                        If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_DISCHARGEBILL_DELETE" Then
                            usrRights.Delete = True
                        End If
                        If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_CHANGE_INSURANCE" Then
                            hidChangeIns.Value = "Y"
                        End If
                        If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_CHANGE_SCHEME" Then
                            hidChangeSch.Value = "Y"
                        End If
                        If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_CHANGE_ROOMCATEGORY" Then
                            hidChangeRmcat.Value = "Y"
                        End If
                        If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_COVERED_ALLPROC" Then
                            hidCoveredAll.Value = "Y"
                        End If
                        If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_EXCEL_DOWNLOAD" Then
                            hdnExcelPrint.Value = "Y"
                        End If
                    Next
                End If

                If usrRights.Edit = False Then
                    hdnDisBillEditRight.Value = "N"
                    _genFun.RunScript(Me, "$('#btnSave').css('pointer-events', 'none');$('#btnSave').css('opacity', 0.5);", True)
                End If
            Else
                If groupTable.Rows.Count > 0 Then
                    For i As Integer = 0 To groupTable.Rows.Count - 1
                        If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_CHANGE_INSURANCE" Then
                            hidChangeIns.Value = "Y"
                        End If
                        If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_CHANGE_SCHEME" Then
                            hidChangeSch.Value = "Y"
                        End If
                        If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_CHANGE_ROOMCATEGORY" Then
                            hidChangeRmcat.Value = "Y"
                        End If
                        If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_COVERED_ALLPROC" Then
                            hidCoveredAll.Value = "Y"
                        End If
                        ' The select-all-advance option appears only in add mode, and only when
                        ' hidAlladvance is already "Y" and the menu grants it.
                        If hidAlladvance.Value = "Y" Then
                            If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_SELECT_ALL_ADVANCE" Then
                                chkAllAdvance.Visible = True
                                _genFun.RunScript(Me, "$('#lblForAllAdvance').removeAttr('style');", True)
                            End If
                        End If
                        If groupTable.Rows(i)("CMENU_UNIQUEID").ToString = "ALLOW_EXCEL_DOWNLOAD" Then
                            hdnExcelPrint.Value = "Y"
                        End If
                    Next
                End If
                ' Saving is blocked on the client by disabling pointer events on btnSave and
                ' halving its opacity. The server-side hidden field hdnDisBillEditRight records
                ' the same decision.
                If usrRights.Add = False Then
                    hdnDisBillEditRight.Value = "N"
                    _genFun.RunScript(Me, "$('#btnSave').css('pointer-events', 'none');$('#btnSave').css('opacity', 0.5);", True)
                End If
            End If

            ' The delete button is dimmed only when a bill serial is loaded. With no bill there is
            ' nothing to delete, and the button is left as is.
            If (hddmcslnoforprint.Value <> "" And hddmcslnoforprint.Value <> Nothing) Then
                If usrRights.Delete = False Then
                    _genFun.RunScript(Me, "$('#btndelete').css('pointer-events', 'none');$('#btndelete').css('opacity', 0.5);", True)
                End If
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False, after showing a warning, when a bill date falls on or before a finance
    ''' posting cutoff. It returns True when no posting rows exist for the branch.
    ''' </summary>
    Private Function GetFAPostvalidation() As Boolean
        Dim dtcheckfapost As DataTable = New DataTable()
        Dim dtagainstbl As DataTable = New DataTable()
        Dim billingbll As BillingBLL = New BillingBLL()
        dtcheckfapost = billingbll.GetAccountPostDetails(Session("HoCode").ToString())
        Dim billpcflag As String = ""
        Dim billpoddate As String = ""

        Dim oppcflag As String = ""
        Dim oppoddate As String = ""
        Dim lbppcflag As String = ""
        Dim lbppoddate As String = ""

        Dim againstcodate As New Date()

        Dim podate As String
        Dim compdate As New Date
        If dtcheckfapost.Rows.Count > 0 Then
            ' If a flag appears in more than one row, the last row wins. Note that lbppcflag and
            ' lbppoddate hold the IPP entry, while billpcflag holds LBP.
            For k As Integer = 0 To dtcheckfapost.Rows.Count - 1
                If (dtcheckfapost.Rows(k)("POC_FLAG").ToString() = "LBP") Then
                    billpcflag = dtcheckfapost.Rows(k)("POC_FLAG").ToString()
                    billpoddate = dtcheckfapost.Rows(k)("POD_DATE").ToString()
                End If

                If (dtcheckfapost.Rows(k)("POC_FLAG").ToString() = "OPP") Then
                    oppcflag = dtcheckfapost.Rows(k)("POC_FLAG").ToString()
                    oppoddate = dtcheckfapost.Rows(k)("POD_DATE").ToString()
                End If

                If (dtcheckfapost.Rows(k)("POC_FLAG").ToString() = "IPP") Then
                    lbppcflag = dtcheckfapost.Rows(k)("POC_FLAG").ToString()
                    lbppoddate = dtcheckfapost.Rows(k)("POD_DATE").ToString()

                End If
            Next

            ' Only types C, R and M are checked here against the LBP cutoff, using the discharge
            ' date.
            If (cmbtype.SelectedValue = "C" Or cmbtype.SelectedValue = "R" Or cmbtype.SelectedValue = "M") Then
                _genFun.ConvertToDate(txtdisdate.Value, againstcodate, "dd/MM/yyyy")
                _genFun.ConvertToDate(billpoddate, compdate, "dd/MM/yyyy")
                ' The comparison is inclusive. With a cutoff of 31/03, a discharge on 31/03 or
                ' 28/03 is blocked, and 01/04 passes. If no LBP row exists, billpcflag stays empty
                ' and the check never blocks.
                If (billpcflag = "LBP" And againstcodate <= compdate) Then
                    _genFun.RunScript(Me, "ShowError('Warning','Cannot edit. FA posting already done.');", False)
                    txtPatientID.Focus()
                    Return False
                End If
            End If

            ' The bill date from txtdate is checked against the IPP cutoff, whatever the bill
            ' type.
            podate = txtdate.Value
            _genFun.ConvertToDate(podate, againstcodate, "dd/MM/yyyy")
            _genFun.ConvertToDate(lbppoddate, compdate, "dd/MM/yyyy")
            If (lbppcflag = "IPP" And againstcodate <= compdate) Then
                _genFun.RunScript(Me, "ShowError('Warning','Cannot edit. FA posting already done.');", False)
                txtPatientID.Focus()
                Return False
            End If
            ' The discharge date is checked against LBP again, this time for every bill type.
            _genFun.ConvertToDate(txtdisdate.Value, againstcodate, "dd/MM/yyyy")
            _genFun.ConvertToDate(billpoddate, compdate, "dd/MM/yyyy")
            If (billpcflag = "LBP" And againstcodate <= compdate) Then
                _genFun.RunScript(Me, "ShowError('Warning','Cannot edit. FA posting already done.');", False)
                txtPatientID.Focus()
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fills the discount authority dropdown for the given user. On failure the list stays unbound
    ''' and the error is only logged.
    ''' </summary>
    Private Sub LoadAuthority(usercode As String)
        Try
            Dim obj As OPAdvanceBLL = New OPAdvanceBLL()
            Dim dt As DataTable = New DataTable()
            dt = obj.GetDiscountAuthority(usercode)
            DdlAuthority.DataSource = dt
            DdlAuthority.DataTextField = "DAC_DESC"
            DdlAuthority.DataValueField = "DA_CODE"
            DdlAuthority.DataBind()
            ' The placeholder is inserted after DataBind, so binding does not wipe it. Its value
            ' "0" marks that no authority was chosen.
            DdlAuthority.Items.Insert(0, New ListItem("--Select--", "0"))

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub

    ''' <summary>
    ''' Resets the page for a new bill, first releasing the lock held on the current admission and
    ''' bill.
    ''' </summary>
    Protected Sub Btnew_Click(sender As Object, e As EventArgs) Handles Btnew.Click
        Try
            Dim released As Boolean
            ' The admission number, bill serial and client IP are captured from the page before
            ' any clearing, so ReleaseLock sees the record that was open. The current mode is
            ' passed along as well.
            disbillDto.IP_NO = hidipno.Value
            disbillDto.DMC_SLNO = hddmcslnoforprint.Value
            disbillDto.Trc_Machine = _genFun.GetClientIPAddress()
            Dim iBLL As IpDischargeBillBLL = New IpDischargeBillBLL()
            released = iBLL.ReleaseLock(disbillDto, hidmode.Value)
            ' Each repeater is rebound to Nothing so that no rows from the previous patient are
            ' rendered again.
            rptPtRoomSearch.DataSource = Nothing
            rptPtRoomSearch.DataBind()
            rptRoomRentDetl.DataSource = Nothing
            rptRoomRentDetl.DataBind()
            rptAdvance.DataSource = Nothing
            rptAdvance.DataBind()
            rptBillRefund.DataSource = Nothing
            rptBillRefund.DataBind()
            rptcrdetails.DataSource = Nothing
            rptcrdetails.DataBind()
            rptLabBillBottom.DataSource = Nothing
            rptLabBillBottom.DataBind()
            rptLabBills.DataSource = Nothing
            rptLabBills.DataBind()
            rptpharm.DataSource = Nothing
            rptpharm.DataBind()
            rptRoomcatgory.DataSource = Nothing
            rptRoomcatgory.DataBind()
            rptsearch.DataSource = Nothing
            rptsearch.DataBind()
            rptSurgery.DataSource = Nothing
            rptSurgery.DataBind()
            rptAllocation.DataSource = Nothing
            rptAllocation.DataBind()
            tbTopup.Visible = False
            clearcontrols("")
            lblbtsts.Text = "D"
            chkKeepAdvance.Visible = False
            RunScript("$('#lblForKeepAdvance').attr('style','display:none');", False)
            ' The bill, admission and discharge dates default to today in the same dd/MM/yyyy
            ' format the parsing code expects.
            txtdate.Value = DateTime.Today.ToString("dd/MM/yyyy")
            txtadmdate.Value = DateTime.Today.ToString("dd/MM/yyyy")
            txtdisdate.Value = DateTime.Today.ToString("dd/MM/yyyy")
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub

    '------ Change Scheme ------'
    Protected Sub BtnTemScheme_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnTemScheme.Click
        Try
            ' The chosen scheme code goes into disbillDto. The label stays empty when the "--No
            ' Scheme--" placeholder is selected.
            disbillDto.SC_CODE = cmbscheme.Value
            lblscheme.InnerHtml = IIf(Not cmbscheme.Items(cmbscheme.SelectedIndex).Text = "--No Scheme--", cmbscheme.Items(cmbscheme.SelectedIndex).Text, "")
            Dim InsUpdate As String = ""
            ' A non-empty result is taken to mean the scheme was applied. The client is then told
            ' to reload via PtIdServer.
            InsUpdate = objdisbil.GetProcedureScheme(hidipno.Value, txtPatientID.Value, Session("HoCode").ToString, disbillDto.SC_CODE, "", "")
            If InsUpdate <> "" Then
                _genFun.RunScript(Me, "ShowError('Info','Scheme changed');", False)
                _genFun.RunScript(Me, "PtIdServer();", False)
            End If
            ' Runs whether or not the scheme changed: it readjusts the layout and shows the
            ' loading overlay.
            _genFun.RunScript(Me, "adjheight();$('#divLoading').css('display', 'block');", False)

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub

End Class
