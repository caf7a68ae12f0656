' Works out how much of an inpatient's earlier advance deposits is set against the patient-payable
' share of the discharge bill, and shows the result in the page fields and the rptAdvance grid.
' The Keep Advance checkbox drives it. When it is ticked, chkKeepAdvance_CheckedChanged may first
' fold a credit-side advance into the patient-paid advance, then calls AdvanceRecalculation. That
' method calls AdvanceView to reload and rebind the deposit rows, then spreads the patient share
' across the ticked rows in grid order. Rows left with nothing to settle have their serials added
' to hidAdvanceSlno, which AdvanceView reads on the next pass to untick them, so that hidden field
' carries state between postbacks; CheckBilled is a static page method that reports whether a
' patient's admission is already discharge-billed.
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Web.UI.HtmlControls
Imports Cylaza.Sysatro.CAS.Core
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports System.Web.HttpContext
Imports System.IO

Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page

#Region "Event Handlers"

    ''' <summary>
    ''' When ticked with bill type "R" and a nonzero credit advance, the credit advance is moved
    ''' onto the patient side before recalculation; unticking clears the exclusion list in
    ''' hidAdvanceSlno and hands control to txtptIDserver_Click instead of recalculating.
    ''' </summary>
    Protected Sub chkKeepAdvance_CheckedChanged(sender As Object, e As EventArgs) Handles chkKeepAdvance.CheckedChanged
        Try
            If chkKeepAdvance.Checked = True Then
                If cmbtype.SelectedValue = "R" Then     ''FOR SETTING ONE CREDIT
                    Dim cpamt, crAdv, netcrnotset As Decimal
                    Dim txtcrphamount As Object, Netpharcamount As Object
                    Dim gencopay As Decimal = 0
                    ' Copay counts toward the patient share only when hidTopInsslno is empty; with
                    ' a top-insurance serial set it is taken as zero.
                    If hidTopInsslno.Value <> "" Then
                        gencopay = 0
                    Else
                        gencopay = txtcopaymnt.Value
                    End If
                    Dim tempncr As Decimal = txtnoninsured.Value
                    cpamt = txtptpayadv.Value
                    Dim tempvatcess As Decimal = txtvatcess.Value
                    Dim tempvatcess2 As Decimal = txtvatcess2.Value
                    crAdv = txtcradv.Value
                    netcrnotset = txtinsured.Value
                    ' Worked example: patient advance 200, credit advance 300, copay 100,
                    ' non-insured 400 and cess 50 give a patient-paid advance of 500 and a patient
                    ' payable of 100+400+50-500 = 50. The credit advance drops to 0, and net
                    ' credit becomes the insured amount plus txtvatcess2.
                    If crAdv > 0 Then
                        btnatc.Value = "Apply to credit amount"
                        txtcrphamount = Val(cpamt) + Val(crAdv)
                        Netpharcamount = Val(gencopay) + Val(tempncr) + Val(tempvatcess) - Val(txtcrphamount)
                        txtptpayadv.Value = FormatNumber(txtcrphamount, DecimalCount, , , TriState.False)
                        txtptpay.Value = FormatNumber(Netpharcamount, DecimalCount, , , TriState.False)
                        ' Zeroing txtcradv means a later pass through this block finds crAdv at 0
                        ' and skips it, so the credit advance is not added to the patient side
                        ' twice.
                        txtcradv.Value = FormatNumber(0, DecimalCount, , , TriState.False)
                        txtcramnt.Value = FormatNumber(netcrnotset, DecimalCount, , , TriState.False)
                        Dim inscrnet As Object = Val(netcrnotset) + Val(tempvatcess2)
                        txtnetcramnt.Value = FormatNumber(inscrnet, DecimalCount, , , TriState.False)
                    End If
                End If
                ' Runs for every bill type once the box is ticked, and overwrites txtptpayadv and
                ' txtptpay from the grid totals, so the values set just above survive only as
                ' inputs that it reads again.
                AdvanceRecalculation()

                ' The send-approval control is hidden and disabled for any type other than "R".
                If cmbtype.SelectedValue = "R" Then
                Else
                    chkSendApproval.Visible = False
                    lblSendApproval.Visible = False
                    chkSendApproval.Disabled = True
                End If

                ' In edit mode ("E"), client script hides the insurance, scheme, covered-all and
                ' room-change panels and shows the payment panel, so only the payment panel is
                ' left visible after this postback.
                If hidmode.Value = "E" Then
                    _genFun.RunScript(Me, "$('#divinsurance').css('display','none');", False)
                    _genFun.RunScript(Me, "$('#divscheme,#divCoveredAll').css('display','none');", False)
                    _genFun.RunScript(Me, "$('#divchangeroom').css('display','none');", False)
                    _genFun.RunScript(Me, "$('#divPayment').css('display','block');", False)
                End If
            Else
                ' With the list empty, AdvanceView unticks no row on its next call.
                hidAdvanceSlno.Value = ""
                txtptIDserver_Click(sender, e)
            End If
        Catch ex As Exception
            ' Errors are logged with the method name and request URL and then swallowed, so the
            ' page renders with whatever fields had already changed.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the bill search filters, with both dates set to today in dd/MM/yyyy, then reruns the
    ''' search through srchbtnservr_Click so the list matches the cleared filters.
    ''' </summary>
    Protected Sub btnClear_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.ServerClick
        Dim _genFx As GenFunction
        Try
            'FOR CLEAR SEARCH
            Srchbillno.Value = ""
            txtfrom.Text = _genFun.GetDateString(DateTime.Now, "dd/MM/yyyy")
            txtto.Text = _genFun.GetDateString(DateTime.Now, "dd/MM/yyyy")
            Srchptno.Value = ""
            Srchptname.Value = ""
            cmbinsr.Value = ""
            cmbcust.Value = ""
            srchbtnservr_Click(sender, e)
        Catch ex As Exception
            ' Logging here goes through a newly created GenFunction rather than the page's
            ' _genFun.
            _genFx = New GenFunction
            _genFx.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

#End Region

#Region "Web Methods"
    'BILLED  STATUS
    <System.Web.Services.WebMethod()>
    Public Shared Function CheckBilled(ptno As String, ipno As String) As String

        ' Shared page method callable from client script; any positive count from
        ' CheckDischargeBilled gives "Y", and zero or a negative count gives "N".
        Try

            Dim _ipdis As New IpDischargeBillBLL
            Dim chkbilled As Integer = _ipdis.CheckDischargeBilled(ptno, ipno)
            If chkbilled > 0 Then
                Return "Y"
            Else
                Return "N"
            End If
        Catch ex As Exception
            Dim _genFx As New GenFunction
            _genFx.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' A failed lookup is logged and reported as "N", so to the caller it looks the same as
            ' not billed.
            Return "N"
        End Try

    End Function
#End Region


    ''' <summary>
    ''' Two modes chosen by chkKeepAdvance. When it is ticked, the deposit rows are reloaded and the
    ''' patient share is spread over the ticked rows in order. When it is not, each ticked row keeps
    ''' its saved or full amount. Both modes end by setting txtptpayadv, hidAdvance, txtptpay,
    ''' lblPtPayable and the grid footer total.
    ''' </summary>
    Public Sub AdvanceRecalculation()
        Try
            Dim NetValue As Decimal                         'FOR CALCULATE NET VALUE
            Dim TotVal As Decimal                           'FOR CALCULATE TOTAL DEPOSITS
            Dim hold As Decimal                             'FOR CALCULATE THE DEPOSITS AFTER DEDUCTION
            Dim TotalHold As Decimal                        'FOR CALCULATE THE TOTAL AFTER DEDUCTION
            Dim AdvanceTot As Decimal                       'FOR SETTLED AMOUNT TOTAL
            Dim AdvanceSetTot As Decimal                    'FOR SETTLED AMOUNT
            Dim rcnt As Integer                             'FOR LOOPING 


            Dim tp As Decimal                               'FOR TOTAL FINAL AMOUNT
            Dim sir As String                               'FOR SERVICE REF.NO
            Dim sett As Double                              'FOR SETTLED AMOUNT
            Dim lp As Integer
            Dim Arentid As String
            Dim splitdata() As String
            Dim splitvalue() As String
            Dim cnt As Integer
            Dim cnt1 As Integer
            TotVal = 0
            NetValue = 0
            TotalHold = 0
            If chkKeepAdvance.Checked = True Then
                AdvanceView()
                If hidTopInsslno.Value <> "" Then
                    ' NetValue is the patient share to be covered: non-insured plus cess minus
                    ' MainTotInsch when top insurance is set, otherwise non-insured plus copay
                    ' plus cess.
                    NetValue = Val(txtnoninsured.Value) + Val(txtvatcess.Value) - Val(MainTotInsch.Value)
                Else
                    NetValue = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value)
                End If
                txtptpay.Value = FormatNumber(0, DecimalCount)
                ' hold starts as the share and is adjusted per row, while AdvanceTot totals what
                ' has been settled so far; the branch below compares the two to decide whether the
                ' advances are used up.
                hold = NetValue
                With rptAdvance
                    For rcnt = 0 To rptAdvance.Items.Count - 1
                        If CType(rptAdvance.Items(rcnt).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = True Then
                            AdvanceSetTot = 0
                            TotVal = Val(CType(.Items(rcnt).FindControl("hidadvamnt"), HtmlInputHidden).Value)
                            Arentid = CType(.Items(rcnt).FindControl("hidArslno"), HtmlInputHidden).Value
                            ' Once the share is fully covered, each further ticked row is
                            ' unticked, its settled box disabled, and its serial appended with a
                            ' trailing comma to hidAdvanceSlno. The row still passes through the
                            ' code below but settles 0, because NetValue is 0.
                            If NetValue = 0 Then
                                CType(rptAdvance.Items(rcnt).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = False
                                CType(rptAdvance.Items(rcnt).FindControl("txtAdvSettled"), HtmlInputText).Attributes.Add("disabled", "disabled")
                                If hidAdvanceSlno.Value = "" Then
                                    hidAdvanceSlno.Value = Arentid & ","
                                Else
                                    hidAdvanceSlno.Value = hidAdvanceSlno.Value & Arentid & ","
                                End If

                            End If

                            If AdvanceTot <> hold Then
                                ' Trace with a share of 1000 and ticked balances 600, 500 and 300:
                                ' row one settles 600 and leaves NetValue at 400; row two (500 ≥
                                ' 400) settles 400 and sets NetValue to 0; row three is unticked
                                ' and settles 0, for an AdvanceTot of 1000.
                                If TotVal >= NetValue Then 'PAY FULL AMOUNT
                                    If Convert.ToDouble(hold) = 0 Then
                                        hold = TotVal - NetValue
                                    Else
                                        If hold >= TotVal Then 'PAY FULL AMOUNT
                                            hold -= TotVal
                                        Else
                                            hold = TotVal - hold
                                        End If
                                    End If
                                    AdvanceSetTot = NetValue
                                    AdvanceTot += NetValue
                                    NetValue = 0 'TO STOP CALCULATION
                                ElseIf TotVal < NetValue Then
                                    If Convert.ToDouble(hold) = 0 Then
                                        hold = NetValue - TotVal
                                    Else
                                        If hold >= TotVal Then 'PAY PARTIAL AMOUNT
                                            hold -= TotVal
                                        Else
                                            hold = TotVal - hold
                                        End If
                                    End If
                                    ' NetValue carries the unpaid remainder to the next row,
                                    ' rounded through FormatNumber to DecimalCount places.
                                    NetValue = FormatNumber(hold, DecimalCount)
                                    AdvanceSetTot = TotVal
                                    AdvanceTot += TotVal
                                End If

                            Else 'IF FULLY UTILIZED ALL ADVANCES.THEN SETTLED AMT IN ROWS ARE ZERO
                                ' Reached when the settled total equals hold; the row is given a
                                ' settled amount of 0.
                                sett = (AdvanceTot - hold) 'IF ALL ADVANCES EXHASTED
                                AdvanceSetTot = 0
                            End If
                            ' The visible settled box and its hidden field get the same amount,
                            ' and their sum across rows feeds the footer total.
                            CType(rptAdvance.Items(rcnt).FindControl("txtAdvSettled"), HtmlInputText).Value = FormatNumber(AdvanceSetTot, DecimalCount, , , TriState.False)         'INCREMENTING ROW WISE ADJSTED AMOUNT
                            CType(rptAdvance.Items(rcnt).FindControl("hidAdvSettled"), HtmlInputHidden).Value = FormatNumber(AdvanceSetTot, DecimalCount, , , TriState.False)
                            TotalHold = TotalHold + AdvanceSetTot         'SETTLED AMOUNT IN FOOTER (TOTAL)
                        Else
                            CType(rptAdvance.Items(rcnt).FindControl("txtAdvSettled"), HtmlInputText).Value = FormatNumber(0, DecimalCount)
                            CType(rptAdvance.Items(rcnt).FindControl("hidAdvSettled"), HtmlInputHidden).Value = FormatNumber(0, DecimalCount, , , TriState.False)
                        End If
                    Next rcnt
                End With
                ' The patient-paid advance is the total actually settled, not the sum of row
                ' balances.
                txtptpayadv.Value = FormatNumber(AdvanceTot, DecimalCount, , , TriState.False)
                hidAdvance.Value = Val(txtptpayadv.Value)
                ' The checkbox stays usable only if the settled advance covers non-insured plus
                ' copay plus cess, a sum that never subtracts MainTotInsch. Otherwise it is
                ' unticked and disabled.
                If (Val(hidAdvance.Value) >= Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value)) Then
                    chkKeepAdvance.Enabled = True
                Else
                    chkKeepAdvance.Checked = False
                    chkKeepAdvance.Enabled = False
                End If
                If (hidTopInsslno.Value <> "") Then
                    ' Patient payable is the starting share minus the applied advance; in the
                    ' trace above it is 1000 - 1000 = 0.
                    txtptpay.Value = FormatNumber(Val(txtnoninsured.Value) + Val(txtvatcess.Value) - Val(MainTotInsch.Value) - Val(hidAdvance.Value), DecimalCount, , , TriState.False)
                Else
                    txtptpay.Value = FormatNumber(Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidAdvance.Value), DecimalCount, , , TriState.False)
                End If
                lblPtPayable.Text = FormatNumber(txtptpay.Value, DecimalCount, , , TriState.False)
                ' The footer is taken to be the repeater's last child control. Its first child is
                ' searched for lblArnSetAsTotal, so this relies on a footer template with that ID.
                If rptAdvance.Controls.Count > 0 Then
                    Dim lbl As Label = rptAdvance.Controls(rptAdvance.Controls.Count - 1).Controls(0).FindControl("lblArnSetAsTotal")
                    lbl.Text = FormatNumber(TotalHold, DecimalCount, , , TriState.False)
                End If
            Else
                With rptAdvance
                    For lp = 0 To rptAdvance.Items.Count - 1
                        ' For type "U", or type "R" with multi-credit flag "A" and send-approval
                        ' ticked, every row is unticked and both its checkbox and settled box
                        ' disabled, so no row is counted and the total stays 0.
                        If (cmbtype.SelectedValue = "U") Or (cmbtype.SelectedValue = "R" And hidAllowMultiCredit.Value = "A" And chkSendApproval.Checked = True) Then
                            CType(rptAdvance.Items(lp).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = False
                            CType(rptAdvance.Items(lp).FindControl("txtAdvSettled"), HtmlInputText).Attributes.Add("disabled", "disabled")
                            CType(rptAdvance.Items(lp).FindControl("chkAdvance"), HtmlInputCheckBox).Attributes.Add("disabled", "disabled")
                        End If
                        If CType(rptAdvance.Items(lp).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = True Then
                            sir = CType(.Items(lp).FindControl("hidArslno"), HtmlInputHidden).Value
                            sett = 0
                            ' When there are no saved pairs, edit mode reuses the row's saved
                            ' amount from hidAdvSettled, and other modes settle the row's full
                            ' balance from hidadvamnt.
                            If hidAdvanceSettled.Value = "" Then
                                If hidmode.Value = "E" Then
                                    AdvanceTot = Val(CType(rptAdvance.Items(lp).FindControl("hidAdvSettled"), HtmlInputHidden).Value)
                                Else
                                    AdvanceTot = Val(CType(.Items(lp).FindControl("hidadvamnt"), HtmlInputHidden).Value)
                                End If
                                CType(rptAdvance.Items(lp).FindControl("txtAdvSettled"), HtmlInputText).Value = FormatNumber(AdvanceTot, DecimalCount, , , TriState.False)         'INCREMENTING ROW WISE ADJSTED AMOUNT
                                CType(rptAdvance.Items(lp).FindControl("hidAdvSettled"), HtmlInputHidden).Value = FormatNumber(AdvanceTot, DecimalCount, , , TriState.False)
                            Else
                                If hidAdvanceSettled.Value <> "" Then
                                    ' hidAdvanceSettled holds comma-separated "serial/amount"
                                    ' pairs. The row takes the amount after the slash from the
                                    ' pair whose serial matches its own.
                                    splitdata = CType(hidAdvanceSettled.Value, String).Split(",")
                                    ' Example: "12/500.00,15/250.00" gives the row with serial 15
                                    ' a settled value of 250.00. A row with no matching pair keeps
                                    ' whatever its settled box already held.
                                    For cnt = 0 To splitdata.Length() - 1
                                        If (splitdata(cnt).Split("/")(0) = sir) Then
                                            splitvalue = splitdata(cnt).Split("/")
                                            If splitvalue.Length() > 0 Then
                                                CType(rptAdvance.Items(lp).FindControl("txtAdvSettled"), HtmlInputText).Value = splitvalue(1)         'INCREMENTING ROW WISE ADJSTED AMOUNT
                                                CType(rptAdvance.Items(lp).FindControl("hidAdvSettled"), HtmlInputHidden).Value = splitvalue(1)
                                            End If
                                        End If
                                    Next
                                End If
                                ' The row's contribution is read back from the settled box, so
                                ' either the matched pair's amount or the box's posted value is
                                ' what gets totalled.
                                AdvanceTot = Val(CType(rptAdvance.Items(lp).FindControl("txtAdvSettled"), HtmlInputText).Value)
                            End If
                            TotalHold = TotalHold + AdvanceTot         'SETTLED AMOUNT IN FOOTER (TOTAL)
                        End If

                    Next
                End With
                txtptpayadv.Value = FormatNumber(TotalHold, DecimalCount, , , TriState.False)
                hidAdvance.Value = Val(txtptpayadv.Value)

                ' Unlike the keep-advance branch, a short advance here only disables the checkbox;
                ' it is already unticked in this branch.
                If (Val(hidAdvance.Value) >= Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value)) Then
                    chkKeepAdvance.Enabled = True
                Else
                    chkKeepAdvance.Enabled = False
                End If
                ' Type "U" leaves nothing payable by the patient in this branch.
                If cmbtype.SelectedValue = "U" Then
                    txtptpay.Value = 0
                Else
                    If (hidTopInsslno.Value <> "") Then
                        txtptpay.Value = FormatNumber(Val(txtnoninsured.Value) + Val(txtvatcess.Value) - Val(MainTotInsch.Value) - Val(hidAdvance.Value), DecimalCount, , , TriState.False)
                    Else
                        txtptpay.Value = FormatNumber(Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidAdvance.Value), DecimalCount, , , TriState.False)
                    End If
                End If
                lblPtPayable.Text = FormatNumber(txtptpay.Value, DecimalCount, , , TriState.False)
                If rptAdvance.Controls.Count > 0 Then
                    Dim lbl As Label = rptAdvance.Controls(rptAdvance.Controls.Count - 1).Controls(0).FindControl("lblArnSetAsTotal")
                    lbl.Text = FormatNumber(TotalHold, DecimalCount, , , TriState.False)
                End If
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try


    End Sub
    ''' <summary>
    ''' Reloads the patient's IP advances through OPBillBLL.GetAdvance using the session HoCode, the
    ''' admission number and chkAllAdvance. It passes the bill serial from hddmcslnoforprint in edit
    ''' mode and an empty string otherwise, stores the table in ipadvanceDT, and rebuilds the footer
    ''' totals and row ticks.
    ''' </summary>
    Public Sub AdvanceView()
        Dim _dischargeLayerBLL As OPBillBLL
        Dim TotalAdvance As Decimal = 0                                             'FOR SETTLED AMOUNT
        Dim arenSetTotal As Decimal = 0                                             'FOR SETTLED AMOUNT(TOTAL)
        Dim arenTotal As Decimal = 0                                                'FOR ARENT AMOUNT(TOTAL)
        Dim arenBal As Decimal = 0                                                  'FOR Balance(TOTAL)
        Dim cnt As Integer
        Dim Arentid As String
        Dim splitdata() As String
        Try
            _dischargeLayerBLL = New OPBillBLL
            TotalAdvance = 0
            If hidmode.Value = "E" Then
                ipadvanceDT = _dischargeLayerBLL.GetAdvance(txtPatientID.Value, Session("HoCode").ToString, "IP", hddmcslnoforprint.Value, Nothing, hidipno.Value, chkAllAdvance.Checked, Nothing)
            Else
                ipadvanceDT = _dischargeLayerBLL.GetAdvance(txtPatientID.Value, Session("HoCode").ToString, "IP", "", Nothing, hidipno.Value, chkAllAdvance.Checked, Nothing)
            End If
            ' The repeater is rebound only when rows came back; an empty result leaves its
            ' existing items in place, and the totals below are computed from those items.
            If ipadvanceDT.Rows.Count > 0 Then
                rptAdvance.DataSource = ipadvanceDT
                rptAdvance.DataBind()
            End If
            arenTotal = 0
            arenSetTotal = 0
            arenBal = 0
            If rptAdvance.Items.Count > 0 Then
                ' Removing the inline style shows lblForKeepAdvance whenever the grid has rows.
                RunScript("$('#lblForKeepAdvance').removeAttr('style');", False)
                With rptAdvance
                    For cnt = 0 To rptAdvance.Items.Count - 1
                        Arentid = CType(rptAdvance.Items(cnt).FindControl("hidArslno"), HtmlInputHidden).Value
                        ' The footer shows three sums across all rows, ticked or not: settled so
                        ' far, original amount and remaining balance.
                        arenSetTotal = arenSetTotal + Val(CType(.Items(cnt).FindControl("hidArnSettled"), HtmlInputHidden).Value)
                        arenTotal = arenTotal + Val(CType(.Items(cnt).FindControl("hidArnAmount"), HtmlInputHidden).Value)
                        arenBal = arenBal + Val(CType(.Items(cnt).FindControl("hidadvamnt"), HtmlInputHidden).Value)

                        ' hidAdvanceSlno is an exclusion list: a row whose serial appears in it is
                        ' unticked, and every other row is ticked. When the list is empty, ticks
                        ' are left as bound. The trailing comma yields an empty last entry, which
                        ' matches no non-empty serial.
                        If (hidAdvanceSlno.Value <> "") Then
                            splitdata = CType(hidAdvanceSlno.Value, String).Split(",")
                            If Not splitdata.Contains(Arentid) Then
                                TotalAdvance = TotalAdvance + Val(CType(.Items(cnt).FindControl("hidadvamnt"), HtmlInputHidden).Value)
                                CType(rptAdvance.Items(cnt).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = True
                            Else
                                CType(rptAdvance.Items(cnt).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = False
                            End If
                        Else
                            TotalAdvance = TotalAdvance + Val(CType(.Items(cnt).FindControl("hidadvamnt"), HtmlInputHidden).Value)
                        End If
                    Next cnt
                    ' Same footer lookup as in AdvanceRecalculation: the repeater's last child is
                    ' taken as the footer, and the three labels must exist in it.
                    Dim lblArnAmtTotal As Label = .Controls(rptAdvance.Controls.Count - 1).Controls(0).FindControl("lblArnAmtTotal")
                    lblArnAmtTotal.Text = FormatNumber(arenTotal, DecimalCount, , , TriState.False)
                    Dim lblArnSetTotal As Label = .Controls(rptAdvance.Controls.Count - 1).Controls(0).FindControl("lblArnSetTotal")
                    lblArnSetTotal.Text = FormatNumber(arenSetTotal, DecimalCount, , , TriState.False)
                    Dim lblArnBalonTotal As Label = .Controls(rptAdvance.Controls.Count - 1).Controls(0).FindControl("lblArnBalTotal")
                    lblArnBalonTotal.Text = FormatNumber(arenBal, DecimalCount, , , TriState.False)
                End With
            End If
        Catch ex As Exception
            ' Errors, including the NullReferenceException from a missing HoCode session value,
            ' are logged and swallowed, so the caller carries on with the repeater as it already
            ' stood.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub
End Class
