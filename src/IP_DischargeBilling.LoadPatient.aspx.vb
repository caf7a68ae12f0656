' Loads an admitted patient's charges into the discharge bill page on a button postback and turns
' them into the category grid that the page's totals work from. Control runs in a fixed order. The
' patient number is normalised, and a lock held by another session stops the load. Patient,
' advance, room, admission, insurance, scheme and staff details then fill the form and decide the
' payment type list. Each charge source (packages, services, visits, pastry, procedure bills,
' pharmacy, three surgery sources, then rooms) appends rows to the page member firstdt with
' patient share, credit share and tax columns. Those rows are summed per category into newfirstdt,
' the credit is checked against the insurance limit, and the hidden advance, non-insured and
' co-pay fields are filled before the recalculation methods and the bill lock run.
Imports Cylaza.Sysatro.CAS.SqlDataLayer
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.HttpContext
Imports System.Web.HttpServerUtility
Imports Cylaza.Sysatro.CAS.Core
Imports System.Globalization

Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Loads the patient into the discharge bill. It reads the admission, advances, rooms,
    ''' insurance, scheme and staff details, builds one row per charge line, and groups the rows by
    ''' category with patient and credit shares. It then checks the credit limit, recalculates
    ''' totals and locks the bill for this session.
    ''' </summary>
    Protected Sub txtptIDserver_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtptIDserver.Click
        Try
            ' strTaxenable is set from hidTaxenabled once the admission row is read. Each charge
            ' section below copies tax figures into its rows only when it is "Y", and writes
            ' "0.00" otherwise.
            Dim strTaxenable As String = ""
            Dim SettingsBLL As New SettingsBLL
            Dim oDto As New HospitalSettingsDto
            ' The hospital settings are used here only for the photo path, which is built from
            ' WebImagePath further down.
            oDto = SettingsBLL.GetHospitalSettings()
            ' hidpatno holds the patient number loaded last (it is set after a successful load).
            ' The two differ only on the first load of a new number, so the form is cleared just
            ' then. Later postbacks for the same patient keep what the user has entered.
            If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then 'Não adicionado porque vai sobrepor qualquer preenchimento do formulario em modo de criação qalquer alteração do numero do paciente
                clearcontrols("E")
                ' hfEditRoomFlag "1" makes the room rent reload further down run for the newly
                ' entered patient even if room days were edited. That reload resets the flag to
                ' "0".
                hfEditRoomFlag.Value = "1"
            End If

            ' Set from the patient's recalculation flag on the insurance row; it triggers the
            ' recalculation prompt after the page has finished loading.
            Dim blnRecalcReq As Boolean = False
            ' An empty patient number skips the whole load and shows a warning. The payment-type
            ' lock, the closing scripts and the daily-posting check still run.
            If txtPatientID.Value <> "" Then
                ' DateTime.Today has no time part, so the value always ends in "12:00:00 AM". The
                ' invariant culture keeps the format fixed whatever the server culture.
                hdUpToDate.Value = DateTime.Today.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
                Dim pat As String
                ' The number is normalised and written back, so every lookup below uses the
                ' converted form.
                pat = objpat.PatientNumberConvert(txtPatientID.Value)
                ' hidpatno is set from this same converted value at the end of a load, so the
                ' first-load comparisons further down compare converted forms on both sides.
                txtPatientID.Value = pat
                ' Edit mode works on a saved bill: the admission is found from the bill serial,
                ' and the panels for changing insurance, scheme or room are hidden.
                If hidmode.Value = "E" Then
                    ' Edit mode shows the payment panel and hides the insurance, scheme and room
                    ' change panels. A new bill hides the payment panel instead.
                    _genFun.RunScript(Me, "$('#divinsurance').css('display','none');", False)
                    _genFun.RunScript(Me, "$('#divscheme,#divCoveredAll').css('display','none');", False)
                    _genFun.RunScript(Me, "$('#divchangeroom').css('display','none');", False)
                    _genFun.RunScript(Me, "$('#divPayment').css('display','block');", False)

                    ' In edit mode the admission comes from the saved discharge serial in
                    ' hddmcslnoforprint, the bill number is copied from the search field, and
                    ' send-for-approval is hidden.
                    hidipno.Value = objdisbil.GetIpNoFromDischargebill(hddmcslnoforprint.Value)
                    txtbillno.Value = hidsrchbmno.Value
                    chkSendApproval.Visible = False
                    ' View-only bills cannot take new surgery items.
                    If hidViewOnly.Value = "Y" Then _genFun.RunScript(Me, "$('#btnaddsurgery').attr('disabled', 'disabled');", False) 'Para nao adicionar itens na view only
                Else
                    _genFun.RunScript(Me, "$('#divPayment').css('display','none');", False)
                    ' A new bill finds the admission from the patient number, then looks for a
                    ' lock on it under the "DBIS" flag before anything else is loaded. Only the
                    ' first lock row is compared with this request.
                    hidipno.Value = objdisbil.GET_IPNO(pat)
                    Dim dtview As New DataTable
                    dtview = objdisbil.SelectBlockListForEditing(hidipno.Value, "DBIS")
                    If dtview.Rows.Count > 0 Then
                        ' Another user holds the bill when the lock row's machine address or web
                        ' session differs from this request. Because of the Or, the same machine
                        ' with a new session is also turned away. The page then shows who holds it
                        ' and stops before any bill data is loaded. The lock for this request is
                        ' written later by InsertBlockDischargeBill("I").
                        If dtview.Rows(0)("Trc_Machine").ToString <> _genFun.GetClientIPAddress() Or dtview.Rows(0)("Trc_Websessionid").ToString <> HttpContext.Current.Session.SessionID Then
                            ' JavaScriptStringEncode keeps quotes in the user or machine name from
                            ' ending the script's string literal.
                            _genFun.RunScript(Me, "ShowError('Warning','Bill is already taken by " + HttpUtility.JavaScriptStringEncode(dtview.Rows(0)("Usc_Name").ToString) + " Machine : " + HttpUtility.JavaScriptStringEncode(dtview.Rows(0)("Trc_Machine").ToString) + " ');", False)
                            ' The final script that hides the loading overlay is skipped by Exit
                            ' Sub, so it is run here.
                            _genFun.RunScript(Me, "adjheight();$('#divLoading').css('display', 'none');FormatLabDetail();", False)
                            ' lblbtsts is set to "D" when the load is refused. A load that goes on
                            ' may set it to "E" or "ES" further down.
                            lblbtsts.Text = "D"
                            Exit Sub
                        End If

                    End If

                End If
                Dim dt As New DataTable
                ' The patient row sets the patient kind, the MLC flag and the VIP type. With no
                ' row, these hidden fields keep the values from the previous postback.
                dt = objdisbil.GET_PATIENTDATA(pat)
                If dt.Rows.Count > 0 Then
                    ' A patient with no value here is treated as "M".
                    hidptcpatient.Value = IIf(dt.Rows(0)("PTC_PATIENT").ToString = "", "M", dt.Rows(0)("PTC_PATIENT").ToString)
                    hidmlc.Value = dt.Rows(0)("MLC").ToString
                    hidvip.Value = dt.Rows(0)("PTC_PTTYPE").ToString
                End If
                ' The MLC label is shown only for "Y" and hidden for any other value.
                If hidmlc.Value = "Y" Then
                    lblmlc.Style.Add("display", "block")
                Else
                    lblmlc.Style.Add("display", "none")
                End If
                ' Only "VI" and "VV" change the VIP badges, each showing its own badge and hiding
                ' the other. Any other value leaves both badges' display style unchanged.
                If hidvip.Value = "VI" Then
                    divvip.Style.Add("display", "block")
                    divvvip.Style.Add("display", "none")
                ElseIf hidvip.Value = "VV" Then
                    divvvip.Style.Add("display", "block")
                    divvip.Style.Add("display", "none")
                End If
                Dim OPBillBLL As New OPBillBLL
                ' patadvamnt, arnsettamnt and ArnBalamnt become the advance grid's footer totals,
                ' read from each row's hidArnAmount, hidArnSettled and hidadvamnt fields.
                ' SelectedAdvAmt is the part handed on to the bill as advance.
                Dim patadvamnt As Decimal = 0
                Dim arnsettamnt As Decimal = 0
                Dim ArnBalamnt As Decimal = 0
                Dim SelectedAdvAmt As Decimal = 0

                ' Sending for approval clears "keep advance", so advances are always loaded and
                ' shown in that case.
                If chkSendApproval.Checked = True Then
                    chkKeepAdvance.Checked = False
                End If
                ' With "keep advance" ticked no advances are read, SelectedAdvAmt stays 0, and
                ' hidAdvance is later set to 0.
                If chkKeepAdvance.Checked = False Then
                    If hidmode.Value = "E" Then
                        ' The saved bill number is passed in edit mode so that advances already
                        ' settled against this bill are listed too.
                        ipadvanceDT = OPBillBLL.GetAdvance(txtPatientID.Value, Session("HoCode").ToString(), "IP", hddmcslnoforprint.Value, Date.MinValue, hidipno.Value, chkAllAdvance.Checked, Date.MinValue)
                    Else
                        ipadvanceDT = OPBillBLL.GetAdvance(txtPatientID.Value, Session("HoCode").ToString(), "IP", "", Date.MinValue, hidipno.Value, chkAllAdvance.Checked, Date.MinValue)
                    End If

                    ' An empty result is bound as Nothing, so the grid loses any rows left from an
                    ' earlier patient.
                    If ipadvanceDT.Rows.Count > 0 Then
                        rptAdvance.DataSource = ipadvanceDT
                        rptAdvance.DataBind()
                    Else
                        rptAdvance.DataSource = Nothing
                        rptAdvance.DataBind()
                    End If
                    ' The keep-advance box and its label are shown only when the patient has at
                    ' least one advance. With no rows, the footer totals are not written either.
                    If (rptAdvance.Items.Count > 0) Then
                        chkKeepAdvance.Visible = True
                        RunScript("$('#lblForKeepAdvance').removeAttr('style');", False)
                        For k As Integer = 0 To rptAdvance.Items.Count - 1
                            Dim slno As String
                            ' Each row's advance serial is the key for both the settled list and
                            ' the unticked list below.
                            slno = CType(rptAdvance.Items(k).FindControl("hidArslno"), HtmlInputHidden).Value
                            'Advance Settled
                            If hidAdvanceSettled.Value <> "" Then
                                ' hidAdvanceSettled holds comma-separated "serial/amount" entries.
                                ' The part after "/" is copied into both the visible and the
                                ' hidden settled field. For example, an entry "7/250.00" for
                                ' serial 7 sets both to "250.00".
                                Dim strSettled() As String = hidAdvanceSettled.Value.Split(",")
                                For x As Integer = 0 To strSettled.Length - 1
                                    ' Entries are matched on the whole text before "/", so serial
                                    ' 7 does not match an entry for serial 17.
                                    If strSettled(x).Split("/")(0) = slno Then
                                        Dim arSlno() As String = strSettled(x).Split("/")
                                        If arSlno.Length > 0 Then
                                            ' The hidden settled field is the one read into the
                                            ' settled total just below, so a restored amount
                                            ' counts in that total on this postback.
                                            CType(rptAdvance.Items(k).FindControl("txtAdvSettled"), HtmlInputText).Value = arSlno(1)
                                            CType(rptAdvance.Items(k).FindControl("hidArnSettled"), HtmlInputHidden).Value = arSlno(1)
                                        End If
                                    End If
                                Next
                            End If
                            ' Val returns 0 for empty or non-numeric text, so an advance with a
                            ' blank hidden field adds nothing to these totals.
                            arnsettamnt += Val(CType(rptAdvance.Items(k).FindControl("hidArnSettled"), HtmlInputHidden).Value)
                            patadvamnt += Val(CType(rptAdvance.Items(k).FindControl("hidArnAmount"), HtmlInputHidden).Value)
                            ArnBalamnt += Val(CType(rptAdvance.Items(k).FindControl("hidadvamnt"), HtmlInputHidden).Value)
                            ' hidAdvanceSlno lists, comma separated, the advance serials the user
                            ' left unticked. Serials in the list stay unticked and uncounted; all
                            ' others are ticked and counted. For example, "3,5" with advances 3, 5
                            ' and 7 counts only advance 7. Split gives whole tokens and Contains
                            ' compares them exactly.
                            If hidAdvanceSlno.Value <> "" Then
                                Dim idAdv As String() = hidAdvanceSlno.Value.Split(",")
                                If Not idAdv.Contains(slno) Then
                                    If hidmode.Value = "E" Then
                                        ' In edit mode the counted amount is what the saved bill
                                        ' settled. For a new bill it is the advance's open
                                        ' balance.
                                        SelectedAdvAmt += Val(CType(rptAdvance.Items(k).FindControl("txtAdvSettled"), HtmlInputText).Value)
                                    Else
                                        SelectedAdvAmt += Val(CType(rptAdvance.Items(k).FindControl("hidadvamnt"), HtmlInputHidden).Value)
                                    End If
                                    ' The tick follows whether the advance was counted, so the
                                    ' grid and SelectedAdvAmt agree.
                                    CType(rptAdvance.Items(k).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = True
                                Else
                                    CType(rptAdvance.Items(k).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = False

                                End If
                            Else ' First time entry for new bill
                                ' With no unticked list, every advance is counted by the same
                                ' rule: the settled amount in edit mode, the open balance for a
                                ' new bill.
                                If hidmode.Value = "E" Then
                                    SelectedAdvAmt += Val(CType(rptAdvance.Items(k).FindControl("txtAdvSettled"), HtmlInputText).Value)
                                Else
                                    SelectedAdvAmt += Val(CType(rptAdvance.Items(k).FindControl("hidadvamnt"), HtmlInputHidden).Value)
                                End If


                            End If

                        Next
                        ' The last control of the repeater is taken as its footer. The totals use
                        ' decimalcount digits with grouping off, so 1234.5 with 2 digits shows as
                        ' "1234.50".
                        CType(rptAdvance.Controls(rptAdvance.Controls.Count - 1).Controls(0).FindControl("lblArnAmtTotal"), Label).Text = FormatNumber(patadvamnt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        CType(rptAdvance.Controls(rptAdvance.Controls.Count - 1).Controls(0).FindControl("lblArnSetTotal"), Label).Text = FormatNumber(arnsettamnt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        CType(rptAdvance.Controls(rptAdvance.Controls.Count - 1).Controls(0).FindControl("lblArnBalTotal"), Label).Text = FormatNumber(ArnBalamnt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)

                    End If

                End If
                Dim RoomDT As New DataTable
                'To bind room category drop
                RoomDT = objdisbil.GetRoomCategoryList(hidipno.Value)
                ' When the admission has no room categories, the repeater is not rebound and keeps
                ' what it last showed.
                If RoomDT.Rows.Count > 0 Then
                    rptRoomcatgory.DataSource = RoomDT
                    rptRoomcatgory.DataBind()
                End If
                ' blnchangedroom becomes 1 when any room row's edited days differ from its stored
                ' days. It is later compared with the text "0", which VB converts to a number
                ' before comparing.
                Dim blnchangedroom As Integer = 0
                ' ipadmissDT is a page member, so the admission row read here stays available to
                ' the other page methods called in this request.
                ipadmissDT = objdisbil.GET_IPADMISDATA(hidipno.Value, Session("HoCode").ToString())
                ' A new bill needs at least one admission row to go on. In edit mode the block is
                ' entered whatever the count, and the code below reads the first row.
                If ipadmissDT.Rows.Count > 0 Or hidmode.Value = "E" Then
                    ' The admission's tax-required flag combines with hidTaxenabled to decide
                    ' whether the include-tax box is offered.
                    hidTaxreqd.Value = ipadmissDT.Rows(0)("IPC_TAXREQ").ToString
                    ' Any value other than "N", including an empty one, turns tax on and shows the
                    ' tax totals.
                    If hidTaxenabled.Value <> "N" Then
                        strTaxenable = "Y"
                        MainTOTPTPAYTAX.Visible = True
                        MainTOTCREAMNTTAX.Visible = True

                    Else
                        strTaxenable = "N"
                        MainTOTPTPAYTAX.Visible = False
                        MainTOTCREAMNTTAX.Visible = False
                    End If
                    ' "Include tax" is offered only when tax is on and the admission requires tax.
                    ' It is pre-ticked when slab tax is set.
                    If hidTaxenabled.Value <> "N" And hidTaxreqd.Value = "Y" Then
                        If hidTaxwithslab.Value = "Y" Then chkIncludeTax.Checked = True
                        chkIncludeTax.Visible = True
                        RunScript("$('#lblIncludeTax').removeAttr('style');", False)
                    Else
                        chkIncludeTax.Visible = False
                        RunScript("$('#lblIncludeTax').attr('style','display:none');", False)
                    End If
                    ' Outside edit mode an admission that already has a discharge bill serial is
                    ' reported as already billed. No admission row at all is reported as not
                    ' discharged (hidPtmode "D").
                    If IsDBNull(ipadmissDT.Rows(0)("DMC_SLNO")) Or hidmode.Value = "E" Then
                        ' Empty dates leave the box blank; other values are shown as dd/MM/yyyy.
                        ' The discharge and referral dates follow the same rule.
                        If ipadmissDT.Rows(0)("IPD_DATE").ToString() = "" Then
                            txtadmdate.Value = ""
                        Else
                            txtadmdate.Value = _genFun.GetDateString(ipadmissDT.Rows(0)("IPD_DATE"), "dd/MM/yyyy")
                        End If
                        If ipadmissDT.Rows(0)("IPD_DISC").ToString() = "" Then
                            txtdisdate.Value = ""
                        Else
                            txtdisdate.Value = _genFun.GetDateString(ipadmissDT.Rows(0)("IPD_DISC"), "dd/MM/yyyy")
                        End If

                        ' The top-up panel appears only when Ipc_Copayded_Split is "Y"; the same
                        ' flag gates the top-up customer lookup further down.
                        If ipadmissDT.Rows(0)("Ipc_Copayded_Split").ToString() = "Y" Then
                            tbTopup.Visible = True
                        Else
                            tbTopup.Visible = False
                        End If
                        ' Edit mode works from the saved bill: surgeries and lab bills are loaded
                        ' with the saved discharge serial, while a new bill passes "" for it.
                        If hidmode.Value = "E" Then
                            ' lblbtsts "E" is kept only while the bill details are unmodified.
                            If hidDetmodified.Value <> "Y" Then
                                lblbtsts.Text = "E"
                            End If
                            ' In edit mode the saved rooms are loaded only when the grid is empty,
                            ' so days edited on earlier postbacks survive.
                            If rptPtRoomSearch.Items.Count = 0 Then
                                GetRoomRentDetailsOnEdit()
                                GetRoomRentDetailsView(hidipno.Value)
                            End If

                            GetSurgeryDetails(hidipno.Value, hddmcslnoforprint.Value)
                            BindLabBill(hddmcslnoforprint.Value)
                        Else
                            ' A new bill marks lblbtsts "ES". The room grid is then checked for
                            ' edited days before room rent is reloaded.
                            lblbtsts.Text = "ES"
                            If rptPtRoomSearch.Items.Count > 0 Then

                                For m As Integer = 0 To rptPtRoomSearch.Items.Count - 1
                                    ' A room row whose edited days differ from its stored days
                                    ' means the user changed the stay. The room grid is then kept
                                    ' rather than reloaded.
                                    If Val(CType(rptPtRoomSearch.Items(m).FindControl("hfEditDay"), HtmlInputHidden).Value) <> Val(CType(rptPtRoomSearch.Items(m).FindControl("lblDays"), TextBox).Text) Then
                                        blnchangedroom = 1
                                    End If
                                Next

                            End If
                            ' Room rent is reloaded when no days were edited, or when the
                            ' edit-room flag forces it. The flag is reset just below, so one
                            ' request reloads only once.
                            If blnchangedroom = "0" Or hfEditRoomFlag.Value = "1" Then
                                GetRoomRentDetails(hidipno.Value)
                                GetRoomRentDetailsView(hidipno.Value)
                            End If

                            ' A new bill passes "" so surgeries and lab bills are read without a
                            ' saved bill.
                            GetSurgeryDetails(hidipno.Value, "")
                            BindLabBill("")
                        End If
                        ' From here on the flag stays "0", so later postbacks for the same patient
                        ' reload rooms only when no days were changed.
                        hfEditRoomFlag.Value = "0"
                        ' The outlet code found for the session's hospital code is stored in
                        ' Session under "OutletCode".
                        Session("OutletCode") = _ipAdmissionBLL.GetOuCode(Session("HoCode"))
                        ' The admission's codes are copied into hidden fields so they travel with
                        ' the page to later postbacks.
                        hidadmitypcode.Value = ipadmissDT.Rows(0)("IPC_ADMITTYPCODE").ToString
                        hidadmitype.Value = ipadmissDT.Rows(0)("admittype").ToString
                        hidadmitypecode.Value = ipadmissDT.Rows(0)("admittypecode").ToString
                        hidbdcode.Value = ipadmissDT.Rows(0)("BD_CODE").ToString
                        hidcucode.Value = ipadmissDT.Rows(0)("CU_CODE").ToString
                        hiddocode.Value = ipadmissDT.Rows(0)("DO_CODE").ToString
                        hidinsaprvlcode.Value = ipadmissDT.Rows(0)("IPC_INSPPROVALCODE").ToString
                        hidpkcode.Value = ipadmissDT.Rows(0)("PK_CODE").ToString
                        hidptcode.Value = ipadmissDT.Rows(0)("PT_CODE").ToString
                        ' The admission's room category is taken only while the user has not
                        ' changed it.
                        If hidRccodeChged.Value = "" Then hidrccode.Value = ipadmissDT.Rows(0)("RC_CODE").ToString

                        If (ipadmissDT.Rows(0)("PtPhoto").ToString <> "") Then
                            ' The photo path is built with backslashes as
                            ' WebImagePath\PatientPhoto\file.
                            imgPhoto.Src = oDto.WebImagePath & "\" & "PatientPhoto\" & ipadmissDT.Rows(0)("PtPhoto")
                        End If
                        hidrscode.Value = ipadmissDT.Rows(0)("RS_CODE").ToString
                        hidsacode.Value = ipadmissDT.Rows(0)("SA_CODE").ToString
                        hiduscode.Value = ipadmissDT.Rows(0)("IPC_DISBILLPROCESS_USCODE").ToString
                        hidempcode.Value = ipadmissDT.Rows(0)("IPC_EMPCODE").ToString
                        hiddmcslno.Value = objdisbil.GET_DMCSLNO(Session("HoCode").ToString())
                        hidinslno.Value = ipadmissDT.Rows(0)("INS_SLNO").ToString
                        ' A non-empty patient type shows the badge with the text as its tooltip.
                        ' An empty one hides the badge and clears both.
                        If ipadmissDT.Rows(0)("PATYPE").ToString <> "" Then
                            pattype.Style.Add("display", "block")
                            pattype.InnerHtml = ipadmissDT.Rows(0)("PATYPE").ToString
                            pattype.Attributes.Add("title", ipadmissDT.Rows(0)("PATYPE").ToString)
                        Else
                            pattype.Style.Add("display", "none")
                            pattype.InnerHtml = ""
                            pattype.Attributes.Add("title", "")
                        End If
                        txtsaln.Value = ipadmissDT.Rows(0)("SALUTN").ToString
                        ' The name is shown in proper case, so "ABC DEF" becomes "Abc Def".
                        txtname.Value = StrConv(ipadmissDT.Rows(0)("PTC_PTNAME").ToString, VbStrConv.ProperCase)
                        hdnMobleNo.Value = ipadmissDT.Rows(0)("PTC_MOBILE").ToString
                        ' For edit mode and unsettled bills the empty Then branch does nothing, so
                        ' the payment type list stays as it is.
                        If hidmode.Value = "E" Or hidUnsettled.Value = "Y" Then
                        Else
                            ' A type already in the list is selected directly. A missing one is
                            ' added first. Complimentary and Credit are added only when
                            ' multi-credit is not "Y".
                            If Not IsNothing(cmbtype.Items.FindByValue(ipadmissDT.Rows(0)("PTC_TYPE").ToString)) Then
                                ' Only the first load of a patient picks the payment type from the
                                ' admission, so a type the user changed on a later postback is not
                                ' overwritten.
                                If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then 'Não adicionado porque essa parte do código faz a adição automatica do combo de cash,  na alteração do numero do paciente enta em conflito(quando a consulta é do mesmo tipo do item adicionado.
                                    cmbtype.SelectedValue = ipadmissDT.Rows(0)("PTC_TYPE").ToString
                                End If
                            Else
                                ' Cash is added whatever the multi-credit setting, but it is
                                ' selected only inside the multi-credit branch below. Under
                                ' multi-credit "Y" a missing cash type is therefore added without
                                ' being selected.
                                If ipadmissDT.Rows(0)("PTC_TYPE").ToString = "C" Then cmbtype.Items.Add(New ListItem("Cash", "C"))
                                If hidAllowMultiCredit.Value <> "Y" Then
                                    If ipadmissDT.Rows(0)("PTC_TYPE").ToString = "M" Then cmbtype.Items.Add(New ListItem("Complimentary", "M"))
                                    If ipadmissDT.Rows(0)("PTC_TYPE").ToString = "R" Then cmbtype.Items.Add(New ListItem("Credit", "R"))
                                    If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then
                                        cmbtype.SelectedValue = ipadmissDT.Rows(0)("PTC_TYPE").ToString
                                    End If
                                End If
                            End If
                        End If
                        txtage.Value = ipadmissDT.Rows(0)("AGE").ToString
                        txtapprcode.Value = ipadmissDT.Rows(0)("IPC_INSPPROVALCODE").ToString
                        ' The doctor, room category and bed are shown as the name and text columns
                        ' of the admission row.
                        cmbdoctor.Value = ipadmissDT.Rows(0)("DOCNAME").ToString
                        txtcategory.Value = ipadmissDT.Rows(0)("RMCATG").ToString
                        txtbed.Value = ipadmissDT.Rows(0)("BEDNO").ToString
                        ' The comma is added only when the second address part is present. For
                        ' example, "A" and "B" give "A,B", and "A" with an empty part gives "A".
                        txtaddress.Value = ipadmissDT.Rows(0)("PTC_LOADD1").ToString + IIf(ipadmissDT.Rows(0)("PTC_LOADD2").ToString = "", "", "," + ipadmissDT.Rows(0)("PTC_LOADD2").ToString)
                        ' The second address line joins parts 3 and 4 by the same rule as the
                        ' first.
                        txtaddress2.Value = ipadmissDT.Rows(0)("PTC_LOADD3").ToString + IIf(ipadmissDT.Rows(0)("PTC_LOADD4").ToString = "", "", "," + ipadmissDT.Rows(0)("PTC_LOADD4").ToString)
                        ' hdinsslno still holds the insurance serial from the previous load here,
                        ' because it is overwritten from the insurance row further down. The
                        ' client is reset from the admission for a new patient, or when the
                        ' admission's insurance serial differs from that stored serial.
                        If hidpatno.Value.Trim <> txtPatientID.Value.Trim Or hdinsslno.Value <> ipadmissDT.Rows(0)("INS_SLNO").ToString Then
                            cmbclient.Value = ipadmissDT.Rows(0)("cu_code").ToString
                        End If
                        txtcardno.Value = ipadmissDT.Rows(0)("IP_CARDNO").ToString
                        If ipadmissDT.Rows(0)("IP_REFDATE").ToString = "" Then
                            txtrefdate.Value = ""
                        Else
                            txtrefdate.Value = _genFun.GetDateString(ipadmissDT.Rows(0)("IP_REFDATE"), "dd/MM/yyyy")
                        End If
                        hidipcinhouse.Value = ipadmissDT.Rows(0)("ipcinhouse").ToString()
                        ' The claim number is taken from the admission only on the first load, so
                        ' a number the user typed survives later postbacks.
                        If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then
                            txtclaimno.Value = ipadmissDT.Rows(0)("IPC_INSCLAIM").ToString()
                        End If
                        Dim insslno As String = ""
                        Dim dtinsurance As New DataTable
                        ' The first insurance row supplies the labels, policy, co-pay basis and
                        ' credit limit. insslno stays "" when there is no row or the serial is
                        ' null, and that empty value later lets a patient scheme apply.
                        dtinsurance = objdisbil.GetPatientInsurance(hidipno.Value, Session("HoCode").ToString())
                        If dtinsurance.Rows.Count > 0 Then
                            ' A null insurance description shows as an empty label; the other
                            ' null-checked columns below become "" the same way.
                            lblinsurance.InnerHtml = IIf(IsDBNull(dtinsurance.Rows(0)("inc_desc")), "", dtinsurance.Rows(0)("inc_desc"))
                            lblInsurance1.Visible = True
                            lblpolicy.InnerHtml = dtinsurance.Rows(0)("POC_NAME").ToString()
                            lblpolicyNo.InnerHtml = dtinsurance.Rows(0)("INS_POLICYNO").ToString()
                            insslno = IIf(IsDBNull(dtinsurance.Rows(0)("INS_SLNO")), "", dtinsurance.Rows(0)("INS_SLNO"))
                            ' hidInsSlno and hdinsslno both take insslno. hdinsslno is the one
                            ' compared with the admission's serial on the next load.
                            hidInsSlno.Value = insslno
                            ' hfcopabased is the co-payment basis that the room rent section
                            ' reads: "G", "D" or any other value.
                            hfcopabased.Value = IIf(IsDBNull(dtinsurance.Rows(0)("IP_COPERBASEDON")), "", dtinsurance.Rows(0)("IP_COPERBASEDON"))
                            ' A null limit is stored as "", which Val reads as 0, so the credit
                            ' limit check further down is skipped.
                            hidMaxlimit.Value = IIf(IsDBNull(dtinsurance.Rows(0)("Ind_Ipmaxlimit")), "", dtinsurance.Rows(0)("Ind_Ipmaxlimit"))
                            hdinsslno.Value = insslno
                            ' The change-insurance panel opens only for a new bill (empty mode)
                            ' with insurance change requested.
                            If insslno <> "" And hidmode.Value = "" And hidChangeIns.Value = "Y" Then
                                _genFun.RunScript(Me, "$('#divinsurance').css('display','block');", False)
                                _genFun.RunScript(Me, "$('#divscheme').css('display','none');", False)
                            End If
                            ' hdnsccode takes the insurance's scheme code and hdnCanteenCovered
                            ' its canteen cover flag. A patient scheme found later replaces the
                            ' canteen flag only when there is no insurance.
                            hdnsccode.Value = IIf(IsDBNull(dtinsurance.Rows(0)("sc_code")), "", dtinsurance.Rows(0)("sc_code"))
                            hdnCanteenCovered.Value = dtinsurance.Rows(0)("scc_covercanteen").ToString()
                            Dim stspaynow As String = ""
                            ' A patient flagged for recalculation gets the recalculation prompt at
                            ' the end, but only outside edit mode.
                            stspaynow = IIf(IsDBNull(dtinsurance.Rows(0)("Ptc_Iprecalcrequired")), "", dtinsurance.Rows(0)("Ptc_Iprecalcrequired"))
                            If stspaynow = "Y" Then blnRecalcReq = True
                            ' On the first load the client comes from the insurance row, replacing
                            ' the admission customer set just above.
                            If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then
                                cmbclient.Value = IIf(IsDBNull(dtinsurance.Rows(0)("Cu_Code")), "", dtinsurance.Rows(0)("Cu_Code"))
                            End If
                            'Top up insurance

                            If ipadmissDT.Rows(0)("Ipc_Copayded_Split").ToString() = "Y" AndAlso dtinsurance.Rows(0)("Ptc_Copayded_Insslno").ToString <> "" Then
                                Dim dtCustomer As New DataTable
                                ' Gettopupcust reads the customer of that second insurance serial;
                                ' its first row gives the name shown in the top-up label and the
                                ' code kept in hidTopcucode.
                                dtCustomer = OPBillBLL.Gettopupcust(dtinsurance.Rows(0)("PTC_COPAYDED_INSSLNO").ToString, Session("HoCode"))
                                If dtCustomer.Rows.Count > 0 Then
                                    Dim SetupId As String = ""
                                    Dim SetupDesc As String = ""
                                    Dim TopinsSlno As String = ""

                                    SetupDesc = dtCustomer.Rows(0)("CUC_NAME").ToString
                                    SetupId = dtCustomer.Rows(0)("CU_CODE").ToString
                                    TopinsSlno = dtinsurance.Rows(0)("PTC_COPAYDED_INSSLNO").ToString
                                    hidTopcucode.Value = SetupId
                                    lblcustomertopup.InnerText = SetupDesc
                                    hidTopInsslno.Value = TopinsSlno

                                    ' FindByValue returns Nothing when the item is missing. The
                                    ' empty Then branch leaves a present item alone, so repeated
                                    ' loads do not add Credit twice.
                                    If Not IsNothing(cmbtype.Items.FindByValue("R")) Then
                                    Else
                                        cmbtype.Items.Add(New ListItem("Credit", "R"))
                                    End If
                                    If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then 'Não adicionado porque essa parte do código faz a seleção automatica do combo  na alteração do numero do paciente enta em conflito com o preenchimento do formulario em modo de edição,
                                        cmbtype.SelectedValue = "R"
                                    End If
                                    ' The type list is locked once a top-up customer is found.
                                    cmbtype.Enabled = False

                                End If

                            End If

                            ' Edit mode and unsettled bills keep the type list as it is. Otherwise
                            ' insured patients without top-up are set to Credit, or to Unsettled
                            ' when multi-credit is "Y". Approval mode "A" also ticks
                            ' send-for-approval on first load.
                            If hidmode.Value = "E" Or hidUnsettled.Value = "Y" Then
                            Else
                                ' Only patients without a top-up serial in hidTopInsslno reach the
                                ' Credit or Unsettled choice here.
                                If hidTopInsslno.Value = "" Then

                                    If hidAllowMultiCredit.Value <> "Y" Then
                                        If Not IsNothing(cmbtype.Items.FindByValue("R")) Then
                                        Else
                                            cmbtype.Items.Add(New ListItem("Credit", "R"))
                                        End If
                                        If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then
                                            cmbtype.SelectedValue = "R"
                                            ' Approval mode "A" ticks send-for-approval only
                                            ' together with selecting Credit on the first load.
                                            If hidAllowMultiCredit.Value = "A" Then
                                                chkSendApproval.Checked = True
                                            End If
                                        End If
                                        ' The list is locked whether Credit was just selected or
                                        ' was already chosen on an earlier load.
                                        cmbtype.Enabled = False
                                    Else

                                        If Not IsNothing(cmbtype.Items.FindByValue("U")) Then
                                        Else
                                            cmbtype.Items.Add(New ListItem("Unsettled", "U"))
                                        End If
                                        If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then
                                            cmbtype.SelectedValue = "U"
                                        End If
                                        ' Under multi-credit "Y" the insured patient is set to
                                        ' Unsettled instead, and the list is locked the same way.
                                        cmbtype.Enabled = False
                                    End If
                                End If
                            End If
                        Else
                            ' Without an insurance row, the insurance labels, the serial, the
                            ' scheme code and the canteen flag are cleared, so values from a
                            ' patient loaded earlier are not carried into this one.
                            lblinsurance.InnerHtml = ""
                            lblpolicy.InnerHtml = ""
                            lblpolicyNo.InnerHtml = ""
                            hdinsslno.Value = ""
                            hdnsccode.Value = ""
                            hdnCanteenCovered.Value = ""
                        End If
                        ' Staff patients follow the same Credit or Unsettled rule. The client is
                        ' set to the staff customer on every load, not just the first.
                        If ipadmissDT.Rows(0)("Ptc_Empid").ToString() <> "" And ipadmissDT.Rows(0)("EmpName").ToString() <> "" Then
                            If hidAllowMultiCredit.Value <> "Y" Then

                                If Not IsNothing(cmbtype.Items.FindByValue("R")) Then
                                Else
                                    cmbtype.Items.Add(New ListItem("Credit", "R"))
                                End If
                                If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then
                                    cmbtype.SelectedValue = "R"
                                    If hidAllowMultiCredit.Value = "A" Then
                                        chkSendApproval.Checked = True
                                    End If
                                End If
                            Else
                                If Not IsNothing(cmbtype.Items.FindByValue("U")) Then
                                Else
                                    cmbtype.Items.Add(New ListItem("Unsettled", "U"))
                                End If
                                If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then
                                    cmbtype.SelectedValue = "U"
                                End If
                            End If

                            ' These staff values replace the admission and insurance clients
                            ' chosen above whenever the admission names an employee.
                            chkStaff.Checked = True
                            txtStaff.Value = ipadmissDT.Rows(0)("EmpName").ToString()
                            hidStaff.Value = ipadmissDT.Rows(0)("Ptc_Empid").ToString()
                            cmbclient.Value = hidStaffCucode.Value
                            Dim dtEmpDetails As New DataTable
                            Dim objRegistrationBLL As New RegistrationBLL
                            ' Employee details are read by patient number. When a row is found,
                            ' the detail fields are filled from its first row, the join date is
                            ' shown as dd/MM/yyyy, and the employee detail popup is opened.
                            dtEmpDetails = objRegistrationBLL.GetPatientEmployeeDetails(txtPatientID.Value)
                            If dtEmpDetails.Rows.Count > 0 Then
                                txtEDStaff.Text = dtEmpDetails.Rows(0)("Emc_Alias")
                                txtEDAge.Text = dtEmpDetails.Rows(0)("Emn_Ageyrs")
                                txtEDCompany.Text = dtEmpDetails.Rows(0)("Coc_Name")
                                txtEDDepartment.Text = dtEmpDetails.Rows(0)("Dpc_Desc")
                                txtEDDesignation.Text = dtEmpDetails.Rows(0)("Dsc_Desc")
                                txtEDDoj.Text = _genFun.GetDateString(dtEmpDetails.Rows(0)("Emd_Doj"), "dd/MM/yyyy")
                                txtEDName.Text = dtEmpDetails.Rows(0)("Emc_Name")
                                ' A row without a dependant key is the employee, so the relation
                                ' reads "Employee".
                                If Not IsDBNull(dtEmpDetails.Rows(0)("Deppenduniq")) Then
                                    txtEDRelation.Text = dtEmpDetails.Rows(0)("Rec_Desc")
                                Else
                                    txtEDRelation.Text = "Employee"
                                End If
                                _genFun.RunScript(Me, "ShowPatientEmpDetail();", False)
                            End If
                        End If
                        ' A credit bill with an admission customer ticks send-for-approval on the
                        ' first load under approval mode "A", the same rule used for insured and
                        ' staff patients.
                        If hidcucode.Value <> "" And cmbtype.SelectedValue = "R" Then
                            If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then
                                If hidAllowMultiCredit.Value = "A" Then
                                    chkSendApproval.Checked = True
                                End If
                            End If
                        End If
                        ' Any admission customer adds Credit, or Unsettled under multi-credit "Y",
                        ' and locks the type list.
                        If hidcucode.Value <> "" Then
                            If hidAllowMultiCredit.Value <> "Y" Then
                                If Not IsNothing(cmbtype.Items.FindByValue("R")) Then
                                Else
                                    cmbtype.Items.Add(New ListItem("Credit", "R"))
                                End If
                                cmbtype.Enabled = False
                            Else
                                If Not IsNothing(cmbtype.Items.FindByValue("U")) Then
                                Else
                                    cmbtype.Items.Add(New ListItem("Unsettled", "U"))
                                End If
                                ' Under multi-credit "Y" the admission customer selects Unsettled
                                ' only on the first load; on later loads the user's choice is
                                ' kept, but the list is still locked.
                                If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then
                                    cmbtype.SelectedValue = "U"
                                End If
                                cmbtype.Enabled = False
                            End If
                        End If

                        Dim DtScheme As New DataTable
                        ' The scheme list is rebound on every load. DataTextField and
                        ' DataValueField take the column names SCHEMENAME and SCHEMECODE.
                        DtScheme = objdisbil.GetScheme()
                        If DtScheme.Rows.Count > 0 Then
                            cmbscheme.DataSource = DtScheme
                            cmbscheme.DataTextField = DtScheme.Columns("SCHEMENAME").ToString
                            cmbscheme.DataValueField = DtScheme.Columns("SCHEMECODE").ToString
                            cmbscheme.DataBind()

                        End If
                        ' The "no scheme" entry is inserted after binding, so it is always first
                        ' even when the scheme list is empty.
                        cmbscheme.Items.Insert(0, New ListItem("--No Scheme--", ""))

                        Dim dtScheme1 As New DataTable
                        ' The patient's scheme row is read by admission and the session's hospital
                        ' code.
                        dtScheme1 = objdisbil.GetPatientScheme(hidipno.Value, Session("HoCode").ToString())
                        Dim scheme As Object
                        ' A scheme applies only when there is no insurance. It then overrides the
                        ' canteen-cover flag taken from the insurance.
                        If dtScheme1.Rows.Count > 0 And insslno = "" Then
                            ' A null description becomes "", which keeps the change-scheme panel
                            ' closed below.
                            scheme = IIf(IsDBNull(dtScheme1.Rows(0)("scc_desc")), "", dtScheme1.Rows(0)("scc_desc"))
                            lblscheme.InnerHtml = scheme
                            hidsccode.Value = IIf(IsDBNull(dtScheme1.Rows(0)("sc_code")), "", dtScheme1.Rows(0)("sc_code"))
                            hdnCanteenCovered.Value = dtScheme1.Rows(0)("scc_covercanteen").ToString()
                            ' A scheme patient hides the insurance labels and shows the scheme
                            ' labels. The Else branch does the reverse and clears the scheme code.
                            lblpolicyy.Visible = False
                            lblInsurance1.Visible = False
                            lblInsurance1.Visible = False
                            lblpolicyNum.Visible = False
                            ' The change-scheme panel opens only for a new bill (empty mode) with
                            ' a non-empty scheme when scheme change is requested.
                            If scheme <> "" And hidmode.Value = "" And hidChangeSch.Value = "Y" Then
                                _genFun.RunScript(Me, "$('#divscheme').css('display','block');", False)
                                _genFun.RunScript(Me, "$('#divinsurance').css('display','none');", False)
                            End If
                            lblscheme.Visible = True
                            Sclblscheme.Visible = True
                        Else
                            lblpolicyy.Visible = True
                            lblInsurance1.Visible = True
                            lblInsurance1.Visible = True
                            lblpolicyNum.Visible = True
                            lblscheme.InnerHtml = ""
                            lblscheme.Visible = False
                            Sclblscheme.Visible = False
                            hidsccode.Value = ""
                        End If

                        Dim k As Integer = 1
                        Dim gross As Decimal = 0
                        Dim net As Decimal = 0
                        Dim disc As Decimal = 0
                        ' Columns are cleared and re-added on every load, so the table kept in
                        ' ViewState describes this load only. Amount columns are Double; the rest
                        ' hold text.
                        firstdt.Columns.Clear()
                        firstdt.Rows.Clear()
                        firstdt.Columns.Add("Slno")
                        firstdt.Columns.Add("Category")
                        firstdt.Columns.Add("CategoryCode")
                        firstdt.Columns.Add("Grossamnt", GetType(System.Double))
                        firstdt.Columns.Add("discount", GetType(System.Double))
                        firstdt.Columns.Add("netamnt", GetType(System.Double))
                        firstdt.Columns.Add("PD_CODE")
                        firstdt.Columns.Add("RIC_HOUR")
                        firstdt.Columns.Add("RMC_OCCUPBY")
                        firstdt.Columns.Add("RT_CODE")
                        firstdt.Columns.Add("RIN_COPAYMENT")
                        firstdt.Columns.Add("RIN_COPAYMENTPER")
                        firstdt.Columns.Add("RIN_DISPER")
                        firstdt.Columns.Add("RIN_MODULESLNO")
                        firstdt.Columns.Add("RIN_QTY")
                        firstdt.Columns.Add("RIN_UNIT")
                        firstdt.Columns.Add("RIN_RATE")
                        firstdt.Columns.Add("RIN_SL")
                        firstdt.Columns.Add("rictype")
                        firstdt.Columns.Add("rpcscheme")
                        firstdt.Columns.Add("retamnt", GetType(System.Double))
                        firstdt.Columns.Add("ptpayTax", GetType(System.Double))
                        firstdt.Columns.Add("creditamtTax", GetType(System.Double))
                        ' ptpay and creditamt are a row's patient and credit shares, each
                        ' including its own side's tax. retamnt is filled only by pharmacy rows,
                        ' with the returned gross.
                        firstdt.Columns.Add("ptpay", GetType(System.Double))
                        firstdt.Columns.Add("creditamt", GetType(System.Double))
                        firstdt.Columns.Add("Noninsured")
                        firstdt.Columns.Add("Instax", GetType(System.Double))
                        firstdt.Columns.Add("Noninstax", GetType(System.Double))
                        firstdt.Columns.Add("Instaxcr", GetType(System.Double))
                        firstdt.Columns.Add("Noninstaxcr", GetType(System.Double))
                        firstdt.Columns.Add("Split1ch", GetType(System.Double))
                        firstdt.Columns.Add("Split2ch", GetType(System.Double))
                        firstdt.Columns.Add("Split1cr", GetType(System.Double))
                        firstdt.Columns.Add("Split2cr", GetType(System.Double))
                        firstdt.Columns.Add("Inscess")
                        firstdt.Columns.Add("Noninscess")
                        firstdt.Columns.Add("Retgross", GetType(System.Double))
                        firstdt.Columns.Add("Retdiscount", GetType(System.Double))
                        firstdt.Columns.Add("Pkcode")
                        firstdt.Columns.Add("pkgamnt", GetType(System.Double))
                        firstdt.Columns.Add("PkgAdjAmt", GetType(System.Double))
                        ' PtpayAmt holds the current row's patient share before tax and is used to
                        ' derive the credit share. Noninsured is the running non-insured total of
                        ' the whole bill, written to txtnoninsured and hidNoninsured later.
                        Dim PtpayAmt, Noninsured As Decimal
                        PtpayAmt = 0
                        Noninsured = 0
                        ' credit is a String. Each number stored in it becomes text, and each
                        ' Noninsured += credit parses it back.
                        Dim credit As String = "0"
                        Dim PkgJoined As Boolean
                        PkgJoined = False
                        Dim dtpkg As New DataTable
                        '**************************package details********************
                        dtpkg = objdisbil.GetPatientPackageDetails(hidipno.Value, "DB", "", "")
                        ' k numbers the detail rows across all sections. It is advanced only when
                        ' a row is actually added.
                        For jj As Integer = 0 To dtpkg.Rows.Count - 1
                            Dim pkgamt As Double = 0
                            Dim pkgappamt As Double = 0
                            pkgamt = dtpkg.Rows(jj)("Amount").ToString()
                            pkgappamt = dtpkg.Rows(jj)("Appamount").ToString
                            credit = 0
                            Dim row As DataRow = firstdt.NewRow()
                            row("Slno") = k
                            row("Category") = dtpkg.Rows(jj)("Pkc_Desc").ToString().ToUpper
                            ' CategoryCode is the package code, so each package forms its own
                            ' category when rows are grouped. The Pc_Code goes to Pkcode instead.
                            row("CategoryCode") = dtpkg.Rows(jj)("Pk_Code").ToString()
                            row("Pkcode") = dtpkg.Rows(jj)("Pc_Code").ToString()
                            row("Grossamnt") = pkgamt
                            row("netamnt") = pkgamt
                            row("pkgamnt") = pkgamt
                            ' PkgAdjAmt is the package amount minus the approved amount. For
                            ' example, a package of 10000 with 8000 approved carries 2000.
                            row("PkgAdjAmt") = pkgamt - pkgappamt

                            ' With insurance or a scheme the whole package goes to credit.
                            ' Otherwise the patient pays it all and it counts toward the
                            ' non-insured total.
                            If hidinslno.Value <> "" Or hidsccode.Value <> "" Then
                                ' Insured or scheme packages put 0 on the patient side and the
                                ' package amount on the credit side.
                                row("ptpay") = "0.00"
                                row("Noninsured") = "0.00"
                                row("creditamt") = pkgamt
                                ' credit holds "0" here, so the total gains nothing for an insured
                                ' or scheme package.
                                credit = 0
                                Noninsured += credit
                            Else
                                row("ptpay") = pkgamt
                                row("Noninsured") = pkgamt
                                row("creditamt") = "0.00"
                                ' For a package without insurance or scheme, the whole package net
                                ' is counted toward the non-insured total.
                                credit = System.Convert.ToDecimal(row("netamnt"))
                                Noninsured += credit
                            End If
                            ' The Double columns not filled from the package get 0 here. A Double
                            ' column left unset is DBNull, and the grouping loop adds several
                            ' columns through their text, where an empty string cannot be
                            ' converted to a number.
                            row("discount") = "0.00"
                            row("retamnt") = "0.00"
                            row("RMC_OCCUPBY") = ""
                            row("rictype") = "PKG"
                            row("ptpayTax") = "0.00"
                            row("creditamtTax") = "0.00"
                            row("RIN_COPAYMENT") = "0.00"
                            row("Instax") = "0.00"
                            row("Noninstax") = "0.00"
                            row("Instaxcr") = "0.00"
                            row("Noninstaxcr") = "0.00"
                            row("Split1ch") = "0.00"
                            row("Split2ch") = "0.00"
                            row("Split1cr") = "0.00"
                            row("Split2cr") = "0.00"
                            row("Inscess") = "0.00"
                            row("Noninscess") = "0.00"
                            row("Retgross") = "0.00"
                            row("Retdiscount") = "0.00"
                            ' Package rows with no amount are dropped and do not set PkgJoined, so
                            ' their lines are still billed item by item.
                            If CType(row("Grossamnt"), Double) > 0 Then
                                firstdt.Rows.Add(row)
                                k = k + 1
                                PkgJoined = True
                            End If
                        Next
                        '**************************end of package details********************

                        If hidmode.Value = "E" Then
                            ' Each section follows the same pattern: edit mode passes the saved
                            ' discharge serial so the saved lines are read, and a new bill passes
                            ' "".
                            serviceDT = objdisbil.GET_SERVICEDATA(hidipno.Value, hddmcslnoforprint.Value)
                        Else
                            serviceDT = objdisbil.GET_SERVICEDATA(hidipno.Value, "")
                        End If
                        For i As Integer = 0 To serviceDT.Rows.Count - 1
                            Dim pkgcode As String
                            pkgcode = serviceDT.Rows(i)("Pk_Code").ToString()
                            ' PkgJoined is set only when at least one package row with a positive
                            ' amount was added above. From then on, every service, visit,
                            ' procedure, pharmacy, surgery and room line that carries a package
                            ' code is left out, because the package row already bills it. Package
                            ' lines are billed normally when no package row was kept.
                            If pkgcode <> "" And PkgJoined = True Then Continue For
                            credit = 0
                            Dim row As DataRow = firstdt.NewRow()
                            row("Slno") = k
                            ' Service rows take their category from the line itself, so services
                            ' split into categories by PC_CODE.
                            row("Category") = serviceDT.Rows(i)("PCCDESC").ToString()
                            row("CategoryCode") = serviceDT.Rows(i)("PC_CODE").ToString()
                            row("Grossamnt") = serviceDT.Rows(i)("GROSS").ToString()
                            row("discount") = serviceDT.Rows(i)("DISCOUNT").ToString()
                            row("netamnt") = serviceDT.Rows(i)("NetAmount").ToString()
                            row("retamnt") = "0.00"
                            ' Every charge row except packages sets RMC_OCCUPBY to "P"; package
                            ' rows leave it empty.
                            row("RMC_OCCUPBY") = "P"
                            row("rictype") = "SVR"
                            row("Pkcode") = ""
                            row("pkgamnt") = "0.00"
                            row("PkgAdjAmt") = "0.00"
                            ' Without tax both tax columns hold "0.00", so ptpay equals the
                            ' patient amount and creditamt equals net minus it.
                            If strTaxenable = "Y" Then
                                row("ptpayTax") = serviceDT.Rows(i)("TAXCH").ToString()
                                row("creditamtTax") = serviceDT.Rows(i)("TAXCR").ToString()
                            Else
                                row("ptpayTax") = "0.00"
                                row("creditamtTax") = "0.00"
                            End If

                            ' PtpayAmt keeps the untaxed patient share so the credit share below
                            ' can be net minus that share, plus credit tax.
                            PtpayAmt = serviceDT.Rows(i)("PTPAY").ToString()
                            ' One operand is numeric, so + adds rather than concatenates. The
                            ' row's patient share is the patient amount plus patient-side tax. For
                            ' example, net 1000, patient 200, patient tax 10 and credit tax 40
                            ' give ptpay 210 and creditamt 1000 - 200 + 40 = 840.
                            row("ptpay") = serviceDT.Rows(i)("PTPAY").ToString() + row("ptpayTax")
                            ' RIN_COPAYMENT holds the co-payment as text. The grouping loop adds
                            ' it to the category and bill co-pay totals when it is not empty.
                            row("RIN_COPAYMENT") = serviceDT.Rows(i)("COPAY").ToString()
                            row("creditamt") = serviceDT.Rows(i)("NetAmount").ToString() - PtpayAmt + row("creditamtTax")
                            ' A null non-insured amount counts as "0". The running total gains
                            ' this value before the gross check, so a service with zero gross that
                            ' is not shown still adds its non-insured amount.
                            credit = IIf(IsDBNull(serviceDT.Rows(i)("NONINSURD")), "0", serviceDT.Rows(i)("NONINSURD"))
                            row("Noninsured") = credit
                            ' The insured, non-insured and split tax figures are copied whatever
                            ' strTaxenable is. Only the two tax columns that enter the shares
                            ' depend on it.
                            row("Instax") = serviceDT.Rows(i)("Taxinsch").ToString()
                            row("Noninstax") = serviceDT.Rows(i)("Taxnoninsch").ToString()
                            row("Instaxcr") = serviceDT.Rows(i)("Taxinscr").ToString()
                            row("Noninstaxcr") = serviceDT.Rows(i)("Taxnoninscr").ToString()
                            row("Split1ch") = serviceDT.Rows(i)("Split1ch").ToString()
                            row("Split2ch") = serviceDT.Rows(i)("Split2ch").ToString()
                            row("Split1cr") = serviceDT.Rows(i)("Split1cr").ToString()
                            row("Split2cr") = serviceDT.Rows(i)("Split2cr").ToString()
                            row("Inscess") = "0.00"
                            row("Noninscess") = "0.00"
                            row("Retgross") = "0.00"
                            row("Retdiscount") = "0.00"
                            Noninsured += credit
                            If CType(row("Grossamnt"), Double) > 0 Then
                                firstdt.Rows.Add(row)
                                k = k + 1
                            End If
                        Next

                        If hidmode.Value = "E" Then
                            visitDT = objdisbil.GET_VISITDATA(hidipno.Value, hddmcslnoforprint.Value)
                        Else
                            visitDT = objdisbil.GET_VISITDATA(hidipno.Value, "")
                        End If
                        Dim veDT As DataTable
                        ' All visits share one category from the visit code lookup, which must
                        ' return at least one row whenever visit lines exist.
                        veDT = crobj.FetchVisitcode(Session("HoCode").ToString())
                        ' Every visit row takes its category from the first row of the visit code
                        ' lookup, so all visits share one category.
                        For i As Integer = 0 To visitDT.Rows.Count - 1
                            Dim pkgcode As String
                            pkgcode = visitDT.Rows(i)("Pk_Code").ToString()
                            If pkgcode <> "" And PkgJoined = True Then Continue For
                            credit = 0
                            Dim row As DataRow = firstdt.NewRow()
                            row("Slno") = k
                            row("Category") = veDT.Rows(0)("VSDESC").ToString()
                            row("CategoryCode") = veDT.Rows(0)("IPC_VSCODE").ToString()
                            row("Grossamnt") = visitDT.Rows(i)("GROSS").ToString()
                            row("discount") = visitDT.Rows(i)("DISCOUNT").ToString()
                            row("retamnt") = "0.00"
                            row("netamnt") = visitDT.Rows(i)("NetAmount").ToString()
                            row("RMC_OCCUPBY") = "P"
                            row("rictype") = "IPV"
                            row("Pkcode") = ""
                            row("pkgamnt") = "0.00"
                            row("PkgAdjAmt") = "0.00"
                            If strTaxenable = "Y" Then
                                row("ptpayTax") = visitDT.Rows(i)("Taxch").ToString()
                                row("creditamtTax") = visitDT.Rows(i)("Taxcr").ToString()
                            Else
                                row("ptpayTax") = "0.00"
                                row("creditamtTax") = "0.00"
                            End If

                            PtpayAmt = visitDT.Rows(i)("PTPAY").ToString()
                            row("ptpay") = visitDT.Rows(i)("PTPAY").ToString() + row("ptpayTax")
                            row("RIN_COPAYMENT") = visitDT.Rows(i)("COPAY").ToString()
                            ' Visits split the shares the same way as services. For example, net
                            ' 600 and patient 100 with no tax give ptpay 100 and creditamt 500.
                            row("creditamt") = visitDT.Rows(i)("NetAmount").ToString() - PtpayAmt + row("creditamtTax")
                            credit = IIf(IsDBNull(visitDT.Rows(i)("NONINSURD")), "0", visitDT.Rows(i)("NONINSURD"))
                            row("Noninsured") = credit
                            row("Instax") = visitDT.Rows(i)("Taxinsch").ToString()
                            row("Noninstax") = visitDT.Rows(i)("Taxnoninsch").ToString()
                            row("Instaxcr") = visitDT.Rows(i)("Taxinscr").ToString()
                            row("Noninstaxcr") = visitDT.Rows(i)("Taxnoninscr").ToString()
                            row("Split1ch") = visitDT.Rows(i)("Split1ch").ToString()
                            row("Split2ch") = visitDT.Rows(i)("Split2ch").ToString()
                            row("Split1cr") = visitDT.Rows(i)("Split1cr").ToString()
                            row("Split2cr") = visitDT.Rows(i)("Split2cr").ToString()
                            row("Inscess") = "0.00"
                            row("Noninscess") = "0.00"
                            row("Retgross") = "0.00"
                            row("Retdiscount") = "0.00"
                            Noninsured += credit
                            If CType(row("Grossamnt"), Double) > 0 Then
                                firstdt.Rows.Add(row)
                                k = k + 1
                            End If

                        Next
                        ' Pastry lines are read only when the IP parameters set ipc_PASTRY to "Y".
                        ' ipparamDT is a page member and must hold a row here.
                        If ipparamDT.Rows(0)("ipc_PASTRY").ToString() = "Y" Then
                            If hidmode.Value = "E" Then
                                pastryDT = objdisbil.GET_PASTRYDATA(hidipno.Value, hddmcslnoforprint.Value)
                            Else
                                pastryDT = objdisbil.GET_PASTRYDATA(hidipno.Value, "")
                            End If

                            Dim ptDT As DataTable
                            ' The pastry category comes from the first row of the pastry code
                            ' lookup, with IPC_CANTEENCODE as its code.
                            ptDT = crobj.FetchPastrycode(Session("HoCode").ToString())
                            For i As Integer = 0 To pastryDT.Rows.Count - 1
                                Dim pkgcode As String
                                pkgcode = pastryDT.Rows(i)("Pk_Code").ToString()
                                ' Pastry lines that carry a package code are always left out,
                                ' whether or not a package row was billed.
                                If pkgcode <> "" Then Continue For
                                credit = 0
                                Dim row As DataRow = firstdt.NewRow()
                                row("Slno") = k
                                row("Category") = ptDT.Rows(0)("VSDESC").ToString()
                                row("CategoryCode") = ptDT.Rows(0)("IPC_CANTEENCODE").ToString()
                                row("Grossamnt") = pastryDT.Rows(i)("GROSS").ToString()
                                row("discount") = pastryDT.Rows(i)("DISCOUNT").ToString()
                                row("retamnt") = "0.00"
                                row("netamnt") = pastryDT.Rows(i)("NetAmount").ToString()
                                row("RMC_OCCUPBY") = "P"
                                row("rictype") = "PAS"
                                row("pkgamnt") = "0.00"
                                row("PkgAdjAmt") = "0.00"
                                If strTaxenable = "Y" Then
                                    row("ptpayTax") = pastryDT.Rows(i)("Taxch").ToString()
                                    row("creditamtTax") = pastryDT.Rows(i)("Taxcr").ToString()
                                Else
                                    row("ptpayTax") = "0.00"
                                    row("creditamtTax") = "0.00"
                                End If
                                ' When the canteen is covered by the insurance or scheme, the
                                ' patient pays nothing and the whole net goes to credit. The row
                                ' is also not added to the non-insured total. For example, net 300
                                ' covered gives ptpay 0 and creditamt 300 plus credit tax.
                                If hdnCanteenCovered.Value <> "Y" Then
                                    PtpayAmt = pastryDT.Rows(i)("PTPAY").ToString()
                                    ' An uncovered pastry line's patient share is its patient
                                    ' amount plus patient tax, as with services. It adds its
                                    ' non-insured value to the running total inside this branch,
                                    ' before the gross check.
                                    row("ptpay") = pastryDT.Rows(i)("PTPAY").ToString() + row("ptpayTax")
                                    credit = IIf(IsDBNull(pastryDT.Rows(i)("NONINSURD")), "0", pastryDT.Rows(i)("NONINSURD"))
                                    row("Noninsured") = credit
                                    Noninsured = Noninsured + credit
                                Else
                                    PtpayAmt = 0
                                    row("ptpay") = 0
                                    row("Noninsured") = 0
                                End If

                                row("RIN_COPAYMENT") = pastryDT.Rows(i)("COPAY").ToString()
                                ' With canteen cover PtpayAmt is 0, so creditamt is the whole net
                                ' plus credit tax.
                                row("creditamt") = pastryDT.Rows(i)("NetAmount").ToString() - PtpayAmt + row("creditamtTax")
                                row("Instax") = pastryDT.Rows(i)("Taxinsch").ToString()
                                row("Noninstax") = pastryDT.Rows(i)("Taxnoninsch").ToString()
                                row("Instaxcr") = pastryDT.Rows(i)("Taxinscr").ToString()
                                row("Noninstaxcr") = pastryDT.Rows(i)("Taxnoninscr").ToString()
                                row("Split1ch") = pastryDT.Rows(i)("Split1ch").ToString()
                                row("Split2ch") = pastryDT.Rows(i)("Split2ch").ToString()
                                row("Split1cr") = pastryDT.Rows(i)("Split1cr").ToString()
                                row("Split2cr") = pastryDT.Rows(i)("Split2cr").ToString()
                                row("Inscess") = "0.00"
                                row("Noninscess") = "0.00"
                                row("Retgross") = "0.00"
                                row("Retdiscount") = "0.00"
                                If CType(row("Grossamnt"), Double) > 0 Then
                                    firstdt.Rows.Add(row)
                                    k = k + 1
                                End If
                            Next
                        End If
                        ' Procedure bills are included only when ipc_bill is "Y"; the flag is also
                        ' kept in hfbilling.
                        hfbilling.Value = ipparamDT.Rows(0)("ipc_bill").ToString()
                        If hfbilling.Value = "Y" Then
                            If hidmode.Value = "E" Then
                                labbillDT = objdisbil.GET_LABBILLDATA(hidipno.Value, hddmcslnoforprint.Value)
                            Else
                                labbillDT = objdisbil.GET_LABBILLDATA(hidipno.Value, "")
                            End If

                            For i As Integer = 0 To labbillDT.Rows.Count - 1
                                Dim pkgcode As String
                                pkgcode = labbillDT.Rows(i)("Pk_Code").ToString()
                                If pkgcode <> "" And PkgJoined = True Then Continue For
                                credit = 0
                                Dim row As DataRow = firstdt.NewRow()
                                row("Slno") = k
                                row("Category") = labbillDT.Rows(i)("pccdesc").ToString()
                                row("CategoryCode") = labbillDT.Rows(i)("PC_CODE").ToString()
                                row("Grossamnt") = labbillDT.Rows(i)("Gross").ToString()
                                row("discount") = labbillDT.Rows(i)("Discount").ToString()
                                row("retamnt") = "0.00"
                                row("netamnt") = labbillDT.Rows(i)("Netamount").ToString()
                                ' Procedure rows carry "0.00" as their rate and discount percent.
                                row("RIN_DISPER") = "0.00"
                                row("RIN_RATE") = "0.00"
                                row("RMC_OCCUPBY") = "P"
                                row("rictype") = "BIL"
                                row("Pkcode") = ""
                                row("pkgamnt") = "0.00"
                                row("PkgAdjAmt") = "0.00"
                                If strTaxenable = "Y" Then
                                    row("ptpayTax") = labbillDT.Rows(i)("Taxch").ToString()
                                    row("creditamtTax") = labbillDT.Rows(i)("Taxcr").ToString()
                                Else
                                    row("ptpayTax") = "0.00"
                                    row("creditamtTax") = "0.00"
                                End If

                                ' Refunded patient amounts are taken off the patient share before
                                ' tax is added. For example, patient 500, refund 100 and tax 20
                                ' give PtpayAmt 400 and ptpay 420. With net 900 the credit share
                                ' is 500 plus credit tax.
                                PtpayAmt = labbillDT.Rows(i)("ptpay").ToString() - labbillDT.Rows(i)("Refundptpay").ToString()
                                row("ptpay") = labbillDT.Rows(i)("ptpay").ToString() - labbillDT.Rows(i)("Refundptpay").ToString() + row("ptpayTax")
                                row("RIN_COPAYMENT") = labbillDT.Rows(i)("copayment").ToString()
                                ' The credit share uses the refunded patient share, so a refund
                                ' moves nothing onto credit: net 900 less patient 400 gives 500.
                                row("creditamt") = labbillDT.Rows(i)("Netamount").ToString() - PtpayAmt + row("creditamtTax")
                                credit = labbillDT.Rows(i)("Noninsurd").ToString()
                                row("Noninsured") = credit
                                row("Instax") = labbillDT.Rows(i)("Taxinsch").ToString()
                                row("Noninstax") = labbillDT.Rows(i)("Taxnoninsch").ToString()
                                row("Instaxcr") = labbillDT.Rows(i)("Taxinscr").ToString()
                                row("Noninstaxcr") = labbillDT.Rows(i)("Taxnoninscr").ToString()
                                row("Split1ch") = labbillDT.Rows(i)("Split1ch").ToString()
                                row("Split2ch") = labbillDT.Rows(i)("Split2ch").ToString()
                                row("Split1cr") = labbillDT.Rows(i)("Split1cr").ToString()
                                row("Split2cr") = labbillDT.Rows(i)("Split2cr").ToString()
                                row("Inscess") = "0.00"
                                row("Noninscess") = "0.00"
                                row("Retgross") = "0.00"
                                row("Retdiscount") = "0.00"
                                Noninsured += credit
                                ' Unlike the other sections, procedure bill rows are added even
                                ' when their gross is zero.
                                firstdt.Rows.Add(row)
                                k = k + 1
                            Next
                        End If
                        ' Pharmacy bills are included only when ipc_pharmacy is "Y"; the flag is
                        ' also kept in hfpharmacy.
                        hfpharmacy.Value = ipparamDT.Rows(0)("ipc_pharmacy").ToString()
                        If hfpharmacy.Value = "Y" Then
                            If hidmode.Value = "E" Then
                                PharmacybillDT = objdisbil.GET_PHARMACYDATA(hidipno.Value, hddmcslnoforprint.Value)
                            Else
                                PharmacybillDT = objdisbil.GET_PHARMACYDATA(hidipno.Value, "")
                            End If

                            Dim phDT As DataTable
                            ' All pharmacy rows share one category from the first row of the
                            ' pharmacy code lookup.
                            phDT = crobj.FetchPharmcode(Session("HoCode").ToString())
                            For i As Integer = 0 To PharmacybillDT.Rows.Count - 1
                                Dim pkgcode As String
                                pkgcode = PharmacybillDT.Rows(i)("Pk_Code").ToString()
                                If pkgcode <> "" And PkgJoined = True Then Continue For
                                credit = 0
                                Dim row As DataRow = firstdt.NewRow()
                                row("Slno") = k
                                row("Category") = phDT.Rows(0)("PHDESC").ToString()
                                row("CategoryCode") = phDT.Rows(0)("IPC_PHCODE").ToString()
                                row("Grossamnt") = PharmacybillDT.Rows(i)("Gross").ToString()
                                row("discount") = PharmacybillDT.Rows(i)("Discount").ToString() - PharmacybillDT.Rows(i)("Retdiscount").ToString()
                                row("retamnt") = PharmacybillDT.Rows(i)("Retgross").ToString()
                                ' Pharmacy returns are netted out of the sale. The discount is
                                ' sale discount minus returned discount, retamnt is the returned
                                ' gross, and net = gross - (discount + retamnt). For example,
                                ' gross 1000, discount 100, returned discount 20 and returned
                                ' gross 200 give discount 80 and net 720.
                                row("netamnt") = row("Grossamnt") - (row("discount") + row("retamnt"))
                                ' The co-payment is net of returned co-payment; for example, 50
                                ' with 10 returned gives 40.
                                row("RIN_COPAYMENT") = PharmacybillDT.Rows(i)("Copay") - PharmacybillDT.Rows(i)("Retcopay")
                                row("RIN_DISPER") = "0.00"
                                row("RIN_MODULESLNO") = ""
                                row("RIN_RATE") = "0.00"
                                ' Pharmacy rows carry no scheme flag or module serial, and "0.00"
                                ' as rate and discount percent.
                                row("rpcscheme") = ""
                                row("RMC_OCCUPBY") = "P"
                                row("rictype") = "PHY"
                                row("Pkcode") = ""
                                row("pkgamnt") = "0.00"
                                row("PkgAdjAmt") = "0.00"
                                ' Returned non-insured value is subtracted so only what was kept
                                ' counts toward the non-insured total.
                                Dim tempnoninsurd As Double = Convert.ToDouble(PharmacybillDT.Rows(i)("Noninsured").ToString()) - Convert.ToDouble(PharmacybillDT.Rows(i)("Retnoninsured").ToString())
                                Dim PharmTax, PharmCess, PharmCesssplit, PharmTaxsplit As Decimal
                                ' Each tax and cess figure is taken net of returns. For example,
                                ' patient tax 18 with 3 returned and patient cess 2 with none
                                ' returned give PharmTax 15 and PharmCess 2, so ptpayTax is 17
                                ' when tax is enabled.
                                PharmTax = PharmacybillDT.Rows(i)("Taxch").ToString() - PharmacybillDT.Rows(i)("Rettaxch").ToString()
                                PharmCess = PharmacybillDT.Rows(i)("Cessch").ToString() - PharmacybillDT.Rows(i)("Retcessch").ToString()
                                PharmTaxsplit = PharmacybillDT.Rows(i)("Taxcr").ToString() - PharmacybillDT.Rows(i)("Rettaxcr").ToString()
                                PharmCesssplit = PharmacybillDT.Rows(i)("Cesscr").ToString() - PharmacybillDT.Rows(i)("Retcesscr").ToString()
                                row("Noninsured") = tempnoninsurd
                                ' The insured, non-insured and split tax columns are also reduced
                                ' by their returned parts, so each describes only what the patient
                                ' kept.
                                row("Instax") = PharmacybillDT.Rows(i)("Taxinsch").ToString() - PharmacybillDT.Rows(i)("Rettaxinsch").ToString()
                                row("Noninstax") = PharmacybillDT.Rows(i)("Taxnoninsch").ToString() - PharmacybillDT.Rows(i)("Rettaxnoninsch").ToString()
                                row("Instaxcr") = PharmacybillDT.Rows(i)("Taxinscr").ToString() - PharmacybillDT.Rows(i)("Rettaxinscr").ToString()
                                row("Noninstaxcr") = PharmacybillDT.Rows(i)("Taxnoninscr").ToString() - PharmacybillDT.Rows(i)("Rettaxnoninscr").ToString()
                                row("Split1ch") = PharmacybillDT.Rows(i)("Split1ch").ToString() - PharmacybillDT.Rows(i)("Retsplit1ch").ToString()
                                row("Split2ch") = PharmacybillDT.Rows(i)("Split2ch").ToString() - PharmacybillDT.Rows(i)("Retsplit2ch").ToString()
                                row("Split1cr") = PharmacybillDT.Rows(i)("Split1cr").ToString() - PharmacybillDT.Rows(i)("Retsplit1cr").ToString()
                                row("Split2cr") = PharmacybillDT.Rows(i)("Split2cr").ToString() - PharmacybillDT.Rows(i)("Retsplit2cr").ToString()
                                ' Inscess takes the credit-side cess and Noninscess the
                                ' patient-side cess, both net of returns. They are filled whether
                                ' or not tax is enabled.
                                row("Inscess") = PharmCesssplit
                                row("Noninscess") = PharmCess
                                If strTaxenable = "Y" Then
                                    ' The patient-side tax includes cess, net of returns. The
                                    ' credit side does the same with its own tax and cess.
                                    row("ptpayTax") = PharmTax + PharmCess
                                    row("creditamtTax") = PharmTaxsplit + PharmCesssplit
                                Else
                                    row("ptpayTax") = "0.00"
                                    row("creditamtTax") = "0.00"
                                End If

                                ' Continuing the example, a patient share of 600 with 100 returned
                                ' and patient tax 17 give PtpayAmt 500 and ptpay 517. With net 720
                                ' the credit share is 220 plus credit tax.
                                PtpayAmt = PharmacybillDT.Rows(i)("Ptpay").ToString() - PharmacybillDT.Rows(i)("Retptpay").ToString()
                                row("ptpay") = PharmacybillDT.Rows(i)("Ptpay").ToString() - PharmacybillDT.Rows(i)("Retptpay").ToString() + row("ptpayTax")
                                row("creditamt") = row("netamnt") - PtpayAmt + row("creditamtTax")
                                ' Retgross and Retdiscount keep the returned figures on the row,
                                ' alongside retamnt, which already holds the returned gross.
                                row("Retgross") = PharmacybillDT.Rows(i)("Retgross").ToString()
                                row("Retdiscount") = PharmacybillDT.Rows(i)("Retdiscount").ToString()
                                ' tempnoninsurd is added before the gross check, so a pharmacy
                                ' line with zero gross still counts toward non-insured.
                                Noninsured += tempnoninsurd
                                If CType(row("Grossamnt"), Double) > 0 Then
                                    firstdt.Rows.Add(row)
                                    k = k + 1
                                End If
                            Next
                        End If

                        If hidmode.Value = "E" Then
                            ' Other surgery charges are read for the admission, and each line
                            ' becomes one row.
                            surgothrDT = objdisbil.GET_surgeryotherDATA(hidipno.Value, hddmcslnoforprint.Value)
                        Else
                            surgothrDT = objdisbil.GET_surgeryotherDATA(hidipno.Value, "")
                        End If
                        For i As Integer = 0 To surgothrDT.Rows.Count - 1
                            Dim pkgcode As String
                            pkgcode = surgothrDT.Rows(i)("Pk_Code").ToString()
                            If pkgcode <> "" And PkgJoined = True Then Continue For
                            credit = 0
                            Dim row As DataRow = firstdt.NewRow()
                            row("Slno") = k
                            row("Category") = surgothrDT.Rows(i)("PCC_DESC").ToString()
                            row("CategoryCode") = surgothrDT.Rows(i)("PC_CODE").ToString()
                            ' PDN_AMOUNT is already net of discount, so gross is rebuilt by adding
                            ' the discount back. For example, amount 900 with discount 100 shows
                            ' gross 1000, discount 100, net 900.
                            row("Grossamnt") = Convert.ToDouble(surgothrDT.Rows(i)("PDN_AMOUNT").ToString()) + Convert.ToDouble(surgothrDT.Rows(i)("SRN_DISCOUNT").ToString())
                            row("discount") = surgothrDT.Rows(i)("SRN_DISCOUNT").ToString()
                            row("retamnt") = "0.00"
                            row("netamnt") = surgothrDT.Rows(i)("PDN_AMOUNT").ToString()
                            row("RIN_COPAYMENT") = surgothrDT.Rows(i)("RPN_COPAYMENT").ToString()
                            row("RIN_DISPER") = "0.00"
                            ' RIN_MODULESLNO keeps the surgery serial and RIN_RATE the charged
                            ' rate; rpcscheme "Y" decides the split below.
                            row("RIN_MODULESLNO") = surgothrDT.Rows(i)("SR_SLNO").ToString()
                            row("RIN_RATE") = surgothrDT.Rows(i)("SRN_RATE").ToString()
                            row("rpcscheme") = surgothrDT.Rows(i)("RPC_SCHEME").ToString()
                            row("RMC_OCCUPBY") = "P"
                            row("rictype") = "SUG"
                            row("Pkcode") = ""
                            row("pkgamnt") = "0.00"
                            row("PkgAdjAmt") = "0.00"
                            If strTaxenable = "Y" Then
                                row("ptpayTax") = surgothrDT.Rows(i)("Taxch").ToString()
                                row("creditamtTax") = surgothrDT.Rows(i)("Taxcr").ToString()
                            Else
                                row("ptpayTax") = "0.00"
                                row("creditamtTax") = "0.00"
                            End If

                            ' Scheme-covered surgery lines charge the patient only the co-payment.
                            ' Other lines charge the patient the whole net and count it as
                            ' non-insured. The tax lands in the insured or non-insured tax columns
                            ' to match.
                            If row("rpcscheme") = "Y" Then
                                PtpayAmt = row("RIN_COPAYMENT")
                                row("ptpay") = row("RIN_COPAYMENT") + row("ptpayTax")
                            Else
                                credit = surgothrDT.Rows(i)("PDN_AMOUNT").ToString()
                                Noninsured += credit
                                PtpayAmt = surgothrDT.Rows(i)("PDN_AMOUNT").ToString()
                                row("ptpay") = surgothrDT.Rows(i)("PDN_AMOUNT").ToString() + row("ptpayTax")
                                row("Noninsured") = credit
                            End If
                            If row("rpcscheme") = "Y" Then
                                row("Instax") = surgothrDT.Rows(i)("Taxch").ToString()
                                row("Instaxcr") = surgothrDT.Rows(i)("Taxcr").ToString()
                                row("Noninstax") = "0.00"
                                row("Noninstaxcr") = "0.00"
                            Else
                                row("Noninstax") = surgothrDT.Rows(i)("Taxch").ToString()
                                row("Noninstaxcr") = surgothrDT.Rows(i)("Taxcr").ToString()
                                row("Instax") = "0.00"
                                row("Instaxcr") = "0.00"
                            End If

                            row("Split1ch") = surgothrDT.Rows(i)("Split1ch").ToString()
                            row("Split2ch") = surgothrDT.Rows(i)("Split2ch").ToString()
                            row("Split1cr") = surgothrDT.Rows(i)("Split1cr").ToString()
                            row("Split2cr") = surgothrDT.Rows(i)("Split2cr").ToString()
                            ' For example, a scheme line with net 900, co-payment 90 and credit
                            ' tax 5 gives ptpay 90 plus patient tax and creditamt 815. A line
                            ' outside the scheme gives ptpay 900 plus patient tax and creditamt
                            ' equal to the credit tax alone.
                            row("creditamt") = row("netamnt") - PtpayAmt + row("creditamtTax")
                            ' Other-surgery rows are added even when their amount is zero.
                            firstdt.Rows.Add(row)
                            k = k + 1
                        Next

                        If hidmode.Value = "E" Then
                            surgdetlDT = objdisbil.GET_patsurdetldata(hidipno.Value, hddmcslnoforprint.Value)
                        Else
                            surgdetlDT = objdisbil.GET_patsurdetldata(hidipno.Value, "")
                        End If
                        ' Here credit is reset before the package test, while other sections reset
                        ' it after; either way it starts at 0 for a kept line.
                        For i As Integer = 0 To surgdetlDT.Rows.Count - 1
                            credit = 0
                            Dim pkgcode As String
                            pkgcode = surgdetlDT.Rows(i)("Pk_Code").ToString()
                            If pkgcode <> "" And PkgJoined = True Then Continue For
                            Dim row As DataRow = firstdt.NewRow()
                            row("Slno") = k
                            row("Category") = surgdetlDT.Rows(i)("PCC_DESC").ToString()
                            row("CategoryCode") = surgdetlDT.Rows(i)("PC_CODE").ToString()
                            ' Here SRN_AMOUNT is the gross, whereas the other-surgery source
                            ' already gives a net amount.
                            row("Grossamnt") = surgdetlDT.Rows(i)("SRN_AMOUNT").ToString()
                            row("discount") = surgdetlDT.Rows(i)("SRN_DISCOUNT").ToString()
                            row("retamnt") = "0.00"
                            ' Net here is amount minus discount. For example, 2000 less 200 gives
                            ' 1800.
                            row("netamnt") = row("Grossamnt") - row("discount")
                            row("RIN_COPAYMENT") = surgdetlDT.Rows(i)("RPN_COPAYMENT").ToString()
                            row("RIN_DISPER") = "0.00"
                            row("RIN_MODULESLNO") = surgdetlDT.Rows(i)("SR_SLNO").ToString()
                            row("RIN_RATE") = "0.00"
                            row("rpcscheme") = surgdetlDT.Rows(i)("RPC_SCHEME").ToString()
                            row("RMC_OCCUPBY") = "P"
                            row("rictype") = "SUG"
                            row("Pkcode") = ""
                            row("pkgamnt") = "0.00"
                            row("PkgAdjAmt") = "0.00"
                            If strTaxenable = "Y" Then
                                row("ptpayTax") = surgdetlDT.Rows(i)("TAXCH").ToString()
                                row("creditamtTax") = surgdetlDT.Rows(i)("TAXCR").ToString()
                            Else
                                row("ptpayTax") = "0.00"
                                row("creditamtTax") = "0.00"
                            End If

                            ' For example, amount 2000 with discount 200 outside the scheme gives
                            ' ptpay 1800 plus patient tax and Noninsured 1800, and creditamt is
                            ' only the credit tax. A scheme line charges the patient the
                            ' co-payment instead.
                            If row("rpcscheme") = "Y" Then
                                PtpayAmt = row("RIN_COPAYMENT")
                                row("ptpay") = row("RIN_COPAYMENT") + row("ptpayTax")
                            Else
                                credit = row("Grossamnt") - row("discount")
                                Noninsured += credit
                                PtpayAmt = row("Grossamnt") - row("discount")
                                row("ptpay") = (row("Grossamnt") - row("discount")) + row("ptpayTax")
                                row("Noninsured") = credit
                            End If
                            If row("rpcscheme") = "Y" Then
                                row("Instax") = surgdetlDT.Rows(i)("Taxch").ToString()
                                row("Instaxcr") = surgdetlDT.Rows(i)("Taxcr").ToString()
                                row("Noninstax") = "0.00"
                                row("Noninstaxcr") = "0.00"
                            Else
                                row("Noninstax") = surgdetlDT.Rows(i)("Taxch").ToString()
                                row("Noninstaxcr") = surgdetlDT.Rows(i)("Taxcr").ToString()
                                row("Instax") = "0.00"
                                row("Instaxcr") = "0.00"
                            End If

                            row("Split1ch") = surgdetlDT.Rows(i)("Split1ch").ToString()
                            row("Split2ch") = surgdetlDT.Rows(i)("Split2ch").ToString()
                            row("Split1cr") = surgdetlDT.Rows(i)("Split1cr").ToString()
                            row("Split2cr") = surgdetlDT.Rows(i)("Split2cr").ToString()

                            row("creditamt") = row("netamnt") - PtpayAmt + row("creditamtTax")
                            ' Like other surgery charges, detail rows are added whatever their
                            ' amount.
                            firstdt.Rows.Add(row)
                            k = k + 1
                        Next

                        If hidmode.Value = "E" Then
                            ' Each surgery record holds an operation part and a theatre part, each
                            ' with its own discount, co-payment, scheme flag, tax and split
                            ' columns.
                            patsurgDT = objdisbil.GET_patsurgDATA(hidipno.Value, hddmcslnoforprint.Value)
                        Else
                            patsurgDT = objdisbil.GET_patsurgDATA(hidipno.Value, "")
                        End If
                        For j As Integer = 0 To patsurgDT.Rows.Count - 1
                            Dim pkgcode As String
                            pkgcode = patsurgDT.Rows(j)("Pk_Code").ToString()
                            If pkgcode <> "" And PkgJoined = True Then Continue For
                            credit = 0
                            ' One surgery record can yield two rows, an operation charge and a
                            ' theatre charge. Each is added only when its amount is above zero,
                            ' and an empty amount counts as 0. Both take their category from the
                            ' IP parameters, not from the record.
                            If Convert.ToDouble(IIf(patsurgDT.Rows(j)("SRN_OPERATION").ToString() = "", "0", patsurgDT.Rows(j)("SRN_OPERATION").ToString())) > 0 Then
                                Dim row As DataRow = firstdt.NewRow()
                                row("Slno") = k
                                row("Category") = ipparamDT.Rows(0)("OPERDESC").ToString()
                                row("CategoryCode") = ipparamDT.Rows(0)("IPC_OPER").ToString()
                                row("Grossamnt") = CType(patsurgDT.Rows(j)("SRN_OPERATION"), Double)
                                row("discount") = patsurgDT.Rows(j)("SRN_OPERDIS")
                                row("retamnt") = "0.00"
                                ' Net is the operation amount less its discount; for example, 5000
                                ' less 500 gives 4500.
                                row("netamnt") = CType(patsurgDT.Rows(j)("SRN_OPERATION"), Double) - CType(patsurgDT.Rows(j)("SRN_OPERDIS"), Double)
                                ' The operation row takes its own co-payment, discount percent and
                                ' scheme flag from the record.
                                row("RIN_COPAYMENT") = patsurgDT.Rows(j)("SRN_OPERCOPAYAMT").ToString()
                                row("RIN_DISPER") = patsurgDT.Rows(j)("SRN_OPERDISPER").ToString()
                                row("rpcscheme") = patsurgDT.Rows(j)("SRN_OPERSCHEME").ToString()
                                row("RMC_OCCUPBY") = "P"
                                row("rictype") = "SUG"
                                row("Pkcode") = ""
                                row("pkgamnt") = "0.00"
                                row("PkgAdjAmt") = "0.00"
                                If strTaxenable = "Y" Then
                                    row("ptpayTax") = patsurgDT.Rows(j)("Opertaxch").ToString()
                                    row("creditamtTax") = patsurgDT.Rows(j)("Opertaxcr").ToString()
                                Else
                                    row("ptpayTax") = "0.00"
                                    row("creditamtTax") = "0.00"
                                End If

                                If row("rpcscheme") = "Y" Then
                                    ' With a scheme the patient share is the stored co-payment.
                                    ' The credit share is what remains of net plus credit tax.
                                    PtpayAmt = CType(row("RIN_COPAYMENT"), Decimal)
                                    row("ptpay") = row("RIN_COPAYMENT") + row("ptpayTax")
                                Else
                                    ' Outside the scheme the patient pays the net operation
                                    ' amount, which also counts as non-insured. With the example,
                                    ' ptpay is 4500 plus patient tax and creditamt is only the
                                    ' credit tax.
                                    credit = CType(patsurgDT.Rows(j)("SRN_OPERATION"), Double) - CType(patsurgDT.Rows(j)("SRN_OPERDIS"), Double)
                                    Noninsured += credit
                                    PtpayAmt = CType(patsurgDT.Rows(j)("SRN_OPERATION"), Double) - CType(patsurgDT.Rows(j)("SRN_OPERDIS"), Double)
                                    row("ptpay") = CType(patsurgDT.Rows(j)("SRN_OPERATION"), Double) - CType(patsurgDT.Rows(j)("SRN_OPERDIS"), Double) + row("ptpayTax")
                                    row("Noninsured") = credit
                                End If
                                If row("rpcscheme") = "Y" Then
                                    ' Tax goes to the insured columns for scheme rows and to the
                                    ' non-insured columns otherwise, as for other surgery charges.
                                    row("Instax") = patsurgDT.Rows(j)("Opertaxch").ToString()
                                    row("Instaxcr") = patsurgDT.Rows(j)("Opertaxcr").ToString()
                                    row("Noninstax") = "0.00"
                                    row("Noninstaxcr") = "0.00"
                                Else
                                    row("Noninstax") = patsurgDT.Rows(j)("Opertaxch").ToString()
                                    row("Noninstaxcr") = patsurgDT.Rows(j)("Opertaxcr").ToString()
                                    row("Instax") = "0.00"
                                    row("Instaxcr") = "0.00"
                                End If
                                row("Split1ch") = patsurgDT.Rows(j)("OperSplit1ch").ToString()
                                row("Split2ch") = patsurgDT.Rows(j)("OperSplit2ch").ToString()
                                row("Split1cr") = patsurgDT.Rows(j)("OperSplit1cr").ToString()
                                row("Split2cr") = patsurgDT.Rows(j)("OperSplit2cr").ToString()
                                ' For a scheme operation with net 4500 and co-payment 450,
                                ' creditamt is 4050 plus credit tax.
                                row("creditamt") = row("netamnt") - PtpayAmt + row("creditamtTax")
                                firstdt.Rows.Add(row)
                                k = k + 1
                            End If
                            ' credit is reset so the operation's amount is not carried into the
                            ' theatre row.
                            credit = 0
                            If Convert.ToDouble(IIf(patsurgDT.Rows(j)("SRN_THEATER").ToString() = "", "0", patsurgDT.Rows(j)("SRN_THEATER").ToString())) > 0 Then
                                Dim row1 As DataRow = firstdt.NewRow()
                                row1("Slno") = k
                                row1("Category") = ipparamDT.Rows(0)("THERDESC").ToString()
                                row1("CategoryCode") = ipparamDT.Rows(0)("IPC_THER").ToString()
                                row1("Grossamnt") = CType(patsurgDT.Rows(j)("SRN_THEATER"), Double)
                                row1("discount") = patsurgDT.Rows(j)("SRN_THEARDIS")
                                row1("retamnt") = "0.00"
                                ' The theatre row is built the same way; for example, theatre 3000
                                ' less 300 gives net 2700.
                                row1("netamnt") = CType(patsurgDT.Rows(j)("SRN_THEATER"), Double) - CType(patsurgDT.Rows(j)("SRN_THEARDIS"), Double)
                                row1("RIN_COPAYMENT") = patsurgDT.Rows(j)("SRN_THERCOPAYAMT").ToString()
                                row1("RIN_DISPER") = patsurgDT.Rows(j)("SRN_THEARDISPER").ToString()
                                row1("rpcscheme") = patsurgDT.Rows(j)("SRN_THERSCHEME").ToString()
                                row1("RMC_OCCUPBY") = "P"
                                row1("rictype") = "SUG"
                                row1("Pkcode") = ""
                                row1("pkgamnt") = "0.00"
                                row1("PkgAdjAmt") = "0.00"
                                If strTaxenable = "Y" Then
                                    row1("ptpayTax") = patsurgDT.Rows(j)("Theattaxch").ToString()
                                    row1("creditamtTax") = patsurgDT.Rows(j)("Theattaxcr").ToString()
                                Else
                                    row1("ptpayTax") = "0.00"
                                    row1("creditamtTax") = "0.00"
                                End If

                                If row1("rpcscheme") = "Y" Then
                                    PtpayAmt = Val(row1("RIN_COPAYMENT"))
                                    row1("ptpay") = row1("RIN_COPAYMENT") + Val(row1("ptpayTax"))
                                Else
                                    ' Val turns a non-numeric or null-as-text theatre amount into
                                    ' 0 instead of failing the conversion.
                                    credit = Val(patsurgDT.Rows(j)("SRN_THEATER")) - Val(patsurgDT.Rows(j)("SRN_THEARDIS"))
                                    ' Val(credit) reads the stored text back as a number before
                                    ' adding it.
                                    Noninsured += Val(credit)
                                    PtpayAmt = Val(patsurgDT.Rows(j)("SRN_THEATER")) - Val(patsurgDT.Rows(j)("SRN_THEARDIS"))
                                    row1("ptpay") = Val(patsurgDT.Rows(j)("SRN_THEATER")) - Val(patsurgDT.Rows(j)("SRN_THEARDIS")) + Val(row1("ptpayTax"))
                                    row1("Noninsured") = credit
                                End If
                                If row1("rpcscheme") = "Y" Then
                                    row1("Instax") = patsurgDT.Rows(j)("Theattaxch").ToString()
                                    row1("Instaxcr") = patsurgDT.Rows(j)("Theattaxcr").ToString()
                                    row1("Noninstax") = "0.00"
                                    row1("Noninstaxcr") = "0.00"
                                Else
                                    row1("Noninstax") = patsurgDT.Rows(j)("Theattaxch").ToString()
                                    row1("Noninstaxcr") = patsurgDT.Rows(j)("Theattaxcr").ToString()
                                    row1("Instax") = "0.00"
                                    row1("Instaxcr") = "0.00"
                                End If
                                row1("Split1ch") = patsurgDT.Rows(j)("TheatSplit1ch").ToString()
                                row1("Split2ch") = patsurgDT.Rows(j)("TheatSplit2ch").ToString()
                                row1("Split1cr") = patsurgDT.Rows(j)("TheatSplit1cr").ToString()
                                row1("Split2cr") = patsurgDT.Rows(j)("TheatSplit2cr").ToString()
                                ' creditamt is net less the patient share plus credit tax, as in
                                ' the other sections, with both row values read through Val.
                                row1("creditamt") = Val(row1("netamnt")) - PtpayAmt + Val(row1("creditamtTax"))
                                ' A theatre row is added only when the amount check above passes,
                                ' so a record with both parts at 0 adds no rows.
                                firstdt.Rows.Add(row1)
                                k = k + 1
                            End If
                            ' credit is cleared again before the next surgery record.
                            credit = 0
                        Next
                        ' Marks whether any package, service, visit, pastry, procedure, pharmacy
                        ' or surgery line exists. Room rows are tested against this flag below.
                        Dim blnNetDueAvailable As Boolean = False
                        If firstdt.Rows.Count > 0 Then
                            blnNetDueAvailable = True
                        End If
                        Dim ObjAppBAL As New ApproximateBLL
                        Dim PatresponsibilityAmount As Decimal = 0
                        Dim oAppBAL As New ApproximateBLL
                        Dim CoPaymentamt, patpayamt, InscessTax As Decimal

                        Dim NetDueTotal As Decimal
                        Dim dtipparm, dtIpadm, dtNextdayrent, dtgraceHour, dtFulldayrentHRs, dtIBillAdd As New DataTable
                        Dim strGraceRentHr, strNextDayRent, strHalfDayRentReq, MinGracHrs, strMinFullDayRentHrs As String
                        strNextDayRent = "N"
                        strHalfDayRentReq = "N"
                        strGraceRentHr = "N"
                        MinGracHrs = "N"
                        strMinFullDayRentHrs = "N"
                        Dim objIpdischargeBAL As New IpDischargeBillBLL
                        Dim stGraceHour As String = "0"
                        dtipparm = New DataTable
                        ' Null IP parameters fall back to "Y" for next-day rent, "N" for half-day
                        ' rent, "0" for the half-day hours, and "2" for the full-day hours and the
                        ' grace hour.
                        dtipparm = objAppBAL.GetIPParamDetails(Session("HoCode").ToString())
                        If dtipparm.Rows.Count > 0 Then
                            strNextDayRent = IIf(IsDBNull(dtipparm.Rows(0)("ipc_nextdayrent_inapprox")), "Y", dtipparm.Rows(0)("ipc_nextdayrent_inapprox"))
                            strHalfDayRentReq = IIf(IsDBNull(dtipparm.Rows(0)("IPC_HALFDAYROOMRENT")), "N", dtipparm.Rows(0)("IPC_HALFDAYROOMRENT"))
                            strGraceRentHr = IIf(IsDBNull(dtipparm.Rows(0)("IPN_MINHRFORHALFDAYRENT")), "0", dtipparm.Rows(0)("IPN_MINHRFORHALFDAYRENT"))
                            MinGracHrs = IIf(IsDBNull(dtipparm.Rows(0)("IPN_MINHRFORFULLDAYRENT")), "2", dtipparm.Rows(0)("IPN_MINHRFORFULLDAYRENT"))
                            stGraceHour = IIf(IsDBNull(dtipparm.Rows(0)("IPN_GRACEHOUR")), "2", dtipparm.Rows(0)("IPN_GRACEHOUR"))
                        End If
                        Dim strStay As String = ""
                        ' Each room row in the grid is looked up by room type, booking serial and
                        ' occupant, and every rent line returned becomes a detail row priced from
                        ' the days in the grid.
                        If rptPtRoomSearch.Items.Count > 0 Then
                            For x As Integer = 0 To rptPtRoomSearch.Items.Count - 1
                                Dim rocate As String = CType(rptPtRoomSearch.Items(x).FindControl("hfRtCode"), HtmlInputHidden).Value
                                Dim bkslno As String = CType(rptPtRoomSearch.Items(x).FindControl("hidrmslno"), HtmlInputHidden).Value
                                Dim bkby As String = CType(rptPtRoomSearch.Items(x).FindControl("hFoccupBy"), HtmlInputHidden).Value
                                Dim rmdays As String = CType(rptPtRoomSearch.Items(x).FindControl("hfRmDays"), HtmlInputHidden).Value
                                Dim rmpkcode As String = CType(rptPtRoomSearch.Items(x).FindControl("hidPkCode"), HtmlInputHidden).Value
                                ' Rooms tied to a package are left out once a package row is
                                ' billed, just like other package lines.
                                If rmpkcode <> "" And PkgJoined = True Then Continue For
                                ' RoomRentDT is a page member overwritten for each room row.
                                RoomRentDT = objdisbil.GET_ROOMRENTDATA(hidipno.Value, rocate, bkslno, bkby)
                                For l As Integer = 0 To RoomRentDT.Rows.Count - 1
                                    credit = 0
                                    Dim row As DataRow = firstdt.NewRow()
                                    row("Slno") = k
                                    row("Category") = RoomRentDT.Rows(l)("PCC_DESC").ToString()
                                    row("CategoryCode") = RoomRentDT.Rows(l)("PC_CODE").ToString()
                                    Dim dtroomtariff As New DataTable
                                    ' Days come from the editable days box, not from the stored
                                    ' days, so an edited stay is what prices the room. Blank text
                                    ' reads as 0.
                                    Dim rmVisite As Double = Val(CType(rptPtRoomSearch.Items(x).FindControl("lblDays"), TextBox).Text)
                                    ' Gross is days times the daily rate, rounded to decimalcount
                                    ' digits. The discount uses the unrounded product. For
                                    ' example, 3 days at 1500 with 10% gives gross 4500, discount
                                    ' 450, net 4050.
                                    row("Grossamnt") = FormatNumber(rmVisite * RoomRentDT.Rows(l)("RDN_AMOUNT").ToString(), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                    row("discount") = rmVisite * RoomRentDT.Rows(l)("RDN_AMOUNT").ToString() * RoomRentDT.Rows(l)("RDN_DISCOUNTPER").ToString() / 100
                                    row("retamnt") = "0.00"
                                    ' Net is the rounded gross less the unrounded discount. For
                                    ' example, 3 days at 1500.10 with 7% gives gross 4500.30,
                                    ' discount about 315.021 and net about 4185.279.
                                    row("netamnt") = row("Grossamnt") - row("discount")

                                    row("RIN_DISPER") = RoomRentDT.Rows(l)("RDN_DISCOUNTPER").ToString()
                                    ' RIN_MODULESLNO keeps the room booking serial RM_SLNO, and
                                    ' RIN_DISPER the discount percent.
                                    row("RIN_MODULESLNO") = RoomRentDT.Rows(l)("RM_SLNO").ToString()
                                    row("RIN_RATE") = "0.00"
                                    row("rpcscheme") = RoomRentDT.Rows(l)("RPC_SCHEME").ToString()
                                    row("RMC_OCCUPBY") = "P"
                                    row("rictype") = "ROM"
                                    row("Pkcode") = ""
                                    row("pkgamnt") = "0.00"
                                    row("PkgAdjAmt") = "0.00"
                                    Dim Copaypercent As Object
                                    ' A missing co-pay percent counts as 0, so the patient then
                                    ' pays nothing on scheme rooms.
                                    Copaypercent = IIf(IsDBNull(RoomRentDT.Rows(l)("IP_COPAYMENTOER")), "0.00", RoomRentDT.Rows(l)("IP_COPAYMENTOER"))
                                    Dim Co_Payment As Object
                                    ' Co-payment basis from the insurance: "G" takes the co-pay
                                    ' percent of gross. "D" also takes it of gross, but recomputes
                                    ' the discount on gross minus co-pay. Any other value takes
                                    ' the percent of net. For example, 3 days at 1500 with 10%
                                    ' discount and 20% co-pay gives gross 4500 and co-pay 900.
                                    ' Under "D" the discount is (4500 - 900) * 10% = 360 and net
                                    ' is 4140. Under "G" the discount stays 450 and net is 4050.
                                    If hfcopabased.Value = "G" Then 'Co Payment changes
                                        Co_Payment = CType(row("Grossamnt"), Double) * Copaypercent / 100
                                    ElseIf hfcopabased.Value = "D" Then
                                        Co_Payment = CType(row("Grossamnt"), Double) * Copaypercent / 100
                                        row("discount") = (row("Grossamnt") - Co_Payment) * RoomRentDT.Rows(l)("RDN_DISCOUNTPER").ToString() / 100
                                        row("netamnt") = row("Grossamnt") - row("discount")
                                    Else
                                        Co_Payment = CType(row("netamnt"), Double) * Copaypercent / 100
                                    End If
                                    ' Room tax is billed only when tax is enabled and "include
                                    ' tax" is ticked. Every other charge type takes its tax
                                    ' whenever tax is enabled.
                                    If strTaxenable = "Y" And chkIncludeTax.Checked = True Then
                                        row("ptpayTax") = RoomRentDT.Rows(l)("Tottaxch").ToString()
                                        row("creditamtTax") = RoomRentDT.Rows(l)("Tottaxcr").ToString()
                                    Else
                                        row("ptpayTax") = "0.00"
                                        row("creditamtTax") = "0.00"
                                    End If

                                    ' Rooms outside the scheme ("N") are paid wholly by the
                                    ' patient and count as non-insured. Other rooms charge the
                                    ' patient only the co-payment.
                                    If RoomRentDT.Rows(l)("RPC_SCHEME").ToString() = "N" Then
                                        PtpayAmt = row("netamnt")
                                        row("ptpay") = row("netamnt") + row("ptpayTax")
                                        credit = Convert.ToDecimal(row("netamnt"))
                                        Noninsured += credit
                                    Else
                                        ' Scheme rooms charge the patient the co-payment.
                                        ' RIN_COPAYMENT keeps the co-payment even on "N" rooms,
                                        ' where the patient pays the whole net: for example, net
                                        ' 4050 at 20% of net stores 810 as co-payment, while ptpay
                                        ' is 4050 plus tax and creditamt is only the credit tax.
                                        PtpayAmt = Co_Payment
                                        row("ptpay") = Co_Payment + row("ptpayTax")

                                    End If
                                    row("RIN_COPAYMENT") = Co_Payment
                                    ' For a scheme room with net 4050 and co-payment 810, the
                                    ' credit share is 3240 plus credit tax.
                                    row("creditamt") = row("netamnt") - PtpayAmt + row("creditamtTax")

                                    ' credit stays "0" for scheme rooms, so their Noninsured
                                    ' column is 0.
                                    row("Noninsured") = credit
                                    row("Instax") = RoomRentDT.Rows(l)("Taxinsch").ToString()
                                    row("Noninstax") = RoomRentDT.Rows(l)("Taxnoninsch").ToString()
                                    row("Instaxcr") = RoomRentDT.Rows(l)("Taxinscr").ToString()
                                    row("Noninstaxcr") = RoomRentDT.Rows(l)("Taxnoninscr").ToString()
                                    row("Split1ch") = RoomRentDT.Rows(l)("Split1ch").ToString()
                                    row("Split2ch") = RoomRentDT.Rows(l)("Split2ch").ToString()
                                    row("Split1cr") = RoomRentDT.Rows(l)("Split1cr").ToString()
                                    row("Split2cr") = RoomRentDT.Rows(l)("Split2cr").ToString()
                                    row("Inscess") = "0.00"
                                    row("Noninscess") = "0.00"
                                    row("Retgross") = "0.00"
                                    row("Retdiscount") = "0.00"
                                    ' A zero-amount room row is still added when no other line
                                    ' exists, so an otherwise empty bill shows its room lines.
                                    If CType(row("Grossamnt"), Double) > 0 Or blnNetDueAvailable = False Then
                                        firstdt.Rows.Add(row)
                                        k = k + 1
                                    End If

                                Next
                            Next

                        End If
                        ' creditAdvance sums every category's credit share, and
                        ' InscessionSrvCharge sums the credit of excluded categories. Both start
                        ' at 0.
                        Dim creditAdvance, InscessionSrvCharge As Double
                        Dim newfirstdt As New DataTable
                        credit = "0"
                        ' newfirstdt is the grouped table bound to the credit details grid: one
                        ' row per category, plus a heading row before each charge type when
                        ' grouping by type.
                        newfirstdt.Columns.Add("Slno")
                        newfirstdt.Columns.Add("Category")
                        newfirstdt.Columns.Add("CategoryCode")
                        newfirstdt.Columns.Add("Pkcode")
                        newfirstdt.Columns.Add("Grossamnt", GetType(System.Double))
                        newfirstdt.Columns.Add("discount", GetType(System.Double))
                        newfirstdt.Columns.Add("retamnt", GetType(System.Double))
                        newfirstdt.Columns.Add("netamnt", GetType(System.Double))
                        newfirstdt.Columns.Add("ptpayTax", GetType(System.Double))
                        newfirstdt.Columns.Add("creditamtTax", GetType(System.Double))
                        newfirstdt.Columns.Add("creamnt", GetType(System.Double))
                        newfirstdt.Columns.Add("ptpay", GetType(System.Double))
                        newfirstdt.Columns.Add("pkgamnt", GetType(System.Double))
                        newfirstdt.Columns.Add("PkgAdjAmt", GetType(System.Double))
                        newfirstdt.Columns.Add("Noninsured")
                        newfirstdt.Columns.Add("CopayAmt", GetType(System.Double))
                        newfirstdt.Columns.Add("RicType")
                        newfirstdt.Columns.Add("Instax", GetType(System.Double))
                        newfirstdt.Columns.Add("Noninstax", GetType(System.Double))
                        newfirstdt.Columns.Add("Instaxcr", GetType(System.Double))
                        newfirstdt.Columns.Add("Noninstaxcr", GetType(System.Double))
                        newfirstdt.Columns.Add("Split1ch", GetType(System.Double))
                        newfirstdt.Columns.Add("Split2ch", GetType(System.Double))
                        newfirstdt.Columns.Add("Split1cr", GetType(System.Double))
                        newfirstdt.Columns.Add("Split2cr", GetType(System.Double))
                        ' rowSlno numbers the category rows only; heading rows get an empty
                        ' serial.
                        Dim rowSlno As Integer = 1
                        ' The category totals panel is made visible whenever the bill rows are
                        ' built.
                        divCatwiseTotal.Visible = True
                        Dim dt1 As DataTable
                        Dim chkricflag = chkCategoryTotal.Checked
                        ' When "category total" is ticked, rows are grouped by charge type and
                        ' category code, and a heading row is added each time the charge type
                        ' changes. Otherwise rows are grouped by category code only. In that case
                        ' retrictype stays "" and equals tempric, so no heading rows are added.
                        ' ToTable(True, ...) keeps the distinct keys in first-appearance order.
                        ' Each type's rows are added to firstdt as one block (package, service,
                        ' visit, pastry, procedure, pharmacy, surgery, room), so every type is
                        ' contiguous and gets one heading. Adding a section out of that order
                        ' would split a type under two headings.
                        If chkricflag = True Then
                            dt1 = firstdt.DefaultView.ToTable(True, "rictype", "CategoryCode")
                        Else
                            dt1 = firstdt.DefaultView.ToTable(True, "CategoryCode")
                        End If
                        ' CopayAmt is the bill-wide co-pay total, set to 0 once before the
                        ' grouping loop.
                        Dim CopayAmt As Decimal
                        CopayAmt = 0
                        ' tempric holds the previous group's charge type, so a heading is added
                        ' only when the type changes.
                        Dim tempric As String = ""
                        For c As Integer = 0 To dt1.Rows.Count - 1
                            ' These totals are declared inside the loop without initial values. A
                            ' VB local declared in a loop keeps its value from the previous pass,
                            ' so each is set to 0 below before the rows are summed.
                            Dim ptpayTotal, Noninsurdtotal, PkgAmt, PkgAdjAmt, CopayAmount As Decimal
                            Dim GrossTotal, DiscountTotal, NetTotal, Retamnttotal, PtpayTaxAmt, creditTaxAmt As Decimal
                            Dim Instaxcr, Noninstaxcr, Instax, Noninstax, ChSplit1, ChSplit2, CrSplit1, CrSplit2 As Decimal
                            Dim catname, catcode, retrictype, StrCapayOrd As String
                            StrCapayOrd = ""
                            catname = ""
                            catcode = ""
                            retrictype = ""
                            Dim totCategoryCredit As Decimal
                            totCategoryCredit = 0
                            GrossTotal = 0
                            DiscountTotal = 0
                            NetTotal = 0
                            Retamnttotal = 0
                            Noninsurdtotal = 0
                            Instaxcr = 0
                            Noninstaxcr = 0
                            Instax = 0
                            Noninstax = 0
                            ChSplit1 = 0
                            ChSplit2 = 0
                            CrSplit1 = 0
                            CrSplit2 = 0
                            ptpayTotal = 0
                            CopayAmount = 0
                            PkgAmt = 0
                            PkgAdjAmt = 0
                            PtpayTaxAmt = 0
                            creditTaxAmt = 0
                            retrictype = ""
                            If chkricflag = True Then
                                ' Under type grouping each group carries its charge type;
                                ' otherwise retrictype stays "".
                                retrictype = dt1.Rows(c)("rictype")
                            End If
                            ' Every detail row is scanned for each group. A row counts when its
                            ' category code matches and, under type grouping, its type matches
                            ' too.
                            For i As Integer = 0 To firstdt.Rows.Count - 1
                                Dim ricitem As String = ""
                                ricitem = ""
                                If chkricflag = True Then
                                    ricitem = firstdt.Rows(i)("rictype")
                                End If

                                If firstdt.Rows(i)("CategoryCode").ToString() = dt1.Rows(c)("CategoryCode").ToString() And retrictype = ricitem Then
                                    ' The amounts are added through their text, which VB converts
                                    ' to a number. For example, service rows of 1000 and 500 in
                                    ' one category give GrossTotal 1500.
                                    GrossTotal = GrossTotal + firstdt.Rows(i)("Grossamnt").ToString()
                                    DiscountTotal = DiscountTotal + firstdt.Rows(i)("discount").ToString()
                                    NetTotal = NetTotal + firstdt.Rows(i)("netamnt").ToString()
                                    ptpayTotal = ptpayTotal + firstdt.Rows(i)("ptpay").ToString()
                                    PkgAmt = PkgAmt + firstdt.Rows(i)("pkgamnt").ToString()
                                    PkgAdjAmt = PkgAdjAmt + firstdt.Rows(i)("PkgAdjAmt").ToString()
                                    Retamnttotal = Retamnttotal + firstdt.Rows(i)("retamnt").ToString()
                                    ' catname and catcode take the last matching row's values. All
                                    ' matching rows share the code, and the name shown is the one
                                    ' on the last row.
                                    catname = firstdt.Rows(i)("Category").ToString()
                                    ' totCategoryCredit sums each row's creditamt, which is the
                                    ' credit share including credit-side tax. It feeds the
                                    ' category's credit column and the credit totals used for the
                                    ' limit check.
                                    totCategoryCredit = totCategoryCredit + CType(IIf(IsDBNull(firstdt.Rows(i)("creditamt")), "0", firstdt.Rows(i)("creditamt")), Decimal)
                                    ' CopayAmt runs across all categories for the bill total,
                                    ' while CopayAmount restarts for each category.
                                    If firstdt.Rows(i)("RIN_COPAYMENT") <> "" Then
                                        CopayAmt = CopayAmt + CType(IIf(IsDBNull(firstdt.Rows(i)("RIN_COPAYMENT")), "0", firstdt.Rows(i)("RIN_COPAYMENT")), Decimal)
                                        CopayAmount = CopayAmount + CType(IIf(IsDBNull(firstdt.Rows(i)("RIN_COPAYMENT")), "0", firstdt.Rows(i)("RIN_COPAYMENT")), Decimal)
                                    End If
                                    catcode = firstdt.Rows(i)("CategoryCode").ToString()
                                    Noninsurdtotal = Noninsurdtotal + CType(IIf(IsDBNull(firstdt.Rows(i)("Noninsured")), "0", firstdt.Rows(i)("Noninsured")), Decimal)
                                    ' Patient tax, credit tax and the insured and non-insured tax
                                    ' columns are summed with nulls read as 0.
                                    PtpayTaxAmt = PtpayTaxAmt + CType(IIf(IsDBNull(firstdt.Rows(i)("ptpayTax")), "0", firstdt.Rows(i)("ptpayTax")), Decimal)
                                    creditTaxAmt = creditTaxAmt + CType(IIf(IsDBNull(firstdt.Rows(i)("creditamtTax")), "0", firstdt.Rows(i)("creditamtTax")), Decimal)
                                    Instax = Instax + CType(IIf(IsDBNull(firstdt.Rows(i)("Instax")), "0", firstdt.Rows(i)("Instax")), Decimal)
                                    Instaxcr = Instaxcr + CType(IIf(IsDBNull(firstdt.Rows(i)("Instaxcr")), "0", firstdt.Rows(i)("Instaxcr")), Decimal)
                                    Noninstax = Noninstax + CType(IIf(IsDBNull(firstdt.Rows(i)("Noninstax")), "0", firstdt.Rows(i)("Noninstax")), Decimal)
                                    Noninstaxcr = Noninstaxcr + CType(IIf(IsDBNull(firstdt.Rows(i)("Noninstaxcr")), "0", firstdt.Rows(i)("Noninstaxcr")), Decimal)
                                    CrSplit1 = CrSplit1 + CType(IIf(IsDBNull(firstdt.Rows(i)("Split1cr")), "0", firstdt.Rows(i)("Split1cr")), Decimal)
                                    CrSplit2 = CrSplit2 + CType(IIf(IsDBNull(firstdt.Rows(i)("Split2cr")), "0", firstdt.Rows(i)("Split2cr")), Decimal)
                                    ChSplit1 = ChSplit1 + CType(IIf(IsDBNull(firstdt.Rows(i)("Split1ch")), "0", firstdt.Rows(i)("Split1ch")), Decimal)
                                    ChSplit2 = ChSplit2 + CType(IIf(IsDBNull(firstdt.Rows(i)("Split2ch")), "0", firstdt.Rows(i)("Split2ch")), Decimal)
                                End If
                            Next
                            ' The bill's overall non-insured total is rewritten on every pass. The
                            ' value is the same each time.
                            txtnoninsured.Value = Noninsured
                            ' Categories marked as excluded for this insurance add their credit
                            ' share to InscessionSrvCharge. That amount is subtracted from the
                            ' credit total before the limit check below.
                            Dim status As String = objdisbil.GetExcludedCategoryStatus(hidinslno.Value, catcode)
                            If status = "Y" Then
                                InscessionSrvCharge = InscessionSrvCharge + System.Convert.ToDouble(totCategoryCredit)
                            End If
                            ' For example, groups (SVR, A), (SVR, B) and (IPV, C) give a "Service"
                            ' heading before A, none before B, and a "Visit" heading before C.
                            If tempric <> retrictype Then
                                Dim Ttlrow As DataRow = newfirstdt.NewRow()
                                ' Each charge type written by the sections above has a heading
                                ' name here.
                                If retrictype = "SUG" Then
                                    Ttlrow("Category") = "Surgery"
                                ElseIf retrictype = "ROM" Then
                                    Ttlrow("Category") = "Room Rent"
                                ElseIf retrictype = "SVR" Then
                                    Ttlrow("Category") = "Service"
                                ElseIf retrictype = "IPV" Then
                                    Ttlrow("Category") = "Visit"
                                ElseIf retrictype = "BIL" Then
                                    Ttlrow("Category") = "Procedure Bills"
                                ElseIf retrictype = "PHY" Then
                                    Ttlrow("Category") = "Pharmacy Bills"
                                ElseIf retrictype = "PKG" Then
                                    Ttlrow("Category") = "Package"
                                ElseIf retrictype = "PAS" Then
                                    Ttlrow("Category") = "Pastry"
                                End If

                                Ttlrow("Slno") = ""
                                Ttlrow("CategoryCode") = ""
                                ' "& """ turns a null sum (no matching rows) into text that Val
                                ' reads as 0. The heading gross subtracts returns, like the
                                ' category rows below.
                                Ttlrow("Grossamnt") = Val((firstdt.Compute("sum(Grossamnt)-sum(retamnt)", "rictype='" & retrictype & "'") & ""))
                                Ttlrow("discount") = Val((firstdt.Compute("sum(discount)", "rictype='" & retrictype & "'") & ""))
                                Ttlrow("netamnt") = Val((firstdt.Compute("sum(netamnt)", "rictype='" & retrictype & "'") & ""))
                                If strTaxenable = "Y" Then
                                    ' Heading tax sums follow strTaxenable, like the category
                                    ' rows.
                                    Ttlrow("ptpayTax") = Val((firstdt.Compute("sum(ptpayTax)", "rictype='" & retrictype & "'") & ""))
                                    Ttlrow("creditamtTax") = Val((firstdt.Compute("sum(creditamtTax)", "rictype='" & retrictype & "'") & ""))
                                Else
                                    Ttlrow("ptpayTax") = 0
                                    Ttlrow("creditamtTax") = 0
                                End If

                                Ttlrow("retamnt") = Val((firstdt.Compute("sum(retamnt)", "rictype='" & retrictype & "'") & ""))
                                Ttlrow("ptpay") = Val((firstdt.Compute("sum(ptpay)", "rictype='" & retrictype & "'") & ""))
                                If cmbtype.SelectedValue = "C" Then
                                    Ttlrow("creamnt") = 0
                                Else
                                    Ttlrow("creamnt") = Val((firstdt.Compute("sum(creditamt)", "rictype='" & retrictype & "'") & ""))
                                End If
                                Ttlrow("creamnt") = Val((firstdt.Compute("sum(creditamt)", "rictype='" & retrictype & "'") & ""))
                                ' Heading rows carry the type's gross, discount, net, returns,
                                ' patient share, credit and package sums, and 0 in the tax split,
                                ' non-insured and co-pay columns.
                                Ttlrow("pkgamnt") = Val((firstdt.Compute("sum(pkgamnt)", "rictype='" & retrictype & "'") & ""))
                                Ttlrow("PkgAdjAmt") = Val((firstdt.Compute("sum(PkgAdjAmt)", "rictype='" & retrictype & "'") & ""))
                                Ttlrow("Instax") = 0
                                Ttlrow("Noninstax") = 0
                                Ttlrow("Instaxcr") = 0
                                Ttlrow("Noninstaxcr") = 0
                                Ttlrow("Noninsured") = 0
                                Ttlrow("CopayAmt") = 0
                                Ttlrow("Split1ch") = 0
                                Ttlrow("Split2ch") = 0
                                Ttlrow("Split1cr") = 0
                                Ttlrow("Split2cr") = 0
                                If chkricflag = True Then
                                    Ttlrow("RicType") = retrictype
                                End If
                                newfirstdt.Rows.Add(Ttlrow)
                            End If
                            Dim dr1 As DataRow = newfirstdt.NewRow()
                            dr1("Slno") = rowSlno
                            dr1("Category") = catname
                            dr1("CategoryCode") = catcode
                            ' The category gross is shown net of pharmacy returns, so gross -
                            ' discount - returns equals net.
                            dr1("Grossamnt") = GrossTotal - Retamnttotal
                            dr1("discount") = DiscountTotal
                            dr1("netamnt") = NetTotal
                            If strTaxenable = "Y" Then
                                dr1("ptpayTax") = PtpayTaxAmt
                                dr1("creditamtTax") = creditTaxAmt
                            Else
                                dr1("ptpayTax") = "0.00"
                                dr1("creditamtTax") = "0.00"
                            End If
                            dr1("retamnt") = Retamnttotal
                            dr1("ptpay") = ptpayTotal

                            If cmbtype.SelectedValue = "C" Then
                                dr1("creamnt") = 0
                            Else
                                dr1("creamnt") = totCategoryCredit
                            End If
                            ' Every category's credit is added to creditAdvance, whatever the
                            ' payment type.
                            creditAdvance = creditAdvance + System.Convert.ToDouble(totCategoryCredit)
                            dr1("creamnt") = totCategoryCredit
                            dr1("pkgamnt") = PkgAmt
                            dr1("PkgAdjAmt") = PkgAdjAmt
                            dr1("Instax") = Instax
                            dr1("Noninstax") = Noninstax
                            dr1("Instaxcr") = Instaxcr
                            dr1("Noninstaxcr") = Noninstaxcr
                            ' Noninsured on the category row is the category's own sum; the
                            ' bill-wide figure is in txtnoninsured.
                            dr1("Noninsured") = Noninsurdtotal
                            ' CopayAmount is stored as text in a Double column, which converts it
                            ' back to a number.
                            dr1("CopayAmt") = CopayAmount.ToString()
                            dr1("Split1ch") = ChSplit1
                            dr1("Split2ch") = ChSplit2
                            dr1("Split1cr") = CrSplit1
                            dr1("Split2cr") = CrSplit2
                            If chkricflag = True Then
                                dr1("RicType") = retrictype
                            End If
                            newfirstdt.Rows.Add(dr1)
                            rowSlno = rowSlno + 1
                            ' Recording this group's type lets the next group decide whether it
                            ' needs a heading.
                            tempric = retrictype
                        Next
                        ' The detail rows are kept in ViewState for later postbacks on this page.
                        Me.ViewState("firstdt") = firstdt
                        ' The credit counted against the limit is the accumulated credit minus the
                        ' credit of excluded categories.
                        hidActCredit.Value = creditAdvance - InscessionSrvCharge
                        ' The limit check runs only when the insurance sets a positive IP limit.
                        ' For example, with limit 50000 and credit 42000 it shows "Remaining
                        ' 8000.00". Above the limit it shows a red message and makes the claim
                        ' number and approval code mandatory, with the approval code editable.
                        If Val(hidMaxlimit.Value) > 0 Then
                            If Val(hidActCredit.Value) > Val(hidMaxlimit.Value) Then
                                ' The limit message uses the currency notation from OPBillDAL and
                                ' formats amounts with decimalcount digits and no grouping.
                                lblCreditLimit.InnerText = "Credit Limit is " + New OPBillDAL().GetCurrencyNotation() + " " + FormatNumber(Val(hidMaxlimit.Value), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False) + " Exceed the limit."
                                _genFun.RunScript(Me, "$('#lblCreditLimit').css('display', 'block');", False)
                                _genFun.RunScript(Me, "$('#lblCreditLimit').css('color', 'red');", False)
                                _genFun.RunScript(Me, "$('#lblCreditLimit').css('font-size', '14px');", False)
                                _genFun.RunScript(Me, "$('#txtclaimno').attr('class', 'txtwrite Mandatory');$('#txtapprcode').attr('class', 'txtwrite Mandatory');$('#txtapprcode').removeAttr('readonly');", False)
                            Else
                                lblCreditLimit.InnerText = "Credit Limit is " + New OPBillDAL().GetCurrencyNotation() + " " + FormatNumber(Val(hidMaxlimit.Value), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False) + " Remaining " + FormatNumber(Val(hidMaxlimit.Value) - Val(hidActCredit.Value), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                _genFun.RunScript(Me, "$('#lblCreditLimit').css('display', 'block');", False)
                                _genFun.RunScript(Me, "$('#lblCreditLimit').css('color', 'blue');", False)
                                _genFun.RunScript(Me, "$('#lblCreditLimit').css('font-size', '12px');", False)
                            End If

                        Else
                            ' Without a positive limit the message is emptied and hidden.
                            lblCreditLimit.InnerText = ""
                            _genFun.RunScript(Me, "$('#lblCreditLimit').css('display', 'none');", False)
                        End If
                        ' txtcopaymnt shows the bill's co-payment total across all categories.
                        txtcopaymnt.Value = CopayAmt
                        rptcrdetails.DataSource = newfirstdt
                        rptcrdetails.DataBind()
                        ' For unsettled bills under multi-credit "Y", or credit bills under
                        ' approval mode "A", no advance or co-pay is carried into the hidden
                        ' totals. Only approval mode keeps the send-for-approval box usable.
                        If (cmbtype.SelectedValue = "U" And hidAllowMultiCredit.Value = "Y") Or (cmbtype.SelectedValue = "R" And hidAllowMultiCredit.Value = "A") Then
                            ' Only credit under approval mode "A" keeps send-for-approval enabled.
                            ' Unsettled under multi-credit "Y" hides and disables it.
                            If cmbtype.SelectedValue = "R" And hidAllowMultiCredit.Value = "A" Then
                                chkSendApproval.Disabled = False
                            Else
                                chkSendApproval.Visible = False
                                lblSendApproval.Visible = False
                                chkSendApproval.Disabled = True
                            End If

                            hidAdvance.Value = 0
                            ' The non-insured total is handed on in both branches.
                            hidNoninsured.Value = Noninsured
                            hidCopay.Value = 0
                        Else
                            chkSendApproval.Visible = False
                            lblSendApproval.Visible = False
                            chkSendApproval.Disabled = True
                            chkSendApproval.Checked = False
                            ' In every other case the advances counted above and the co-pay total
                            ' are handed on, and send-for-approval is hidden and cleared.
                            hidAdvance.Value = SelectedAdvAmt
                            hidNoninsured.Value = Noninsured
                            hidCopay.Value = CopayAmt
                        End If
                        ' These run after the hidden advance, non-insured and co-pay values are
                        ' filled. The lock is written only after the bill has been built.
                        CalculateAmount("")
                        AdvanceRecalculation()
                        If hidmode.Value = "E" Then
                            ' CheckDetailMaster runs with "P" only for saved bills, after the
                            ' totals are recalculated.
                            CheckDetailMaster("P")
                        End If
                        ' The lock for this request is written with "I" after the totals, so a
                        ' load that throws before this point does not write a lock.
                        InsertBlockDischargeBill("I")
                        _genFun.RunScript(Me, "$('#btnAttach').show();", False)

                        'Package
                        If hidmode.Value <> "E" AndAlso ipadmissDT.Rows(0)("Pkc_Status") = "Y" And hidCheck.Value = "" Then
                            Dim dtPackage As New DataTable
                            Dim PkgTwodays As Boolean = False
                            Dim Pkgamount As Double
                            dtPackage = objdisbil.GetPatientPackageDetails(hidipno.Value, "DB", "", "C")
                            If dtPackage.Rows.Count > 0 Then
                                Pkgamount = CDbl(IIf(IsDBNull(dtPackage.Rows(0)("Amount")), 0, dtPackage.Rows(0)("Amount")))
                                If Pkgamount = 0 Then PkgTwodays = True

                            End If
                            If PkgTwodays = True Then
                                btnPackBilling.Visible = True
                                btnPackBilling.Disabled = False
                                RunScript("$('#divconfirmation').text('Patient marked under package,Please continue after package billing..'); ShowPackageConfirmDialog();", False)

                            End If
                        End If
                    Else
                        ' hidPtmode "B" marks a patient whose discharge bill already exists.
                        _genFun.RunScript(Me, "ShowError('Warning','Patient already billed');", False)
                        hidPtmode.Value = "B"
                    End If
                Else
                    ' hidPtmode "D" marks a patient with no admission row to bill.
                    _genFun.RunScript(Me, "ShowError('Warning','Patient not discharged');", False)
                    hidPtmode.Value = "D"
                End If
                ' Remembering the loaded number lets later postbacks for the same patient keep the
                ' user's selections.
                hidpatno.Value = pat
                ' hidEntryFrom is cleared after any load that got past the lock check.
                hidEntryFrom.Value = ""
            Else
                _genFun.RunScript(Me, "ShowError('Warning','Enter patient number');", False)
            End If
            ' The payment type is locked in edit mode. Otherwise it is locked for credit or
            ' unsettled bills that carry insurance or a scheme.
            If hidmode.Value = "E" Then
                ' In edit mode the type list is locked whatever the payment type.
                cmbtype.Enabled = False
            Else
                If (cmbtype.SelectedValue = "R" Or cmbtype.SelectedValue = "U") And (hidinslno.Value <> "" Or hidsccode.Value <> "") Then
                    cmbtype.Enabled = False
                Else
                    ' Cash or complimentary bills, or credit without insurance or scheme, leave
                    ' the type editable.
                    cmbtype.Enabled = True
                End If
            End If
            ' The closing script hides the loading overlay on every path through the Try that
            ' reaches it, including the empty-number warning. The lock refusal runs its own copy
            ' before leaving.
            _genFun.RunScript(Me, "adjheight();$('#divLoading').css('display', 'none');FormatLabDetail();", False)
            ' The prompt is raised only for new bills, after the overlay is hidden.
            If blnRecalcReq = True And hidmode.Value <> "E" Then _genFun.RunScript(Me, "ShowRecalculation();", False)
            Dim strDalypostbill As String = "N"
            hdnDailyPost.Value = "N"
            ' With daily credit posting on, hdnDailyPost becomes "Y" when the admission date is on
            ' or before the last posting date of lab bills, pharmacy bills or IP. For example,
            ' admission before the last lab posting date marks it "Y". When a flag appears more
            ' than once, the last row's date wins.
            strDalypostbill = _BillBLL.GetIPCreditPostingParam(Session("HoCode"))
            ' The daily posting check runs only when the posting parameter is "Y", and
            ' hdnDailyPost starts from "N" on each load.
            If strDalypostbill = "Y" Then
                Dim DtPostDetails As New DataTable
                Dim DtcheckTabDet As New DataTable
                Dim BillBL As New BillingBLL
                DtPostDetails = BillBL.GetAccountPostDetails(Session("HoCode"))
                Dim stLabFlag As String = ""
                Dim LabBillPosteddate As String = ""
                Dim stPharmFlag As String = ""
                Dim PharmPosteddate As String = ""
                Dim stIpFlag As String = ""
                Dim IpPosteddate As String = ""
                If DtPostDetails.Rows.Count > 0 Then
                    For PostChk As Integer = 0 To DtPostDetails.Rows.Count - 1
                        ' Each posting row sets the flag and date for its own type. A type with no
                        ' row keeps an empty flag, so its comparison below is false.
                        If DtPostDetails.Rows(PostChk)("POC_FLAG").ToString = "LBP" Then
                            stLabFlag = DtPostDetails.Rows(PostChk)("POC_FLAG").ToString
                            LabBillPosteddate = DtPostDetails.Rows(PostChk)("POD_DATE").ToString
                        End If
                        If DtPostDetails.Rows(PostChk)("POC_FLAG").ToString = "PBP" Then
                            stPharmFlag = DtPostDetails.Rows(PostChk)("POC_FLAG").ToString
                            PharmPosteddate = DtPostDetails.Rows(PostChk)("POD_DATE").ToString
                        End If
                        If DtPostDetails.Rows(PostChk)("POC_FLAG").ToString = "IPP" Then
                            stIpFlag = DtPostDetails.Rows(PostChk)("POC_FLAG").ToString
                            IpPosteddate = DtPostDetails.Rows(PostChk)("POD_DATE").ToString
                        End If
                    Next
                    Dim Conv_PostDate, dtPostDate As Date
                    ' The admission date from the form is compared with each posting date, and the
                    ' same Conv_PostDate variable is reused for the three dates.
                    _genFun.ConvertToDate(txtadmdate.Value, dtPostDate, "dd/MM/yyyy")
                    _genFun.ConvertToDate(LabBillPosteddate, Conv_PostDate, "dd/MM/yyyy")
                    If stLabFlag = "LBP" And dtPostDate <= Conv_PostDate Then
                        hdnDailyPost.Value = "Y"
                    End If
                    _genFun.ConvertToDate(PharmPosteddate, Conv_PostDate, "dd/MM/yyyy")
                    If stPharmFlag = "PBP" And dtPostDate <= Conv_PostDate Then
                        hdnDailyPost.Value = "Y"
                    End If
                    _genFun.ConvertToDate(IpPosteddate, Conv_PostDate, "dd/MM/yyyy")
                    If stIpFlag = "IPP" And dtPostDate <= Conv_PostDate Then
                        hdnDailyPost.Value = "Y"
                    End If
                End If
            End If

        Catch ex As Exception
            ' The error is logged with the method name and requested URL and not rethrown. The
            ' page then keeps whatever was filled before the failure, so the user is warned and
            ' the loading overlay is hidden here.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Warning','Unable to load the bill completely');adjheight();$('#divLoading').css('display', 'none');", False)
        End Try
    End Sub

End Class
