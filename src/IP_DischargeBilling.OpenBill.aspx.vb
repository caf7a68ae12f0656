' Loads a saved inpatient discharge bill into the page when the load button posts back, so the
' bill can be viewed or edited. The handler starts from the bill serial in hddmcslnoforprint,
' looks up the IP number, and then fills patient, advance, insurance or scheme, admission,
' pharmacy and per-category data into hidden fields, text boxes and repeaters. The per-category
' amounts are built into an in-memory table and bound to rptcrdetails, and the grand totals are
' then summed back out of that repeater's rendered controls. A local Blockable flag collects every
' reason the bill may not be edited: it is cancelled, a credit note exists, payment is recorded,
' or the edit check fails. Only when none of these applies does the handler end with
' CheckDetailMaster and InsertBlockDischargeBill("E").
Imports System.Data
Imports System.Data.SqlClient
Imports Cylaza.Mediware.CAS.SqlDataLayer.GlobalProc
Imports System.Web.UI.WebControls
Imports System.Web
Imports Cylaza.Mediware.CAS.Domain
Imports System.IO
Imports System.Web.UI
Imports System.Data.OleDb
Imports System.Web.UI.HtmlControls
Imports System.Globalization
Imports System.DateTime

Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Expects the client-side search to have set hddmcslnoforprint, hidsrchbmno, hidsrchcncl and
    ''' txtPatientID before posting back, and expects Session("HoCode") to be set. Any exception
    ''' stops the remaining steps and goes to the Catch block, so the page can end up partly filled.
    ''' </summary>
    Protected Sub srchloadbtnserver_Click(sender As Object, e As System.EventArgs) Handles srchloadbtnserver.Click
        Try
            Dim objbill As OPBillBLL

            Dim dt As DataTable
            Dim Blockable As Boolean = True
            Dim rtf As String
            Dim Billtype As String
            Dim dtinsu As DataTable
            Dim dtScheme As DataTable
            Dim insslno As String
            Dim dtip As DataTable
            Dim dtPatient As DataTable
            Dim _SellingBill As IpDischargeBillBLL
            Dim DecimalRound As Integer
            Dim dtippar As DataTable

            ' Resets panel visibility before loading so that panels from a previously opened bill
            ' do not stay on screen. The payment panel is the only one forced visible here.
            _genFun.RunScript(Me, "$('#divinsurance').css('display','none');", False)
            _genFun.RunScript(Me, "$('#divscheme,#divCoveredAll').css('display','none');", False)
            _genFun.RunScript(Me, "$('#divchangeroom').css('display','none');", False)
            _genFun.RunScript(Me, "$('#divPayment').css('display','block');", False)
            ' Approval and package-billing controls start hidden for every bill opened through
            ' this handler, and nothing later in the handler shows them again.
            chkSendApproval.Visible = False
            lblSendApproval.Visible = False
            btnPackBilling.Visible = False

            _SellingBill = New IpDischargeBillBLL

            ' The rounding precision for the net credit amount comes from the IP parameter row for
            ' the head office. When no row exists, DecimalRound keeps its Integer default of 0, so
            ' the later Math.Round rounds to whole units.
            dtippar = objdisbil.GET_IPPARAMDATA(Session("HoCode").ToString())
            If dtippar.Rows.Count > 0 Then
                DecimalRound = dtippar.Rows(0).Item("IPN_CRDECROUND").ToString()
            End If

            ' The IP number is resolved from the bill serial instead of being read from the form.
            ' As a result, every admission, insurance, scheme and pharmacy query below uses the
            ' admission that this bill belongs to.
            hidipno.Value = objdisbil.GetIpNoFromDischargebill(hddmcslnoforprint.Value)
            txtbillno.Value = hidsrchbmno.Value

            ' This first cancel display uses the flag passed from the search. The database row
            ' read further down sets the label again from dmc_cancel, and that later value wins.
            If hidsrchcncl.Value = "C" Then
                lblcancel.Style.Add("display", "block")
            Else
                lblcancel.Style.Add("display", "none")
            End If

            ' btnatc stays disabled for the whole handler; later code changes only its visibility
            ' and caption.
            btnatc.Disabled = True

            ' DateTime.Today carries a midnight time, so with this pattern the time part always
            ' renders as 12:00:00 AM.
            hdUpToDate.Value = System.DateTime.Today.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
            dtPatient = objdisbil.GET_PATIENTDATA(txtPatientID.Value)

            If dtPatient.Rows.Count > 0 Then
                ' An empty PTC_PATIENT value is stored as "M". If no patient row is found, these
                ' hidden fields keep whatever values were posted back.
                hidptcpatient.Value = IIf(dtPatient.Rows(0).Item("PTC_PATIENT").ToString = "", "M", dtPatient.Rows(0).Item("PTC_PATIENT").ToString())
                hidmlc.Value = dtPatient.Rows(0).Item("MLC").ToString()
                hidvip.Value = dtPatient.Rows(0).Item("PTC_PTTYPE").ToString()
            End If
            If hidmlc.Value = "Y" Then
                lblmlc.Style.Add("display", "block")
            Else
                lblmlc.Style.Add("display", "none")
            End If
            ' "VI" shows divvip and "VV" shows divvvip, each hiding the other. Any other value
            ' leaves both divs as they were rendered.
            If hidvip.Value = "VI" Then
                divvip.Style.Add("display", "block")
                divvvip.Style.Add("display", "none")
            ElseIf hidvip.Value = "VV" Then
                divvvip.Style.Add("display", "block")
                divvip.Style.Add("display", "none")
            End If

            hidPtmode.Value = ""

            ' These accumulators collect the advance repeater's column totals. adv collects only
            ' the settled amounts of advances that stay selected.
            Dim adv As Decimal = 0
            Dim amnt As Decimal = 0
            Dim settled As Decimal = 0
            Dim settledas As Decimal = 0
            Dim adjusted As Decimal = 0
            Dim Advanceslno As Integer
            Dim adslno As String
            Dim strarr() As String

            objbill = New OPBillBLL
            ' Gets the patient's IP advances linked to this bill and admission; chkAllAdvance is
            ' passed through as a filter flag. MinValue resolves to DateTime.MinValue through the
            ' Imports System.DateTime at the top.
            ipadvanceDT = objbill.GetAdvance(txtPatientID.Value, Session("HoCode").ToString(), "IP", hddmcslnoforprint.Value, MinValue, hidipno.Value, chkAllAdvance.Checked, MinValue)

            If ipadvanceDT.Rows.Count > 0 Then
                chkKeepAdvance.Visible = True
                RunScript("$('#lblForKeepAdvance').removeAttr('style');", False)
                rptAdvance.DataSource = ipadvanceDT
                rptAdvance.DataBind()
                With rptAdvance
                    ' Each sum reads the hidden and text inputs back from the bound repeater
                    ' items, so the totals follow exactly what the item template rendered. Val
                    ' turns empty or non-numeric text into 0 instead of failing.
                    For Advanceslno = 0 To rptAdvance.Items.Count - 1
                        adslno = CType(rptAdvance.Items(Advanceslno).FindControl("hidArslno"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                        settled += Val(CType(.Items(Advanceslno).FindControl("hidArnSettled"), HtmlInputHidden).Value)
                        amnt += Val(CType(.Items(Advanceslno).FindControl("hidArnAmount"), HtmlInputHidden).Value)
                        adjusted += Val(CType(.Items(Advanceslno).FindControl("hidadvamnt"), HtmlInputHidden).Value)
                        settledas += Val(CType(rptAdvance.Items(Advanceslno).FindControl("txtAdvSettled"), HtmlInputText).Value)
                        ' hidAdvanceSlno holds a comma-separated list of advance serials that
                        ' should stay unselected. Items not in the list are checked and their
                        ' txtAdvSettled value is added to adv. For example, with the list "3,7"
                        ' and advances 3, 5 and 7, only advance 5 is checked and counted. When the
                        ' list is empty, every item's amount is added and the check boxes are left
                        ' as the template made them.
                        If hidAdvanceSlno.Value <> "" Then
                            strarr = hidAdvanceSlno.Value.Split(",")
                            If Not strarr.Contains(adslno) Then
                                adv += Val(CType(.Items(Advanceslno).FindControl("txtAdvSettled"), HtmlInputText).Value)
                                CType(rptAdvance.Items(Advanceslno).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = True
                            Else
                                CType(rptAdvance.Items(Advanceslno).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = False
                            End If
                        Else
                            adv += Val(CType(.Items(Advanceslno).FindControl("txtAdvSettled"), HtmlInputText).Value)
                        End If
                    Next

                    ' The footer is taken to be the repeater's last child control, and its labels
                    ' receive the four sums. Each is formatted to Decimalcount places without
                    ' digit grouping, so 12345.5 with Decimalcount 2 becomes "12345.50".
                    CType(.Controls(.Controls.Count - 1).Controls(0).FindControl("lblArnAmtTotal"), System.Web.UI.WebControls.Label).Text = FormatNumber(amnt, Decimalcount, , , TriState.False)
                    CType(.Controls(.Controls.Count - 1).Controls(0).FindControl("lblArnSetTotal"), System.Web.UI.WebControls.Label).Text = FormatNumber(settled, Decimalcount, , , TriState.False)
                    CType(.Controls(.Controls.Count - 1).Controls(0).FindControl("lblArnBalTotal"), System.Web.UI.WebControls.Label).Text = FormatNumber(adjusted, Decimalcount, , , TriState.False)
                    CType(.Controls(.Controls.Count - 1).Controls(0).FindControl("lblArnSetAsTotal"), System.Web.UI.WebControls.Label).Text = FormatNumber(settledas, Decimalcount, , , TriState.False)
                End With
            Else
                ' With no advances there is nothing to keep, so the keep-advance check box and its
                ' label are hidden.
                chkKeepAdvance.Visible = False
                RunScript("$('#lblForKeepAdvance').attr('style','display:none');", False)
            End If

            ' Only the first insurance row is used. Its serial, copay basis, scheme code and
            ' canteen cover are copied into hidden fields for the calculations and scripts that
            ' follow.
            dtinsu = objdisbil.GetPatientInsurance(hidipno.Value, Session("HoCode").ToString())

            insslno = ""

            If dtinsu.Rows.Count > 0 Then
                lblinsurance.InnerHtml = dtinsu.Rows(0).Item("inc_desc").ToString()
                lblInsurance1.Visible = True
                lblpolicy.InnerHtml = dtinsu.Rows(0).Item("POC_NAME").ToString()
                lblpolicyNo.InnerHtml = dtinsu.Rows(0).Item("INS_POLICYNO").ToString()
                ' A DBNull serial becomes an empty string. That empty value is what lets the
                ' scheme branch below take over the display.
                insslno = IIf(IsDBNull(dtinsu.Rows(0).Item("INS_SLNO")), "", dtinsu.Rows(0).Item("INS_SLNO"))
                hfcopabased.Value = IIf(IsDBNull(dtinsu.Rows(0).Item("IP_COPERBASEDON")), "", dtinsu.Rows(0).Item("IP_COPERBASEDON"))
                hdinsslno.Value = insslno
                hdnsccode.Value = IIf(IsDBNull(dtinsu.Rows(0).Item("Sc_Code")), "", dtinsu.Rows(0).Item("Sc_Code"))
                hdnCanteenCovered.Value = dtinsu.Rows(0).Item("scc_covercanteen").ToString()
            Else
                lblinsurance.InnerHtml = ""
                lblpolicy.InnerHtml = ""
                lblpolicyNo.InnerHtml = ""
            End If

            dtScheme = objdisbil.GetPatientScheme(hidipno.Value, Session("HoCode").ToString())

            ' A scheme is shown only when the admission has no insurance serial. When insurance
            ' exists, the scheme label is blanked even if a scheme row came back, and hidsccode is
            ' not set from it.
            If dtScheme.Rows.Count > 0 And insslno = "" Then
                lblscheme.InnerHtml = dtScheme.Rows(0).Item("scc_desc").ToString()
                hidsccode.Value = dtScheme.Rows(0).Item("Sc_Code").ToString()
                lblpolicyy.Visible = False
                lblInsurance1.Visible = False
                lblpolicyNum.Visible = False
            Else
                lblscheme.InnerHtml = ""
            End If
            ' The admission row decides whether the main body below runs. Without it, only the
            ' header, advance and insurance data are filled and no edit block is inserted.
            ipadmissDT = objdisbil.GET_IPADMISDATA(hidipno.Value, Session("HoCode").ToString())
            ' The search data has one row per billing category. The bill-level columns are read
            ' from row 0 here, and the detail loop below reads the same bill-level columns again
            ' from every row.
            dt = _SellingBill.GetSearchData(hddmcslnoforprint.Value)
            If dt.Rows.Count > 0 Then
                ' rtf is used later as one of the conditions for showing the non-insured amount.
                ' hidDetmodified decides which button set is disabled if the edit check fails.
                rtf = dt.Rows(0).Item("Dmc_Sendforapproval").ToString()
                hidDetmodified.Value = dt.Rows(0).Item("Dmc_Detmodified").ToString()
                ' A cancelled bill sets lblbtsts to "D", disables buttons in "D" mode, warns the
                ' user, and clears Blockable so that no edit block is inserted. A live bill
                ' enables the buttons and marks "E".
                If dt.Rows(0).Item("dmc_cancel").ToString() = "C" Then
                    lblcancel.InnerText = "Cancelled"
                    lblcancel.Style.Add("display", "block")
                    hidCancel.Value = "Y"
                    lblbtsts.Text = "D"
                    DisableButton("D")
                    _genFun.RunScript(Me, "ShowError('Warning','Cannot Delete.Bill Already Cancelled.');", False)
                    Blockable = False
                Else
                    EnableButton()
                    lblcancel.InnerText = ""
                    lblcancel.Style.Add("display", "none")
                    lblbtsts.Text = "E"
                End If
                txtremarks.Value = dt.Rows(0).Item("Dmc_Desc").ToString()
                cmbclient.Value = dt.Rows(0).Item("cu_code").ToString()
                hiddocode.Value = dt.Rows(0).Item("Do_Code").ToString()
                cmbdoctor.Value = dt.Rows(0).Item("Doc_Name").ToString()
                ' A DBNull bill type becomes an empty string. Only the value "N" later skips the
                ' allocation details.
                Billtype = IIf(IsDBNull(dt.Rows(0).Item("Dpc_Slno")), "", dt.Rows(0).Item("Dpc_Slno"))

                ' A non-empty employee code means the bill was raised against a staff member, so
                ' the staff check box and name are restored.
                If dt.Rows(0).Item("Dmc_Empcode").ToString() <> "" Then
                    chkStaff.Checked = True
                    txtStaff.Value = dt.Rows(0).Item("Name").ToString
                    hidStaff.Value = dt.Rows(0).Item("Dmc_Empcode").ToString
                End If

                ' When Dmc_Copayded_Split is "Y", the top-up section is shown and its customer is
                ' loaded by hidTopInsslno. A non-empty hidTopInsslno later changes how the copay,
                ' top-up credit and patient payable are worked out.
                If dt.Rows(0).Item("Dmc_Copayded_Split").ToString() = "Y" Then
                    tbTopup.Visible = True
                    hidTopInsslno.Value = dt.Rows(0).Item("Dmc_Copayded_Insslno").ToString()
                    Dim dtcust As New DataTable
                    Dim cucode As String
                    Dim custname As String
                    dtcust = objbill.Gettopupcust(hidTopInsslno.Value, Session("HoCode"))
                    If dtcust.Rows.Count > 0 Then
                        custname = dtcust.Rows(0).Item("CUC_NAME").ToString()
                        cucode = dtcust.Rows(0).Item("CU_CODE").ToString()
                        hidTopcucode.Value = cucode
                        lblcustomertopup.InnerText = custname
                    End If
                Else
                    tbTopup.Visible = False
                End If

            End If

            Dim Creditnotestatus As String
            Creditnotestatus = objdisbil.CheckCreditnotetatus(hddmcslnoforprint.Value.Trim())
            If Convert.ToDouble(Creditnotestatus) > 0 Then
                DisableButton("P")
                _genFun.RunScript(Me, "ShowError('Warning','Cannot Modify Credit Note Given.');", False)
                Blockable = False
            End If

            ' The end type is cleared before the admission check, so a bill without an admission
            ' row shows no stale end type.
            hidendtype.Value = ""
            txtendtype.Value = ""

            Dim tax As String
            tax = ""

            If ipadmissDT.Rows.Count > 0 Then
                ' Lab, surgery and room-rent sections are filled first, using the same bill serial
                ' and IP number as the rest of the load.
                BindLabBill(hddmcslnoforprint.Value)
                GetSurgeryDetails(hidipno.Value, hddmcslnoforprint.Value)
                GetRoomRentDetailsOnEdit()
                hidipcinhouse.Value = ipadmissDT.Rows(0).Item("ipcinhouse").ToString()
                ' Pharmacy bills linked to this IP number and discharge bill are bound to
                ' rptpharm. Their totals go into labels found under the repeater's first child
                ' control.
                pbillDT = objdisbil.GET_PBILLDATA(hidipno.Value, hddmcslnoforprint.Value)
                If pbillDT.Rows.Count > 0 Then

                    Dim CtrlLoop As Control
                    rptpharm.DataSource = pbillDT
                    rptpharm.DataBind()
                    CtrlLoop = rptpharm.Controls(0).Controls(0)
                    ' DataTable.Compute sums the whole column and skips DBNull values; the result
                    ' is placed in the label unformatted. For example, BMN_NETAMT values of 100
                    ' and 250.5 give "350.5".
                    CType(CtrlLoop.FindControl("lblAmount"), System.Web.UI.WebControls.Label).Text = pbillDT.Compute("sum(BMN_NETAMT)", "")
                    CType(CtrlLoop.FindControl("lblPtpay"), System.Web.UI.WebControls.Label).Text = pbillDT.Compute("sum(FINALPAY)", "")
                    CType(CtrlLoop.FindControl("lblCredit"), System.Web.UI.WebControls.Label).Text = pbillDT.Compute("sum(BMN_CREDIT)", "")
                    CType(CtrlLoop.FindControl("lblRefund"), System.Web.UI.WebControls.Label).Text = pbillDT.Compute("sum(BMN_MRETAMTIP)", "")
                    CType(CtrlLoop.FindControl("lblCopay"), System.Web.UI.WebControls.Label).Text = pbillDT.Compute("sum(Rpn_Totcopayment)", "")
                    CType(CtrlLoop.FindControl("lblTaxcash"), System.Web.UI.WebControls.Label).Text = pbillDT.Compute("sum(Noninstax)", "")
                    CType(CtrlLoop.FindControl("lblTaxcredit"), System.Web.UI.WebControls.Label).Text = pbillDT.Compute("sum(Instax)", "")
                    CType(CtrlLoop.FindControl("lblGross"), System.Web.UI.WebControls.Label).Text = pbillDT.Compute("sum(Bmn_Gramt)", "")
                    CType(CtrlLoop.FindControl("lblDiscount"), System.Web.UI.WebControls.Label).Text = pbillDT.Compute("sum(BMN_DISAMT)", "")
                    CtrlLoop = Nothing
                End If
                hidTaxreqd.Value = ipadmissDT.Rows(0).Item("IPC_TAXREQ").ToString()

                ' hidTaxenabled comes from the posted-back form, and any value other than "N"
                ' (including empty) turns tax on. With tax "Y", each category row adds its tax and
                ' cess into the credit and patient-pay amounts.
                If hidTaxenabled.Value <> "N" Then
                    tax = "Y"
                    MainTOTPTPAYTAX.Visible = True
                    MainTOTCREAMNTTAX.Visible = True
                Else
                    tax = "N"
                    MainTOTPTPAYTAX.Visible = False
                    MainTOTCREAMNTTAX.Visible = False
                End If

                ' The include-tax check box appears only when tax is enabled and the admission
                ' requires tax. It is ticked automatically only when hidTaxwithslab is "Y";
                ' otherwise its existing state is kept.
                If hidTaxenabled.Value <> "N" And hidTaxreqd.Value = "Y" Then
                    If hidTaxwithslab.Value = "Y" Then
                        chkIncludeTax.Checked = True
                    End If
                    chkIncludeTax.Visible = True
                    RunScript("$('#lblIncludeTax').removeAttr('style');", False)
                Else
                    chkIncludeTax.Visible = False
                    RunScript("$('#lblIncludeTax').attr('style','display:none');", False)
                End If


                ' The outlet code in Session is overwritten on every load, using the head-office
                ' code.
                Session("OutletCode") = _ipAdmissionBLL.GetOuCode(Session("HoCode"))
                hidadmitypcode.Value = ipadmissDT.Rows(0).Item("IPC_ADMITTYPCODE").ToString()
                hidadmitype.Value = ipadmissDT.Rows(0).Item("admittype").ToString()
                hidadmitypecode.Value = ipadmissDT.Rows(0).Item("admittypecode").ToString()
                hidbdcode.Value = ipadmissDT.Rows(0).Item("BD_CODE").ToString()
                hidinsaprvlcode.Value = ipadmissDT.Rows(0).Item("IPC_INSPPROVALCODE").ToString()
                hidpkcode.Value = ipadmissDT.Rows(0).Item("PK_CODE").ToString()
                hidptcode.Value = ipadmissDT.Rows(0).Item("PT_CODE").ToString()
                hidrccode.Value = ipadmissDT.Rows(0).Item("RC_CODE").ToString()
                hidrscode.Value = ipadmissDT.Rows(0).Item("RS_CODE").ToString()
                hidsacode.Value = ipadmissDT.Rows(0).Item("SA_CODE").ToString()
                hiduscode.Value = ipadmissDT.Rows(0).Item("IPC_DISBILLPROCESS_USCODE").ToString()
                hidempcode.Value = ipadmissDT.Rows(0).Item("IPC_EMPCODE").ToString()
                ' hiddmcslno is filled from GET_DMCSLNO for the head office, not from the opened
                ' bill. The opened bill itself stays identified by hddmcslnoforprint.
                hiddmcslno.Value = objdisbil.GET_DMCSLNO(Session("HoCode").ToString())
                hidinslno.Value = ipadmissDT.Rows(0).Item("INS_SLNO").ToString()
                hidendtype.Value = ""
                hidendtype.Value = ipadmissDT.Rows(0).Item("endtype").ToString()
                txtendtype.Value = ""
                txtendtype.Value = ipadmissDT.Rows(0).Item("ecc_desc").ToString()

                ' The PATYPE badge is shown with the same text as its tooltip only when the value
                ' is non-empty; otherwise it is hidden and cleared.
                If ipadmissDT.Rows(0).Item("PATYPE").ToString() <> "" Then
                    pattype.Style.Add("display", "block")
                    pattype.InnerHtml = ipadmissDT.Rows(0).Item("PATYPE").ToString()
                    pattype.Attributes.Add("title", ipadmissDT.Rows(0).Item("PATYPE").ToString())
                Else
                    pattype.Style.Add("display", "none")
                    pattype.InnerHtml = ""
                    pattype.Attributes.Add("title", "")
                End If
                txtsaln.Value = ipadmissDT.Rows(0).Item("SALUTN").ToString()
                ' vbProperCase capitalises the first letter of each word and lowercases the rest,
                ' so "ABC DEF" becomes "Abc Def".
                txtname.Value = StrConv(ipadmissDT.Rows(0).Item("PTC_PTNAME").ToString(), vbProperCase)
                hdnMobleNo.Value = ipadmissDT.Rows(0).Item("PTC_MOBILE").ToString()
                txtage.Value = ipadmissDT.Rows(0).Item("AGE").ToString()
                txtapprcode.Value = ipadmissDT.Rows(0).Item("IPC_INSPPROVALCODE").ToString()
                txtclaimno.Value = ipadmissDT.Rows(0).Item("IPC_INSCLAIM").ToString()
                ' An empty admission date leaves the field blank. Otherwise the visible field gets
                ' the date only, and hidAdmit gets the full timestamp for later use. The discharge
                ' date below follows the same rule.
                If ipadmissDT.Rows(0).Item("IPD_DATE").ToString() = "" Then
                    txtadmdate.Value = ""
                Else
                    txtadmdate.Value = (_genFun.GetDateString(CDate(ipadmissDT.Rows(0).Item("IPD_DATE")), "dd/MM/yyyy"))
                    hidAdmit.Value = _genFun.GetDateString(CDate(ipadmissDT.Rows(0).Item("IPD_DATE")), "dd/MM/yyyy hh:mm:ss tt")
                End If
                If ipadmissDT.Rows(0).Item("IPD_DISC").ToString() = "" Then
                    txtdisdate.Value = ""
                Else
                    txtdisdate.Value = (_genFun.GetDateString(CDate(ipadmissDT.Rows(0).Item("IPD_DISC")), "dd/MM/yyyy"))
                    hidDischarge.Value = _genFun.GetDateString(CDate(ipadmissDT.Rows(0).Item("IPD_DISC")), "dd/MM/yyyy hh:mm:ss tt")

                End If
                txtcategory.Value = ipadmissDT.Rows(0).Item("RMCATG").ToString()
                txtbed.Value = ipadmissDT.Rows(0).Item("BEDNO").ToString()
                txtaddress.Value = ipadmissDT.Rows(0).Item("PTC_LOADD1").ToString() + IIf(ipadmissDT.Rows(0).Item("PTC_LOADD2").ToString() = "", "", "," + ipadmissDT.Rows(0).Item("PTC_LOADD2").ToString())

                txtaddress2.Value = ipadmissDT.Rows(0).Item("PTC_LOADD3").ToString() + IIf(ipadmissDT.Rows(0).Item("PTC_LOADD4").ToString() = "", "", "," + ipadmissDT.Rows(0).Item("PTC_LOADD4").ToString())
                txtcardno.Value = ipadmissDT.Rows(0).Item("IP_CARDNO").ToString()
                If ipadmissDT.Rows(0).Item("IP_REFDATE").ToString() = "" Then
                    txtrefdate.Value = ""
                Else
                    ' The stored value is turned into text and then parsed back with the current
                    ' culture before being reformatted as dd/MM/yyyy.
                    txtrefdate.Value = Convert.ToDateTime(ipadmissDT.Rows(0).Item("IP_REFDATE").ToString()).ToString("dd/MM/yyyy")
                End If


                ' dtDetails is an in-memory table with one row per billing category. Its columns
                ' are added by name only, so they are string columns, and numeric values are
                ' stored as text.
                Dim dtDetails As DataTable
                Dim drNew As DataRow
                Dim irow As Integer
                dtDetails = New DataTable

                Dim slno As Integer
                Dim AdvanceCr, AdvanceDr As Double

                dtDetails.Columns.Add("Slno")
                dtDetails.Columns.Add("Category")
                dtDetails.Columns.Add("CategoryCode")
                dtDetails.Columns.Add("Grossamnt")
                dtDetails.Columns.Add("discount")
                dtDetails.Columns.Add("retamnt")
                dtDetails.Columns.Add("netamnt")
                dtDetails.Columns.Add("creditamtTax")
                dtDetails.Columns.Add("ptpayTax")
                dtDetails.Columns.Add("creamnt")
                dtDetails.Columns.Add("ptpay")
                dtDetails.Columns.Add("pkgamnt")
                dtDetails.Columns.Add("PkgAdjAmt")
                dtDetails.Columns.Add("Pkcode")
                dtDetails.Columns.Add("Noninsured")
                dtDetails.Columns.Add("CopayAmt")
                dtDetails.Columns.Add("Instax")
                dtDetails.Columns.Add("Noninstax")
                dtDetails.Columns.Add("Instaxcr")
                dtDetails.Columns.Add("Noninstaxcr")
                dtDetails.Columns.Add("Split1ch")
                dtDetails.Columns.Add("Split2ch")
                dtDetails.Columns.Add("Split1cr")
                dtDetails.Columns.Add("Split2cr")
                dtDetails.Columns.Add("rictype")

                slno = 1
                Dim noninsured As Double = 0
                Dim Copayamt As Double = 0
                Dim CreditAmt, ptpayAmt As Double
                Dim cradvtax, ptpayadvtax As Double

                CreditAmt = 0 : ptpayAmt = 0 : cradvtax = 0 : ptpayadvtax = 0

                ' Category amounts are written per row. The bill-level values (final patient
                ' payable, copay, taxes, credit, advances) are overwritten on each pass, so the
                ' last row's values are the ones kept. Only noninsured is accumulated across rows.
                For irow = 0 To dt.Rows.Count - 1

                    drNew = dtDetails.NewRow
                    drNew.Item("Slno") = slno
                    drNew.Item("Category") = dt.Rows(irow).Item("Pcc_Desc").ToString()
                    drNew.Item("CategoryCode") = dt.Rows(irow).Item("Pc_Code").ToString()
                    ' Return gross and return discount are added back into gross and discount, and
                    ' the return net is then subtracted again, so netamnt always equals Gross
                    ' minus Dsn_Discount. For example, Gross 1000, Retgross 200, Discount 50 and
                    ' Retdis 20 give Grossamnt 1200, discount 70, retamnt 180 and netamnt 950.
                    drNew.Item("Grossamnt") = Convert.ToDecimal(dt.Rows(irow).Item("Gross").ToString()) + Convert.ToDecimal(dt.Rows(irow).Item("Dsn_Retgross").ToString())
                    drNew.Item("discount") = Convert.ToDecimal(dt.Rows(irow).Item("Dsn_Discount").ToString()) + Convert.ToDecimal(dt.Rows(irow).Item("Dsn_Retdis").ToString())
                    drNew.Item("retamnt") = Convert.ToDecimal(dt.Rows(irow).Item("Dsn_Retgross").ToString()) - Convert.ToDecimal(dt.Rows(irow).Item("Dsn_Retdis").ToString())
                    drNew.Item("netamnt") = Convert.ToDecimal(drNew.Item("Grossamnt")) - (Convert.ToDecimal(drNew.Item("discount")) + Convert.ToDecimal(drNew.Item("retamnt")))

                    ' Without tax, both tax columns are forced to "0.00", so the additions below
                    ' leave ptpay and creamnt unchanged.
                    If tax = "Y" Then
                        drNew.Item("creditamtTax") = Convert.ToDecimal(dt.Rows(irow).Item("Taxcr").ToString()) + Convert.ToDecimal(dt.Rows(irow).Item("Cesscr").ToString())
                        drNew.Item("ptpayTax") = Convert.ToDecimal(dt.Rows(irow).Item("Taxch").ToString()) + Convert.ToDecimal(dt.Rows(irow).Item("Cessch").ToString())
                    Else
                        drNew.Item("creditamtTax") = "0.00"
                        drNew.Item("ptpayTax") = "0.00"
                    End If
                    ' creamnt is taken from net minus the untaxed patient payable before ptpay
                    ' gets its tax, and each side then gets its own tax. For example, net 950,
                    ' Ptpayable 300, ptpayTax 15 and credit tax 30 give ptpay 315 and creamnt 680.
                    drNew.Item("ptpay") = Convert.ToDecimal(dt.Rows(irow).Item("Dsn_Ptpayable").ToString())
                    drNew.Item("creamnt") = Convert.ToDecimal(drNew.Item("netamnt")) - Convert.ToDecimal(drNew.Item("ptpay"))
                    drNew.Item("ptpay") = Convert.ToDecimal(drNew.Item("ptpay")) + Convert.ToDecimal(drNew.Item("ptpayTax"))
                    drNew.Item("creamnt") = Convert.ToDecimal(drNew.Item("creamnt")) + Convert.ToDecimal(drNew.Item("creditamtTax"))
                    drNew.Item("pkgamnt") = Convert.ToDecimal(dt.Rows(irow).Item("Dsn_Packageamt").ToString())
                    drNew.Item("Pkcode") = dt.Rows(irow).Item("Pk_Code").ToString()
                    drNew.Item("PkgAdjAmt") = Convert.ToDecimal(dt.Rows(irow).Item("Dsn_Packageadjamt").ToString())
                    drNew.Item("Noninsured") = dt.Rows(irow).Item("Dsn_Notinsured").ToString()
                    drNew.Item("CopayAmt") = dt.Rows(irow).Item("RPN_COPAYMENT").ToString()
                    drNew.Item("Instax") = dt.Rows(irow).Item("INSTAXCH").ToString()
                    ' The non-insured tax columns and both credit-side insured tax columns are
                    ' always "0.00" in this table.
                    drNew.Item("Noninstax") = "0.00"


                    drNew.Item("Instaxcr") = "0.00"
                    drNew.Item("Noninstaxcr") = "0.00"
                    drNew.Item("Split1ch") = dt.Rows(irow).Item("Split1ch").ToString()
                    drNew.Item("Split2ch") = dt.Rows(irow).Item("Split2ch").ToString()
                    drNew.Item("Split1cr") = dt.Rows(irow).Item("Split1cr").ToString()
                    drNew.Item("Split2cr") = dt.Rows(irow).Item("Split2cr").ToString()

                    ' The bill's cash/credit type is selected in cmbtype. If the value is missing
                    ' from the list, "C", "M" or "R" is first added as Cash, Complimentary or
                    ' Credit. Setting SelectedValue to any other value that is not in the list
                    ' throws, which ends in the Catch block.
                    If Not IsNothing(cmbtype.Items.FindByValue(dt.Rows(irow).Item("Dmc_Cacr").ToString())) Then
                        cmbtype.SelectedValue = dt.Rows(irow).Item("Dmc_Cacr").ToString()
                    Else
                        If dt.Rows(irow).Item("Dmc_Cacr").ToString() = "C" Then
                            cmbtype.Items.Add(New ListItem("Cash", "C"))
                        End If
                        If dt.Rows(irow).Item("Dmc_Cacr").ToString() = "M" Then
                            cmbtype.Items.Add(New ListItem("Complimentary", "M"))
                        End If
                        If dt.Rows(irow).Item("Dmc_Cacr").ToString() = "R" Then
                            cmbtype.Items.Add(New ListItem("Credit", "R"))
                        End If
                        cmbtype.SelectedValue = dt.Rows(irow).Item("Dmc_Cacr").ToString()
                    End If
                    hidcmd.Value = dt.Rows(irow).Item("Dmc_Cacr").ToString()
                    ' An unsettled type sets hidUnsettled to "Y". Nothing here clears it for other
                    ' types, so it keeps its posted-back value.
                    If cmbtype.SelectedValue = "U" Then
                        hidUnsettled.Value = "Y"
                    End If

                    ptpayAmt = Convert.ToDecimal(dt.Rows(irow).Item("Dmn_Finalptpayable").ToString())
                    noninsured += Convert.ToDecimal(dt.Rows(irow).Item("Dsn_Notinsured").ToString())
                    Copayamt = Convert.ToDecimal(dt.Rows(irow).Item("Rpn_Totcopayment").ToString())
                    ' cradvtax adds the charge-side cess and sales tax, and ptpayadvtax adds the
                    ' credit-side pair. They become txtvatcess and txtvatcess2 and feed the
                    ' patient payable and net credit figures below.
                    cradvtax = Convert.ToDecimal(dt.Rows(irow).Item("Dmn_Cessch").ToString()) + Convert.ToDecimal(dt.Rows(irow).Item("Dmn_Salestaxch").ToString())
                    ptpayadvtax = Convert.ToDecimal(dt.Rows(irow).Item("Dmn_Cesscr").ToString()) + Convert.ToDecimal(dt.Rows(irow).Item("Dmn_Salestaxcr").ToString())
                    CreditAmt = Convert.ToDecimal(dt.Rows(irow).Item("Dmn_Credit").ToString())
                    AdvanceCr = Convert.ToDecimal(dt.Rows(irow).Item("Dmn_Advancecr").ToString())
                    AdvanceDr = Convert.ToDecimal(dt.Rows(irow).Item("Dmn_Advancech").ToString())
                    ' The final insured and non-insured cess and tax are kept separately in hidden
                    ' fields, unrounded.
                    hidfinalinscess.Value = Convert.ToDecimal(dt.Rows(irow).Item("Dmn_Cesscr").ToString())
                    hidfinalinstax.Value = Convert.ToDecimal(dt.Rows(irow).Item("Dmn_Salestaxcr").ToString())

                    hidfinalnoninscess.Value = Convert.ToDecimal(dt.Rows(irow).Item("Dmn_Cessch").ToString())
                    hidfinalnoninstax.Value = Convert.ToDecimal(dt.Rows(irow).Item("Dmn_Salestaxch").ToString())
                    dtDetails.Rows.Add(drNew)
                    slno = slno + 1

                Next
                rptcrdetails.DataSource = dtDetails
                rptcrdetails.DataBind()

                ' The edit, receipt and credit checks run only if nothing above has already
                ' blocked the bill. A failed edit check disables buttons in "D" mode when the
                ' details were modified, and in "P" mode otherwise.
                If Blockable = True Then
                    If CheckOnDeleteOrEdit("edit", hidDetmodified.Value) = False Then
                        Blockable = False
                        If hidDetmodified.Value = "Y" Then
                            DisableButton("D")
                        Else
                            DisableButton("P")
                        End If
                    End If
                    Dim Receiptamount As String
                    Dim Creditamount As String

                    Receiptamount = objdisbil.GetReceiptAmount(hddmcslnoforprint.Value, Session("HoCode").ToString())
                    If Convert.ToDouble(Receiptamount) > 0 Then
                        DisableButton("P")
                        _genFun.RunScript(Me, "ShowError('Warning','Cannot Modify.Already payment made');", False)
                        Blockable = False
                    End If
                    Creditamount = objdisbil.CreditGetReceiptAmount(hddmcslnoforprint.Value, Session("HoCode").ToString())
                    ' Credit receipts block editing only for credit-type bills; for other types
                    ' the amount is fetched but ignored.
                    If cmbtype.SelectedValue = "R" Then
                        If Convert.ToDouble(Creditamount) > 0 Then
                            DisableButton("P")
                            _genFun.RunScript(Me, "ShowError('Warning','Cannot Modify.Already payment made');", False)
                            Blockable = False
                        End If
                    End If

                    Dim dtResipt As New DataTable
                    Dim RefundAmount As Decimal
                    dtResipt = objdisbil.GetReceiptdetails(hddmcslnoforprint.Value, "SC")

                    ' A negative settlement means money was returned, so the label changes to
                    ' "Refunded" and the box shows the absolute value. For example, -500 with
                    ' Decimalcount 2 shows "Refunded" and "500.00".
                    If dtResipt.Rows.Count > 0 Then


                        RefundAmount = Convert.ToDecimal(IIf(IsDBNull(dtResipt.Rows(0).Item("Settlement")), 0, dtResipt.Rows(0).Item("Settlement").ToString()))
                        If RefundAmount < 0 Then
                            lblSettlement.InnerText = "Refunded"
                        End If
                        txtSettlement.Value = FormatNumber(Math.Abs(Convert.ToDecimal(IIf(IsDBNull(dtResipt.Rows(0).Item("Settlement")), 0, dtResipt.Rows(0).Item("Settlement").ToString()))), Decimalcount, , , False)
                        txtDiscount.Value = FormatNumber(Convert.ToDecimal(IIf(IsDBNull(dtResipt.Rows(0).Item("Discount")), 0, dtResipt.Rows(0).Item("Discount").ToString())), Decimalcount, , , False)

                    End If
                End If

                ' The accumulated non-insured amount is shown when the bill has insurance, a
                ' scheme, a cash or unsettled type, or rtf is "Y"; otherwise it is shown as 0.
                If hidinslno.Value <> "" Or hidsccode.Value <> "" Or cmbtype.SelectedValue = "C" Or cmbtype.SelectedValue = "U" Or rtf = "Y" Then
                    txtnoninsured.Value = noninsured
                Else
                    txtnoninsured.Value = 0
                End If
                txtvatcess.Value = cradvtax
                txtptpayadv.Value = AdvanceDr
                hidadv.Value = AdvanceDr
                txtvatcess2.Value = ptpayadvtax
                txtcradv.Value = AdvanceCr
                hidadvcr.Value = AdvanceCr
                ' With a credit advance, insured equals credit plus advance minus ptpayadvtax, and
                ' net credit stays as credit. Without one, net credit is credit plus ptpayadvtax
                ' rounded to DecimalRound places; for example, 1000 + 18.6 with DecimalRound 0
                ' gives 1019.
                If AdvanceCr > 0 Then
                    txtnetcramnt.Value = CreditAmt
                    txtcramnt.Value = CreditAmt
                    txtinsured.Value = CreditAmt + AdvanceCr - ptpayadvtax
                Else
                    txtinsured.Value = CreditAmt
                    txtcramnt.Value = CreditAmt
                    txtnetcramnt.Value = Math.Round(CreditAmt + ptpayadvtax, DecimalRound)
                End If

                Dim gross As Decimal = 0
                Dim gtot As Decimal = 0
                Dim dtot As Decimal = 0
                Dim crtot As Decimal = 0
                Dim ptpaytot As Decimal = 0
                Dim pkgtot As Decimal = 0
                Dim netamtot As Decimal = 0
                Dim ptpaytaxtot As Decimal = 0
                Dim crtaxtot As Decimal = 0

                Dim Insch As Decimal = 0
                Dim Inscr As Decimal = 0
                Dim Noninsch As Decimal = 0
                Dim Noninscr As Decimal = 0

                Dim jrow As Integer
                With rptcrdetails
                    ' The grand totals are read back from the rendered repeater inputs, so they
                    ' depend on the item template's control IDs. Each running sum is rounded to
                    ' Decimalcount at every step, and an empty input makes Convert.ToDecimal
                    ' throw.
                    For jrow = 0 To rptcrdetails.Items.Count - 1

                        gross = Math.Round(gross + Convert.ToDecimal(CType(.Items(jrow).FindControl("tblGRAMNT"), HtmlInputText).Value), Decimalcount)
                        gtot = Math.Round(gtot + Convert.ToDecimal(CType(.Items(jrow).FindControl("tblNETAMT"), HtmlInputText).Value), Decimalcount)
                        dtot = Math.Round(dtot + Convert.ToDecimal(CType(.Items(jrow).FindControl("tblDISc"), HtmlInputText).Value), Decimalcount)
                        ptpaytot = Math.Round(ptpaytot + Convert.ToDecimal(CType(.Items(jrow).FindControl("tblPTPAY"), HtmlInputText).Value), Decimalcount)
                        crtot = Math.Round(crtot + Convert.ToDecimal(CType(.Items(jrow).FindControl("tblCREAMNT"), HtmlInputText).Value), Decimalcount)
                        ptpaytaxtot = Math.Round(ptpaytaxtot + Convert.ToDecimal(CType(.Items(jrow).FindControl("tblPtpayTax"), HtmlInputText).Value), Decimalcount)
                        crtaxtot = Math.Round(crtaxtot + Convert.ToDecimal(CType(.Items(jrow).FindControl("tblCreditTax"), HtmlInputText).Value), Decimalcount)
                        pkgtot = Math.Round(pkgtot + Convert.ToDecimal(CType(.Items(jrow).FindControl("tblPKGAMNT"), HtmlInputText).Value), Decimalcount)

                        Insch = Math.Round(Insch + Convert.ToDecimal(CType(.Items(jrow).FindControl("tblInsch"), HtmlInputHidden).Value), Decimalcount)
                        Inscr = Math.Round(Inscr + Convert.ToDecimal(CType(.Items(jrow).FindControl("tblInscr"), HtmlInputHidden).Value), Decimalcount)
                        Noninsch = Math.Round(Noninsch + Convert.ToDecimal(CType(.Items(jrow).FindControl("tblNoninsch"), HtmlInputHidden).Value), Decimalcount)
                        Noninscr = Math.Round(Noninscr + Convert.ToDecimal(CType(.Items(jrow).FindControl("tblNoninscr"), HtmlInputHidden).Value), Decimalcount)
                    Next
                End With

                MainTOTGROSS.Value = gross
                MainTOTCREAMNT.Value = crtot
                MainTOTDSC.Value = dtot
                MainTOTNETAMNT.Value = gtot
                MainTOTPKAMNT.Value = pkgtot
                MainTOTPTPAY.Value = ptpaytot
                MainTOTPTPAYTAX.Value = ptpaytaxtot
                MainTOTCREAMNTTAX.Value = crtaxtot

                MainTotInsch.Value = Insch
                MainTotInscr.Value = Inscr
                MainTotNonInsch.Value = Noninsch
                MainTotNonInscr.Value = Noninscr

                Dim netNoninsured As Decimal

                ' netNoninsured is the total credit without its tax. It is used only for a cash
                ' bill without insurance, where the whole credit moves to the patient.
                netNoninsured = crtot - crtaxtot
                hidMaintotGross.Value = gross
                hidMaintotDisc.Value = dtot
                hidMaintotNetamt.Value = gtot
                hidMaintotCrAmt.Value = crtot
                hidMainPtpay.Value = ptpaytot
                hidMaintotPkamt.Value = pkgtot
                hidMaintotptpaytax.Value = ptpaytaxtot
                hidMaintotcreamnttax.Value = crtaxtot

                ' With a top-up insurer, the top-up credit is the copay plus the insured charge
                ' total Insch; otherwise only the copay box is filled.
                If hidTopInsslno.Value <> "" Then
                    txtcopaymnt.Value = Copayamt
                    txtcopayamttopup.Value = Copayamt
                    txtcredittopup.Value = Copayamt + Insch
                Else
                    txtcopaymnt.Value = Copayamt
                End If
                txtnetamount.Value = gtot

                hidAdvance.Value = adv
                hidNoninsured.Value = noninsured

                ' For a cash bill that has both a scheme code and insurance, the patient payable
                ' is non-insured + copay + charge tax - patient advance. Without insurance, the
                ' untaxed credit is added as well and folded into the non-insured figures; for
                ' example, 200 + 0 + 10 + 500 - 100 gives 610, and the non-insured amount becomes
                ' 700.
                If cmbtype.SelectedValue = "C" Then
                    If hidsccode.Value <> "" And hdinsslno.Value <> "" Then
                        txtptpay.Value = Convert.ToDouble(txtnoninsured.Value) + Convert.ToDouble(txtcopaymnt.Value) + Convert.ToDouble(txtvatcess.Value) - Convert.ToDouble(txtptpayadv.Value)

                    ElseIf hdinsslno.Value = "" Then
                        txtptpay.Value = Convert.ToDouble(txtnoninsured.Value) + Convert.ToDouble(txtcopaymnt.Value) + Convert.ToDouble(txtvatcess.Value) + Convert.ToDouble(netNoninsured) - Convert.ToDouble(txtptpayadv.Value)
                        txtnoninsured.Value = noninsured + Convert.ToDouble(netNoninsured)
                        hidNoninsured.Value = noninsured + Convert.ToDouble(netNoninsured)
                    End If
                Else
                    ' For non-cash bills with a top-up insurer, the patient payable subtracts the
                    ' insured charge total instead of adding the copay.
                    If hidTopInsslno.Value <> "" Then
                        txtptpay.Value = Convert.ToDouble(txtnoninsured.Value) + Convert.ToDouble(txtvatcess.Value) - Convert.ToDouble(MainTotInsch.Value) - Convert.ToDouble(txtptpayadv.Value)
                    Else
                        txtptpay.Value = Convert.ToDouble(txtnoninsured.Value) + Convert.ToDouble(txtcopaymnt.Value) + Convert.ToDouble(txtvatcess.Value) - Convert.ToDouble(txtptpayadv.Value)
                    End If
                    ' For an unsettled bill the patient pays nothing now. Whichever tax box is
                    ' positive receives both taxes and the other is zeroed; for example, 10 and 5
                    ' become 0.00 and 15 when txtvatcess2 was positive. Keep-advance is then
                    ' hidden.
                    If cmbtype.SelectedValue = "U" Then
                        txtptpay.Value = 0
                        If Val(txtvatcess2.Value) > 0 Then
                            txtvatcess2.Value = Convert.ToDouble(txtvatcess.Value) + Convert.ToDouble(txtvatcess2.Value)
                            txtvatcess.Value = FormatNumber(0, Decimalcount, , , TriState.UseDefault)
                        Else
                            txtvatcess.Value = Convert.ToDouble(txtvatcess.Value) + Convert.ToDouble(txtvatcess2.Value)
                            txtvatcess2.Value = FormatNumber(0, Decimalcount, , , TriState.UseDefault)
                        End If
                        chkKeepAdvance.Visible = False
                        RunScript("$('#lblForKeepAdvance').attr('style','display:none');", False)
                    End If

                End If

                ' The label takes the computed patient payable before the block below replaces
                ' txtptpay with the stored final value, so the two can differ.
                lblPtPayable.Text = txtptpay.Value

                ' An empty credit-side tax box is set to "0.00" so that the client scripts that
                ' follow receive a number.
                If txtvatcess2.Value = "" Then
                    txtvatcess2.Value = "0.00"
                End If

                ' These client calls are queued only after every field has been filled, so they
                ' act on the final values.
                _genFun.RunScript(Me, "converttodaecimal();", True)
                _genFun.RunScript(Me, "setPageNation();", True)
                _genFun.RunScript(Me, "adjheight();", False)

                ' The cash/credit type is locked once an existing bill is opened.
                cmbtype.Enabled = False

                ' For every bill type, txtptpay and txtinsured end up with the stored final
                ' patient payable and credit from the last detail row. Allocation details are
                ' loaded only when the type is not "N", and the allocation button is enabled only
                ' if rows come back.
                If Billtype <> "N" Then
                    txtptpay.Value = ptpayAmt
                    txtinsured.Value = CreditAmt
                    Dim dtBillAlloc As New DataTable
                    dtBillAlloc = objdisbil.GetBillAllocatonDetails(hddmcslnoforprint.Value, hidipno.Value)
                    If dtBillAlloc.Rows.Count > 0 Then
                        allocBtn.Disabled = False
                        rptAllocation.DataSource = dtBillAlloc
                        rptAllocation.DataBind()
                    Else
                        allocBtn.Disabled = True
                        rptAllocation.DataSource = Nothing
                        rptAllocation.DataBind()
                    End If
                Else
                    rptAllocation.DataSource = Nothing
                    rptAllocation.DataBind()
                    txtptpay.Value = ptpayAmt
                    txtinsured.Value = CreditAmt
                    allocBtn.Disabled = True
                End If

                ' Cash bills hide btnatc. For other types, a positive credit advance changes its
                ' caption to the remove wording.
                If cmbtype.SelectedValue = "C" Then
                    btnatc.Visible = False
                Else
                    btnatc.Visible = True
                    If Val(hidadvcr.Value) > 0 Then
                        btnatc.Value = "Remove from credit amount"
                    End If
                End If

                txtremarks.Focus()
                ' Mode "E" marks the page as editing an existing bill.
                hidmode.Value = "E"
                ' The opened bill's patient counts as loaded, as after txtptIDserver_Click, so Save takes it.
                hidpatno.Value = txtPatientID.Value

                _genFun.RunScript(Me, "$('#btnAttach').show();", False)

                ' The edit block is taken only when no earlier check cleared Blockable. Cancelled,
                ' credit-noted, paid, or edit-check-failed bills are therefore opened without a
                ' block.
                If Blockable = True Then
                    CheckDetailMaster("")
                    InsertBlockDischargeBill("E")
                End If
            End If


        Catch ex As Exception
            ' Errors are logged, the buttons are disabled and a message is shown; the page keeps
            ' whatever was filled before the failure.
            _genFun.AddToLogFile("Method : " + Reflection.MethodInfo.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' After a failure all buttons are disabled in "D" mode, so a partly loaded bill cannot
            ' be saved from this state.
            DisableButton("D")
            _genFun.RunScript(Me, "ShowError('Warning','Cannot load bill details.');", False)
        End Try


    End Sub


End Class
