' Validates and saves an inpatient discharge bill when the save button posts back. It checks
' configuration rows, form fields and package limits, then builds one master record, room rent
' lists and one detail row per category. In edit mode the work goes to CheckDetailMaster and
' UpdateDischargeBill. Otherwise the handler fills the class-level disbillDto, adds room rent
' details from the rptPtRoomSearch repeater, folds the category rows kept in the firstdt ViewState
' table into detail and master totals, applies the credit advance against tax, collects the chosen
' advances and calls save_disbill. A failed check shows a warning through client script, hides the
' loading overlay and returns before the save call.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs the whole save for BtnTempsave. Each guard below returns early with a client-side
    ''' warning, so the order of the checks decides which message the user sees first. Only after
    ''' every guard passes does the handler branch on hidmode between an update and a new save. An
    ''' exception anywhere is caught at the end, logged and reported as a generic save failure.
    ''' </summary>
    Protected Sub Btnsave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnTempsave.Click
        Try
            Dim objdmcslno As IpDischargeBillBLL
            ' A type of "R" is the credit case, as the confirmation text further down shows, and
            ' it needs a customer; "0" in cmbclient counts as no selection. The script also hides
            ' the #divLoading overlay, as each early exit below does, so the page is not left
            ' blocked.
            If cmbtype.SelectedValue = "R" Then
                If cmbclient.Value = "0" Then
                    _genFun.RunScript(Me, "ShowError('Warning','Select customer');$('#divLoading').css('display', 'none');", False)
                    cmbclient.Focus()
                    Exit Sub
                End If
            End If
            Dim Pharmtab As DataTable
            ' The check acts only when the table has at least one row. An empty result lets the
            ' save go on, while a first row with a null ipc_phcode stops it with the generic
            ' parameter warning. The visit-code check below follows the same pattern.
            Pharmtab = crobj.FetchPharmcode(Session("HoCode").ToString())
            If Pharmtab.Rows.Count > 0 Then
                If IsDBNull(Pharmtab.Rows(0)("ipc_phcode")) Then
                    _genFun.RunScript(Me, "ShowError('Warning','No parameter settings');", False)
                    _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                    Exit Sub
                End If
            End If
            Dim VisitCode As DataTable
            VisitCode = crobj.FetchVisitcode(Session("HoCode").ToString())
            If VisitCode.Rows.Count > 0 Then
                If IsDBNull(VisitCode.Rows(0)("IPC_VSCODE")) Then
                    _genFun.RunScript(Me, "ShowError('Warning','No parameter settings');", False)
                    _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                    Exit Sub
                End If
            End If
            Dim tabIP As DataTable
            ' Reads the inpatient parameter row for the HoCode held in the session. Its two
            ' rounding settings are used much later: netDecimalLimit rounds patient-payable values
            ' and crdecround rounds credit values. If no row comes back, both stay 0 and those
            ' Math.Round calls round to whole numbers.
            tabIP = objdisbil.GET_IPPARAMDATA(Session("HoCode").ToString)
            Dim netDecimalLimit As Integer
            Dim crdecround As Integer
            If tabIP.Rows.Count > 0 Then
                ' Each column is turned into a String and then implicitly into an Integer. A null
                ' column gives an empty string, whose conversion throws, and the save ends in the
                ' generic failure message from the Catch block.
                netDecimalLimit = tabIP.Rows(0)("ipn_netdecround").ToString()
                crdecround = tabIP.Rows(0)("IPN_CRDECROUND").ToString
                ' Each of these five columns must be non-null, and the first null one stops the
                ' save. They all share one generic message, so the text alone does not tell the
                ' user which setting is missing.
                If IsDBNull(tabIP.Rows(0)("ipc_anest")) Then
                    _genFun.RunScript(Me, "ShowError('Warning','No parameter settings');", False)
                    _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                    Exit Sub
                End If
                If IsDBNull(tabIP.Rows(0)("ipc_anest2")) Then
                    _genFun.RunScript(Me, "ShowError('Warning','No parameter settings');", False)
                    _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                    Exit Sub
                End If
                If IsDBNull(tabIP.Rows(0)("IPC_OPER")) Then
                    _genFun.RunScript(Me, "ShowError('Warning','No parameter settings');", False)
                    _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                    Exit Sub
                End If
                If IsDBNull(tabIP.Rows(0)("IPC_THER")) Then
                    _genFun.RunScript(Me, "ShowError('Warning','No parameter settings');", False)
                    _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                    Exit Sub
                End If
                If IsDBNull(tabIP.Rows(0)("IPC_1STASST")) Then
                    _genFun.RunScript(Me, "ShowError('Warning','No parameter settings');", False)
                    _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                    Exit Sub
                End If
                ' The canteen-code parameter is required only when ipc_pastry is "Y". As with the
                ' checks above, an empty Pastrytab lets the save go on.
                If tabIP.Rows(0)("ipc_pastry") = "Y" Then
                    Dim Pastrytab As DataTable
                    Pastrytab = crobj.FetchPastrycode(Session("HoCode").ToString())
                    If Pastrytab.Rows.Count > 0 Then
                        If IsDBNull(Pastrytab.Rows(0)("IPC_CANTEENCODE")) Then
                            _genFun.RunScript(Me, "ShowError('Warning','No parameter settings');", False)
                            _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Type and doctor are checked after the parameter checks, so a missing configuration
            ' is reported before an empty form field.
            If cmbtype.SelectedValue = "" Then
                _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                _genFun.RunScript(Me, "ShowError('Warning','Please Select Type.');", False)
                cmbtype.Focus()
                Exit Sub
            End If

            ' Both the visible doctor entry and the hidden doctor code must be filled. Typing a
            ' name without picking a doctor leaves hiddocode empty, which the second check
            ' rejects. This first check also resets hdnMaxView to "N".
            If cmbdoctor.Value = "" Then
                hdnMaxView.Value = "N"
                _genFun.RunScript(Me, "ShowError('Warning','Please Enter Doctor.');", False)
                _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                cmbdoctor.Focus()
                Exit Sub
            End If

            If hiddocode.Value = "" Then
                _genFun.RunScript(Me, "ShowError('Warning','Please Enter Doctor.');", False)
                _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                cmbdoctor.Focus()
                Exit Sub
            End If
            ' Claim number and approval code are required only for single-credit bills of type "R"
            ' where both limits are positive and the actual credit is above the maximum. Val turns
            ' empty or non-numeric text into 0, so a blank limit skips the check. Example:
            ' hidMaxlimit 50000 with hidActCredit 60000 requires both fields; 40000 would not.
            If hidAllowMultiCredit.Value <> "Y" Then
                If cmbtype.SelectedValue = "R" Then
                    If Val(hidMaxlimit.Value) > 0 And Val(hidActCredit.Value) > 0 Then
                        If Val(hidActCredit.Value) > Val(hidMaxlimit.Value) Then
                            If Trim(txtclaimno.Value) = "" Then
                                _genFun.RunScript(Me, "ShowError('Warning','Please Enter Claim no.');", False)
                                _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                                txtclaimno.Focus()
                                Exit Sub
                            End If
                            If Trim(txtapprcode.Value) = "" Then
                                _genFun.RunScript(Me, "ShowError('Warning','Please Enter Approval Code');", False)
                                _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                                txtapprcode.Focus()
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            ' The hidden patient number is the one the bill data was loaded for. If the ID box was
            ' edited afterwards, the two differ after trimming and the save is refused, so charges
            ' are not filed against another patient.
            If hidpatno.Value.Trim <> txtPatientID.Value.Trim Then
                _genFun.RunScript(Me, "ShowError('Warning','Patient number mismatch');", False)
                _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                txtPatientID.Focus()
                Exit Sub
            End If
            Dim OrgAmnt, appAmnt As Double
            Dim ReturnDT As New DataTable
            Dim Pkexceeds As String
            Dim exists As Boolean = False
            ' Package limits are checked only while hidPackReason is empty. For each repeater row
            ' with a category code, the entered package amount is compared with every matching row
            ' from GetPatientPackageDetails. It counts as exceeding when it differs from the
            ' approved amount and is above the original amount. Example: Amount 5000, Appamount
            ' 5000 and an entry of 5500 flag the code; an entry of 5000 does not.
            If (hidPackReason.Value = "") Then
                For q1 = 0 To Me.rptcrdetails.Items.Count - 1
                    Dim PkCode = CType(Me.rptcrdetails.Items(q1).FindControl("tblCATGcode"), HtmlInputHidden)
                    If (PkCode.Value = "") Then : Continue For : End If
                    Dim pkAmnt As Double = Val(CType(Me.rptcrdetails.Items(q1).FindControl("tblPKGAMNT"), HtmlInputText).Value)
                    ReturnDT = objdisbil.GetPatientPackageDetails(hidipno.Value, "", PkCode.Value, "")
                    For pk = 0 To ReturnDT.Rows.Count - 1
                        OrgAmnt = Convert.ToDouble(ReturnDT.Rows(pk)("Amount").ToString())
                        appAmnt = Convert.ToDouble(ReturnDT.Rows(pk)("Appamount").ToString())
                        If ((appAmnt <> pkAmnt) And (pkAmnt > OrgAmnt)) Then
                            ' Flagged codes are gathered into a quoted, comma-separated list such
                            ' as 'PK1','PK2'. The first code gets no leading comma because
                            ' Pkexceeds is still empty. The list is later passed to
                            ' UpdateDischargeBill and tested against each packaged category.
                            Pkexceeds = Pkexceeds & IIf(Pkexceeds = "", "'" & PkCode.Value & "'", ",'" & PkCode.Value & "'")
                            exists = True
                        End If
                    Next
                Next
            End If
            ' Stops and opens the package dialog. When hidPackReason holds text on a later post,
            ' the check above is skipped and that text is written into PK_REMARKS for the
            ' exceeding categories.
            If exists = True Then
                _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                RunScript("$('#divconfirmation').text('Some package amount exceeds the package limit..'); ShowPackageDialog();", False)
                Exit Sub
            End If
            ' The discount authority picked in the list goes with the bill, on save and on update.
            hiddacode.Value = Cmbdiscount.Value
            ' Edit mode ("E") calls CheckDetailMaster with "U" and then UpdateDischargeBill. If
            ' hidChanged is "0" after the check, the post ends quietly: the overlay is hidden and
            ' no message is shown. The new-bill branch below runs the same check with "S".
            If hidmode.Value = "E" Then
                CheckDetailMaster("U")
                If hidChanged.Value = "0" Then
                    _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                    Exit Sub
                End If
                'check on delete or edit
                Dim errormessage = CheckOnDeleteOrEdit("edit", hidDetmodified.Value)
                ' The result of CheckOnDeleteOrEdit is used as a condition. A false result ends
                ' the post before UpdateDischargeBill runs.
                If Not errormessage Then
                    _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                    Exit Sub
                End If

                UpdateDischargeBill(Pkexceeds)
            Else
                CheckDetailMaster("S")
                If hidChanged.Value = "0" Then
                    _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                    Exit Sub
                End If

                objdmcslno = New IpDischargeBillBLL

                ' A result above zero means a discharge bill already exists for this patient and
                ' IP number. hidPtmode is set to "B" so the page can treat the patient as billed.
                Dim result = objdmcslno.CheckDischargeBilled(txtPatientID.Value, hidipno.Value)
                If result > 0 Then
                    _genFun.RunScript(Me, "ShowError('Warning','Patient already billed');$('#divLoading').hide();", False)
                    txtPatientID.Focus()
                    hidPtmode.Value = "B"
                    Exit Sub
                End If
                Dim dt As New DataTable
                ' When the patient's insurance row asks for recalculation (Ptc_Iprecalcrequired is
                ' "Y"), the save stops and the client recalculation starts instead. A null flag is
                ' read as an empty string, which skips this step. In this branch hidmode is never
                ' "E", so the inner test always holds.
                dt = objdisbil.GetPatientInsurance(hidipno.Value, Session("HoCode").ToString())
                If dt.Rows.Count > 0 Then
                    Dim ipreqch As String = IIf(IsDBNull(dt.Rows(0).Item("Ptc_Iprecalcrequired")), "", dt.Rows(0).Item("Ptc_Iprecalcrequired"))
                    If ipreqch = "Y" Then
                        If hidmode.Value <> "E" Then

                            _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)

                            _genFun.RunScript(Me, "ShowRecalculation();", False)

                            Exit Sub
                        End If
                    End If
                End If
                ' From here on the class-level disbillDto is filled. The counter code comes from
                ' the IpCounter session entry; if that entry is missing, the call throws and the
                ' save ends in the generic failure.
                disbillDto.CN_CODE = Session("IpCounter").ToString()
                ' For single-credit bills whose insured-without-credit flag is "N" or empty, a
                ' patient with an insurance row must be billed as "R". Any other type stops with a
                ' confirmation dialog that names the chosen payment type. The insurance query is
                ' run a second time here.
                If (hdnInsuredWithoutCredit.Value = "N" Or hdnInsuredWithoutCredit.Value = "") And hidAllowMultiCredit.Value <> "Y" Then
                    Dim tabGP As New DataTable
                    tabGP = objdisbil.GetPatientInsurance(hidipno.Value, Session("HoCode").ToString())
                    If tabGP.Rows.Count > 0 Then
                        If cmbtype.SelectedValue <> "R" Then
                            _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');" & "$('#divconfirmation').text('Patient have valid insurance and payment type is not credit, Do you want to continue with payment type: " & cmbtype.SelectedItem.Text & "?');ShowPaymentSelectionDialog();", False)
                            Exit Sub
                        End If
                    End If
                End If

                ' The customer code is assigned only for credit bills; for other types CU_CODE is
                ' not touched here.
                If cmbtype.SelectedValue = "R" Then
                    disbillDto.CU_CODE = cmbclient.Value
                End If

                ' The bill number comes from GET_DMNO using the type, patient and HoCode. The same
                ' DM_NO is copied onto every detail row built below.
                disbillDto.DM_NO = objdisbil.GET_DMNO(cmbtype.SelectedValue, txtPatientID.Value, Session("HoCode").ToString())
                disbillDto.DMC_ADDRESS = "N"
                disbillDto.DMC_ADMITTYPCODE = hidadmitypcode.Value
                disbillDto.DMC_ADMITTYPE = hidadmitypecode.Value
                disbillDto.DMC_CACR = cmbtype.SelectedValue
                disbillDto.DMC_CANCEL = ""
                disbillDto.DMC_COPAYDED_CUCODE = ""
                disbillDto.DMC_COPAYDED_INSSLNO = ""
                disbillDto.DMC_COPAYDED_SPLIT = ""
                disbillDto.DMC_CRCODE = ""
                disbillDto.DMC_DACODE = hiddacode.Value
                disbillDto.DMC_DESC = txtremarks.Value
                disbillDto.DMC_DISDETLS = ""
                disbillDto.DMC_EMPCODE = hidempcode.Value
                disbillDto.DMC_FINYEAR = objdisbil.GET_FINYEAR()
                disbillDto.DMC_INHOUSE = hidipcinhouse.Value
                ' Single quotes are removed from the claim number, while the remarks copied onto
                ' the detail rows have them doubled instead.
                disbillDto.DMC_INSCLAIM = txtclaimno.Value.Trim.Replace("'", "")
                disbillDto.DMC_NAME = ""
                disbillDto.DMC_PATIENT = hidptcpatient.Value
                disbillDto.DMC_PRINT = ""
                disbillDto.DMC_PRINTCOPY = ""
                ' DMC_REF and DMC_SLNO both come from hiddmcslno. After saving, that serial is
                ' also kept in hddmcslnoforprint.
                disbillDto.DMC_REF = hiddmcslno.Value
                disbillDto.DMC_SLNO = hiddmcslno.Value
                disbillDto.DMC_TYPE = "D"
                disbillDto.DMC_WESTBILL = ""
                ' DMD_DATE is the server clock at save time.
                disbillDto.DMD_DATE = Date.Now
                Dim admdate As DateTime
                ' Admission and discharge dates are parsed from dd/MM/yyyy text by
                ' _genFun.ConvertToDate into the local variables passed to it.
                _genFun.ConvertToDate(txtadmdate.Value, admdate, "dd/MM/yyyy")
                disbillDto.DMD_FROM = admdate
                Dim discdt As DateTime
                _genFun.ConvertToDate(txtdisdate.Value, discdt, "dd/MM/yyyy")
                ' DMD_UPTO joins the text of the parsed discharge date with the current time of
                ' day. The stored end stamp therefore carries the clock time of the save, not a
                ' time typed on the form.
                disbillDto.DMD_UPTO = discdt & " " & TimeOfDay.ToString("h:mm:ss tt")
                ' The total advance is the patient advance plus the credit advance; for example,
                ' 2000 and 3000 give 5000. The two parts are also kept in their own fields.
                disbillDto.DMN_ADVANCE = Val(txtptpayadv.Value) + Val(txtcradv.Value)
                disbillDto.DMN_ADVANCECH = txtptpayadv.Value
                disbillDto.DMN_ADVANCECR = txtcradv.Value
                disbillDto.DMN_CESSCH = txtvatcess.Value
                disbillDto.DMN_CESSCR = txtvatcess2.Value
                disbillDto.DMN_COPAYDED_CREDIT = ""
                disbillDto.DMN_CREDIT = ""
                disbillDto.DMN_DISCOUNT = Val(MainTOTDSC.Value)
                disbillDto.DMN_EDCESSTAX = ""
                disbillDto.DMN_EDCESSTAXPER = ""
                disbillDto.DMN_EXRATE = ""
                disbillDto.DMN_FINALCESSCR = ""
                disbillDto.DMN_FINALCREDIT = ""
                disbillDto.DMN_FINALPTPAYABLE = txtptpay.Value
                disbillDto.DMN_FINALSALESTAXCR = ""
                disbillDto.DMN_NETAMT = txtnetamount.Value
                disbillDto.DMN_NURSING = ""
                disbillDto.DMN_OTHER = ""
                disbillDto.DMN_PACKAGEADJAMT = ""
                disbillDto.DMN_PACKAGEAMT = ""
                disbillDto.DMN_PART = ""
                disbillDto.DMN_PTPAYABLE = Val(txtnetamount.Value) - Val(txtptpayadv.Value)
                disbillDto.DMN_RECVD = "0"
                disbillDto.DMN_ROOM = ""
                disbillDto.DMN_SALESTAXCH = hidfinalnoninstax.Value
                disbillDto.DMN_SALESTAXCR = hidfinalinstax.Value
                disbillDto.DMN_SERVICE = ""
                disbillDto.DMN_SERVICEAPPAMT = ""
                disbillDto.DMN_SERVICETAX = ""
                disbillDto.DMN_SERVICETAXPER = ""
                disbillDto.DMN_SHEDCESSTAX = ""
                disbillDto.DMN_SHEDCESSTAXPER = ""
                disbillDto.DMN_SURGERY = ""
                disbillDto.DMN_TMPADV = ""
                disbillDto.DMN_VISIT = ""
                disbillDto.DO_CODE = hiddocode.Value
                disbillDto.IP_NO = hidipno.Value.Trim
                disbillDto.MH_CODE = Session("HoCode").ToString()
                disbillDto.PT_NO = txtPatientID.Value
                disbillDto.RPN_TOTCOPAYMENT = ""
                disbillDto.RS_CODE = hidrscode.Value
                disbillDto.US_CODE = Session("UserCode").ToString()
                ' These amount fields are reset to "0.00", replacing several values set just
                ' above. The per-category loop adds onto them with Val(...) + ..., and Val("0.00")
                ' is 0, so each running total starts from zero.
                disbillDto.DMN_ROOM = "0.00"
                disbillDto.DMN_GROSS = "0.00"
                disbillDto.DMN_DISCOUNT = "0.00"
                disbillDto.DMN_OTHER = "0.00"
                disbillDto.DMN_PTPAYABLE = "0.00"
                disbillDto.RPN_TOTCOPAYMENT = "0.00"
                disbillDto.DMN_CESSCH = "0.00"
                disbillDto.DMN_CESSCR = "0.00"
                disbillDto.DMN_SALESTAXCH = "0.00"
                disbillDto.DMN_SALESTAXCR = "0.00"
                disbillDto.DMN_SERVICE = "0.00"
                disbillDto.DMN_NURSING = "0.00"
                disbillDto.DMN_SURGERY = "0.00"
                disbillDto.DMN_VISIT = "0.00"
                disbillDto.DMN_CREDIT = "0.00"
                disbillDto.DMN_FINALCREDIT = "0.00"
                disbillDto.DMN_FINALPTPAYABLE = "0.00"
                disbillDto.DMN_FINALSALESTAXCR = "0.00"
                disbillDto.DMN_FINALCESSCR = "0.00"
                disbillDto.IPC_INSPPROVALCODE = Trim(txtapprcode.Value)
                disbillDto.EC_CODE = hidendtype.Value

                disbillDto.DMN_TAXSPLIT1CH = "0.00"
                disbillDto.DMN_TAXSPLIT2CH = "0.00"
                disbillDto.DMN_TAXSPLIT1CR = "0.00"
                disbillDto.DMN_TAXSPLIT2CR = "0.00"

                ' For staff credit, the employee code from hidStaff replaces the one taken from
                ' hidempcode.
                If chkStaff.Checked = True Then
                    disbillDto.DMC_STAFFCREDIT = "Y"
                    disbillDto.DMC_EMPCODE = hidStaff.Value
                End If


                Dim approxObj As New ApproximateBLL
                Dim objbl As New IpDischargeBillBLL
                Dim rIPRound As String
                Dim ConsultRound As String
                Dim SplBed As String
                Dim SplBedHrs As String
                Dim rgracehr As String
                ' After a session check, room settings are read from GetIPParamDetails, with
                ' defaults for null columns: "Y" for ipc_nextdayrent_inapprox, "N" for
                ' IPC_HALFDAYROOMRENT, "0" for IPN_MINHRFORHALFDAYRENT, and "2" for both
                ' IPN_MINHRFORFULLDAYRENT and IPN_GRACEHOUR.
                _genFun.CheckSession()
                Dim tblip As DataTable
                rIPRound = "N"
                ConsultRound = "N"
                SplBed = "N"
                SplBedHrs = "N"
                rgracehr = "0"
                tblip = New DataTable
                tblip = approxObj.GetIPParamDetails(Session("HoCode").ToString)
                If tblip.Rows.Count > 0 Then
                    rIPRound = IIf(IsDBNull(tblip.Rows(0)("ipc_nextdayrent_inapprox")), "Y", tblip.Rows(0)("ipc_nextdayrent_inapprox"))
                    ConsultRound = IIf(IsDBNull(tblip.Rows(0)("IPC_HALFDAYROOMRENT")), "N", tblip.Rows(0)("IPC_HALFDAYROOMRENT"))
                    SplBed = IIf(IsDBNull(tblip.Rows(0)("IPN_MINHRFORHALFDAYRENT")), "0", tblip.Rows(0)("IPN_MINHRFORHALFDAYRENT"))
                    SplBedHrs = IIf(IsDBNull(tblip.Rows(0)("IPN_MINHRFORFULLDAYRENT")), "2", tblip.Rows(0)("IPN_MINHRFORFULLDAYRENT"))
                    rgracehr = IIf(IsDBNull(tblip.Rows(0)("IPN_GRACEHOUR")), "2", tblip.Rows(0)("IPN_GRACEHOUR"))
                End If
                Dim collectactvity As String
                collectactvity = ""
                Dim insartDT As DataTable
                insartDT = New DataTable
                Dim InspackDTRoom As New DataTable
                Dim Startdate As New DateTime
                Dim Upto As New DateTime
                Dim RDTOBJROOM As New List(Of RoomRentdetlDto)
                Dim RDTOBJOTHR As New List(Of RoomRentdetlDto)
                Dim rmrentTot As Decimal = 0.0
                Dim Rentdays As String = "0"
                Dim rccode As String
                Dim Rentoccupby As String = ""
                Dim DirectRdnamount As Boolean = False
                Dim FOccupDate As String
                Dim FReleaseDate As String
                Dim Foccupby As String
                ' Room tax is worked out only when Include Tax is checked, hidTaxenabled is not
                ' "N" and hidTaxreqd is "Y". Otherwise every tax field on the room details is set
                ' to 0.
                If chkIncludeTax.Checked = True Then
                    If hidTaxenabled.Value <> "N" Then
                        If hidTaxreqd.Value = "Y" Then
                            DirectRdnamount = True
                        End If
                    End If
                End If
                ' Each room row in rptPtRoomSearch becomes one RDTO summary in RDTOBJOTHR. Each
                ' category row returned for that room becomes one RDTOIN detail in RDTOBJROOM, so
                ' the detail list spans all rooms. Both lists go to save_disbill together with the
                ' master.
                If rptPtRoomSearch.Items.Count > 0 Then
                    For roomrow = 0 To rptPtRoomSearch.Items.Count - 1
                        Dim RDTO As New RoomRentdetlDto
                        rmrentTot = 0.0
                        RDTO.minhourtaken = "N"
                        RDTO.dmccancel = Nothing
                        RDTO.drsPackage = Nothing
                        RDTO.dmccacr = cmbtype.SelectedValue
                        RDTO.drsPackage = "N"
                        RDTO.remarks = Nothing
                        RDTO.modifier = Nothing
                        RDTO.actvityid = Nothing
                        RDTO.cptcode = Nothing
                        ' Room serial, package and rate codes come from hidden fields in the
                        ' repeater row. The rate code is also read into rccode for the category
                        ' lookup below.
                        RDTO.rmslno = CType(rptPtRoomSearch.Items(roomrow).FindControl("hidrmslno"), HtmlInputHidden).Value
                        RDTO.pkcode = CType(rptPtRoomSearch.Items(roomrow).FindControl("hidPkCode"), HtmlInputHidden).Value
                        RDTO.rtcode = CType(rptPtRoomSearch.Items(roomrow).FindControl("hfRtCode"), HtmlInputHidden).Value
                        FOccupDate = CType(rptPtRoomSearch.Items(roomrow).FindControl("hfOccupDate"), HtmlInputHidden).Value
                        FReleaseDate = CType(rptPtRoomSearch.Items(roomrow).FindControl("hfReleaseDate"), HtmlInputHidden).Value

                        Dim FromDate As DateTime
                        Dim ToDate As DateTime

                        ' Occupation and release times are parsed with the full dd/MM/yyyy
                        ' hh:mm:ss tt pattern. The detail rows below parse the visible lblOccup
                        ' and lblRelease labels instead.
                        _genFun.ConvertToDate(FOccupDate, FromDate, "dd/MM/yyyy hh:mm:ss tt")
                        _genFun.ConvertToDate(FReleaseDate, ToDate, "dd/MM/yyyy hh:mm:ss tt")

                        RDTO.stdate = FromDate
                        RDTO.enddate = ToDate

                        Dim dischargeDate As DateTime

                        _genFun.ConvertToDate(hidDischarge.Value, dischargeDate, "dd/MM/yyyy hh:mm:ss tt")

                        RDTO.dischargeDate = dischargeDate
                        ' Rentdays is the day count from hfRmDays passed through Val, so empty
                        ' text gives 0. It multiplies each category rate below and decides whether
                        ' a rent value is set.
                        Rentdays = Val(CType(rptPtRoomSearch.Items(roomrow).FindControl("hfRmDays"), HtmlInputHidden).Value)
                        rccode = CType(rptPtRoomSearch.Items(roomrow).FindControl("hfRtCode"), HtmlInputHidden).Value
                        Foccupby = CType(rptPtRoomSearch.Items(roomrow).FindControl("hFoccupBy"), HtmlInputHidden).Value
                        ' Fetches the category-wise rent rows for this room, IP number, rate code
                        ' and occupant. An empty table gives a summary with zero rent and no
                        ' detail rows.
                        insartDT = objdisbil.GetCategoryWiseDetl(RDTO.rmslno, hidipno.Value, rccode, Foccupby, "")
                        If (insartDT.Rows.Count > 0) Then

                            For insrdamnt = 0 To insartDT.Rows.Count - 1
                                Dim RDTOIN As New RoomRentdetlDto()
                                ' Each null column becomes Nothing through IIf. IIf evaluates both
                                ' branches, but reading a DBNull cell does not throw, so this is
                                ' harmless here.
                                RDTOIN.rmslno = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RM_SLNO")), Nothing, insartDT.Rows(insrdamnt)("RM_SLNO"))
                                RDTOIN.ipno = IIf(IsDBNull(insartDT.Rows(insrdamnt)("IP_NO")), Nothing, insartDT.Rows(insrdamnt)("IP_NO"))
                                RDTOIN.mhcode = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RMC_MHCODE")), Nothing, insartDT.Rows(insrdamnt)("RMC_MHCODE"))
                                RDTOIN.bdcode = IIf(IsDBNull(insartDT.Rows(insrdamnt)("BD_CODE")), Nothing, insartDT.Rows(insrdamnt)("BD_CODE"))
                                RDTOIN.rmcoccupby = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RMC_OCCUPBY")), Nothing, insartDT.Rows(insrdamnt)("RMC_OCCUPBY"))
                                Rentoccupby = RDTOIN.rmcoccupby
                                RDTOIN.rentsharetype = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RMC_RENTSHARETYPE")), Nothing, insartDT.Rows(insrdamnt)("RMC_RENTSHARETYPE"))
                                RDTOIN.minhourtaken = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RMC_MINHOURTAKEN")), Nothing, insartDT.Rows(insrdamnt)("RMC_MINHOURTAKEN"))
                                RDTOIN.rpcscheme = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RPC_SCHEME")), Nothing, insartDT.Rows(insrdamnt)("RPC_SCHEME"))
                                RDTOIN.pccode = IIf(IsDBNull(insartDT.Rows(insrdamnt)("PC_CODE")), Nothing, insartDT.Rows(insrdamnt)("PC_CODE"))
                                RDTOIN.pkcode = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RM_PKCODE")), Nothing, insartDT.Rows(insrdamnt)("RM_PKCODE"))
                                RDTOIN.rccode = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RC_CODE")), Nothing, insartDT.Rows(insrdamnt)("RC_CODE"))
                                RDTOIN.rtcode = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RT_CODE")), Nothing, insartDT.Rows(insrdamnt)("RT_CODE"))
                                RDTOIN.dccode = IIf(IsDBNull(insartDT.Rows(insrdamnt)("DC_CODE")), Nothing, insartDT.Rows(insrdamnt)("DC_CODE"))

                                RDTOIN.hospitalamt = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RDN_HOSAMOUNT")), Nothing, insartDT.Rows(insrdamnt)("RDN_HOSAMOUNT"))
                                RDTOIN.hourrate = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RDN_HOURRATE")), Nothing, insartDT.Rows(insrdamnt)("RDN_HOURRATE"))
                                RDTOIN.rdnamount = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RDN_AMOUNT")), Nothing, insartDT.Rows(insrdamnt)("RDN_AMOUNT"))
                                RDTOIN.order = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RDN_ORDER")), Nothing, insartDT.Rows(insrdamnt)("RDN_ORDER"))
                                RDTOIN.discountperc = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RDN_DISCOUNTPER")), Nothing, insartDT.Rows(insrdamnt)("RDN_DISCOUNTPER"))
                                RDTOIN.coperc = IIf(IsDBNull(insartDT.Rows(insrdamnt)("IP_COPAYMENTOER")), Nothing, insartDT.Rows(insrdamnt)("IP_COPAYMENTOER"))
                                RDTOIN.insinfo = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RMC_INSINFO")), Nothing, insartDT.Rows(insrdamnt)("RMC_INSINFO"))

                                ' The summary's hospital and bed codes are overwritten on each
                                ' detail row, as is its occupant, so the last category row for the
                                ' room decides them.
                                RDTO.mhcode = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RMC_MHCODE")), Nothing, insartDT.Rows(insrdamnt)("RMC_MHCODE"))
                                RDTO.bdcode = IIf(IsDBNull(insartDT.Rows(insrdamnt)("BD_CODE")), Nothing, insartDT.Rows(insrdamnt)("BD_CODE"))

                                ' rmrentTot adds up the daily rates of the room's category rows
                                ' without multiplying by days, and it becomes RDTO.rent. Example:
                                ' rates 800 and 200 give 1000 whatever the day count.
                                rmrentTot = rmrentTot + Val(RDTOIN.rdnamount)
                                RDTOIN.Taxcode = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RMC_TAXCODE")), Nothing, insartDT.Rows(insrdamnt)("RMC_TAXCODE"))
                                RDTOIN.Taxper = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RMN_TAXPER")), Nothing, insartDT.Rows(insrdamnt)("RMN_TAXPER"))
                                RDTOIN.Taxsplitper = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RMN_TAXSPLITPER")), Nothing, insartDT.Rows(insrdamnt)("RMN_TAXSPLITPER"))
                                RDTOIN.Taxonnet = IIf(IsDBNull(insartDT.Rows(insrdamnt)("RMC_TAXONNET")), Nothing, insartDT.Rows(insrdamnt)("RMC_TAXONNET"))

                                Dim Taxper As Double = Val(RDTOIN.Taxper)
                                Dim Taxsplit As Double = Val(RDTOIN.Taxsplitper)
                                Dim Taxsplit1 As Decimal = 0.0
                                Dim Taxsplit2 As Decimal = 0.0
                                Dim Taxsplit1ch As Decimal = 0.0
                                Dim Taxsplit2ch As Decimal = 0.0
                                Dim Taxsplit1cr As Decimal = 0.0
                                Dim Taxsplit2cr As Decimal = 0.0

                                ' Gross is days times the category's daily rate; for example, 3
                                ' days at 800 give 2400.
                                Dim grossamnt As Double = Val(Rentdays) * Val(RDTOIN.rdnamount)
                                Dim disamt As Double
                                Dim copayamt As Double
                                Dim netamt As Double
                                ' ''''''''''''''''''discount and copayment calculation
                                If hidinslno.Value <> "" Then 'insured
                                    ' hfcopabased sets the order of discount and copayment for
                                    ' insured patients. Take gross 2000, discount 10% and copay
                                    ' 20%. "G" gives a discount of 200, copay 400 and net 1800.
                                    ' "N" takes the copay from the net, giving 360. "D" takes the
                                    ' copay first (400) and discounts the rest, giving a discount
                                    ' of 160 and net 1840.
                                    If hfcopabased.Value = "G" Then 'gross
                                        disamt = grossamnt * Val(RDTOIN.discountperc) / 100
                                        copayamt = grossamnt * Val(RDTOIN.coperc) / 100
                                        netamt = grossamnt - disamt
                                    ElseIf hfcopabased.Value = "N" Then  'net
                                        disamt = grossamnt * Val(RDTOIN.discountperc) / 100
                                        netamt = grossamnt - disamt
                                        copayamt = netamt * Val(RDTOIN.coperc) / 100
                                    ElseIf hfcopabased.Value = "D" Then  'net after discount
                                        copayamt = grossamnt * Val(RDTOIN.coperc) / 100
                                        disamt = (grossamnt - copayamt) * Val(RDTOIN.discountperc) / 100
                                        netamt = grossamnt - disamt
                                    End If
                                Else 'non insured
                                    ' Uninsured rows use the gross-based formula, the same as "G".
                                    disamt = grossamnt * Val(RDTOIN.discountperc) / 100
                                    copayamt = grossamnt * Val(RDTOIN.coperc) / 100
                                    netamt = grossamnt - disamt
                                End If
                                If DirectRdnamount = True Then
                                    Dim taxonamount As Double
                                    Dim Tottax As Double
                                    Dim Tottaxch As Double
                                    Dim Tottaxcr As Double
                                    ' Tax is charged on gross when hidTaxbasedon is "G", and
                                    ' otherwise on the net after discount.
                                    If hidTaxbasedon.Value = "G" Then
                                        taxonamount = grossamnt
                                    Else
                                        taxonamount = netamt
                                    End If
                                    ' FormatNumber with TriState.False as the group-digits
                                    ' argument gives text without thousands separators, so the
                                    ' text converts back into the Double. decimalcount sets the
                                    ' number of places.
                                    Tottax = FormatNumber(taxonamount * Taxper / 100, decimalcount, , , TriState.False)
                                    ' For "V" the tax is only rounded. Otherwise, after rounding,
                                    ' an odd fractional part is raised by one unit in the last
                                    ' place. With two decimals, 12.35 has the digits 35, which is
                                    ' odd, so the tax becomes 12.36, while 12.34 stays as it is.
                                    ' Only decimal counts of 2 and 3 get this adjustment.
                                    If hidTaxenabled.Value = "V" Then
                                        Tottax = Math.Round(Tottax, decimalcount)
                                    Else
                                        Tottax = Math.Round(Tottax, decimalcount)
                                        Dim Taxstr As String = FormatNumber(Tottax, decimalcount, , , TriState.False)
                                        Dim comInvert As Integer = InStr(Taxstr, ".")
                                        If comInvert > 0 Then
                                            Dim strch As String = Mid(Taxstr, comInvert + 1)
                                            If Len(strch) > 1 Then
                                                If Val(strch) Mod 2 <> 0 Then
                                                    If decimalcount = 2 Then
                                                        Tottax = Tottax + 0.01
                                                    ElseIf decimalcount = 3 Then
                                                        Tottax = Tottax + 0.001
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' First split of the tax between the patient (ch) and credit
                                    ' (cr). Under a scheme ("Y") the patient bears the copay
                                    ' percentage; otherwise the patient bears all of it. These
                                    ' values are worked out again, with rounding, further down.
                                    If RDTOIN.rpcscheme = "Y" Then
                                        Tottaxch = FormatNumber(Tottax * Val(RDTOIN.coperc) / 100, decimalcount, , , TriState.False)
                                        Tottaxcr = FormatNumber(Tottax - Tottaxch, decimalcount, , , TriState.False)
                                    Else
                                        Tottaxch = FormatNumber(Tottax, decimalcount, , , TriState.False)
                                        Tottaxcr = 0.0
                                    End If
                                    ' The tax is split into two parts only when hidTaxenabled is
                                    ' "Y" and a split percentage is set. For example, a tax of 100
                                    ' with a split of 60 gives 60 and 40.
                                    If hidTaxenabled.Value = "Y" Then
                                        If (Taxsplit > 0) Then
                                            Taxsplit1 = Tottax * Taxsplit / 100
                                            Taxsplit2 = Tottax - Taxsplit1
                                        End If
                                    Else
                                        Taxsplit1 = 0.0
                                        Taxsplit2 = 0.0
                                    End If
                                    ' Under a scheme, each part is divided by the copay
                                    ' percentage: the patient share is rounded and the remainder
                                    ' goes to credit. Example: a split part of 60 at 20% copay
                                    ' gives 12 to the patient and 48 to credit, and a total tax of
                                    ' 100 gives 20 and 80.
                                    If RDTOIN.rpcscheme = "Y" Then
                                        Taxsplit1ch = Taxsplit1 * Val(RDTOIN.coperc) / 100
                                        Taxsplit1ch = Math.Round(Taxsplit1ch, decimalcount)
                                        Taxsplit1cr = Taxsplit1 - Taxsplit1ch
                                        Taxsplit2ch = Taxsplit2 * Val(RDTOIN.coperc) / 100
                                        Taxsplit2ch = Math.Round(Taxsplit2ch, decimalcount)
                                        Taxsplit2cr = Taxsplit2 - Taxsplit2ch
                                        Tottaxch = Tottax * Val(RDTOIN.coperc) / 100
                                        Tottaxch = Math.Round(Tottaxch, decimalcount)
                                        Tottaxcr = Tottax - Tottaxch
                                    Else
                                        Tottaxch = Tottax
                                        Tottaxcr = FormatNumber(0, -1, , , TriState.False)
                                        Taxsplit1ch = Taxsplit1
                                        Taxsplit2ch = Taxsplit2
                                        Taxsplit1cr = 0.0
                                        Taxsplit2cr = 0.0
                                    End If
                                    RDTOIN.Tottax = FormatNumber(Tottax, decimalcount, , , TriState.False)
                                    RDTOIN.Tottaxch = FormatNumber(Tottaxch, decimalcount, , , TriState.False)
                                    RDTOIN.Tottaxcr = FormatNumber(Tottaxcr, decimalcount, , , TriState.False)
                                    ' Taxsplitper changes from a share of the tax into a rate on
                                    ' the amount. For example, a tax of 18% with a split of 50
                                    ' becomes 9.
                                    RDTOIN.Taxsplitper = Val(RDTOIN.Taxper) * RDTOIN.Taxsplitper / 100
                                    RDTOIN.Taxsplit1 = FormatNumber(Taxsplit1, decimalcount, , , TriState.False)
                                    RDTOIN.Taxsplit2 = FormatNumber(Taxsplit2, decimalcount, , , TriState.False)
                                    RDTOIN.Taxsplit1ch = FormatNumber(Taxsplit1ch, decimalcount, , , TriState.False)
                                    RDTOIN.Taxsplit2ch = FormatNumber(Taxsplit2ch, decimalcount, , , TriState.False)
                                    RDTOIN.Taxsplit1cr = FormatNumber(Taxsplit1cr, decimalcount, , , TriState.False)
                                    RDTOIN.Taxsplit2cr = FormatNumber(Taxsplit2cr, decimalcount, , , TriState.False)
                                Else
                                    ' Without direct tax, every tax field is zero and the detail
                                    ' carries only amounts.
                                    RDTOIN.Tottax = 0
                                    RDTOIN.Tottaxch = 0
                                    RDTOIN.Tottaxcr = 0
                                    RDTOIN.Taxsplitper = 0
                                    RDTOIN.Taxsplit1 = 0
                                    RDTOIN.Taxsplit2 = 0
                                    RDTOIN.Taxsplit1ch = 0
                                    RDTOIN.Taxsplit2ch = 0
                                    RDTOIN.Taxsplit1cr = 0
                                    RDTOIN.Taxsplit2cr = 0
                                End If

                                RDTOIN.copayamt = copayamt
                                RDTOIN.disamt = disamt
                                RDTOIN.netamt = netamt
                                RDTOIN.docshperc = Nothing
                                RDTOIN.days = Rentdays
                                RDTOIN.remarks = Nothing
                                RDTOIN.cptcode = Nothing
                                RDTOIN.actvityid = Nothing
                                RDTOIN.modifier = Nothing
                                RDTOIN.dmccancel = Nothing
                                RDTOIN.drsPackage = Nothing
                                RDTOIN.drsPackage = Nothing

                                ' Detail dates come from the visible labels, while the summary
                                ' dates came from hidden fields. Startdate and Upto are reused
                                ' across rows and rooms, and each parse overwrites them.
                                Dim rDateOccupiedFr As String = CType(rptPtRoomSearch.Items(roomrow).FindControl("lblOccup"), Label).Text
                                Dim rDateOccupiedTo As String = CType(rptPtRoomSearch.Items(roomrow).FindControl("lblRelease"), Label).Text
                                _genFun.ConvertToDate(rDateOccupiedFr, Startdate, "dd/MM/yyyy hh:mm:ss tt")
                                _genFun.ConvertToDate(rDateOccupiedTo, Upto, "dd/MM/yyyy hh:mm:ss tt")
                                RDTOIN.stdate = Startdate
                                RDTOIN.enddate = Upto

                                _genFun.ConvertToDate(hidDischarge.Value, dischargeDate, "dd/MM/yyyy hh:mm:ss tt")
                                RDTOIN.dischargeDate = dischargeDate
                                RDTO.dischargeDate = dischargeDate
                                ' Rent is the raw RDN_AMOUNT only when the room has a positive day
                                ' count; otherwise it is 0.
                                If Val(Rentdays) > 0 Then
                                    RDTOIN.rent = insartDT.Rows(insrdamnt)("RDN_AMOUNT")
                                Else
                                    RDTOIN.rent = 0
                                End If
                                RDTOIN.nursdays = Rentdays
                                RDTOIN.nursamt = "0"
                                RDTO.rmcoccupby = Rentoccupby
                                RDTOBJROOM.Add(RDTOIN)
                            Next
                        End If
                        ' After the category rows, the summary takes the summed rate and the
                        ' room's day count, and its nursing amount is fixed at "0".
                        RDTO.rent = rmrentTot
                        RDTO.nursdays = Rentdays
                        RDTO.nursamt = "0"
                        RDTO.docshperc = Nothing
                        RDTO.nursdays = Rentdays
                        RDTO.drndays = Rentdays
                        RDTO.nursamt = "0"
                        RDTOBJOTHR.Add(RDTO)
                    Next
                End If

                ' firstdt is the category table kept in ViewState from an earlier post. Without it
                ' there is nothing to bill, so the save stops.
                firstdt = CType(Me.ViewState("firstdt"), DataTable)
                If Me.ViewState("firstdt") Is Nothing Then
                    _genFun.RunScript(Me, "ShowError('Warning','No data for save');", False)
                    _genFun.RunScript(Me, "$('#divLoading').css('display', 'none');", False)
                    Exit Sub
                End If

                Dim categorytype As DataTable
                ' ToTable with distinct set to True keeps one row per CategoryCode and Pkcode
                ' pair, and each pair yields one detail record. A category billed both inside and
                ' outside a package therefore gives two detail rows.
                categorytype = firstdt.DefaultView.ToTable(True, "CategoryCode", "Pkcode")
                For D = 0 To categorytype.Rows.Count - 1
                    Dim billDTLobj As DischargebilldetlDto = New DischargebilldetlDto
                    Dim BILL As Decimal = 0.0
                    Dim PharmacyDisAmnt As Decimal = 0.0
                    Dim Phsyiciancnt As Decimal = 0.0
                    Dim PHY As Decimal = 0.0
                    Dim disAmntsp As Decimal = 0.0
                    Dim DISTOT2 As Decimal = 0.0
                    Dim DISTOT As Decimal = 0.0
                    Dim INCESS As Decimal = 0.0
                    Dim NINTAX As Decimal = 0.0
                    Dim Split1ch As Decimal = 0.0
                    Dim Split2ch As Decimal = 0.0
                    Dim Split1cr As Decimal = 0.0
                    Dim Split2cr As Decimal = 0.0
                    Dim Room As Decimal = 0.0
                    Dim retdiscroomamnt As Decimal = 0.0
                    Dim SERVAMNT As Decimal = 0.0
                    Dim retdiscservamnt As Decimal = 0.0
                    Dim SUG As Decimal = 0.0
                    Dim pkgamnt As Decimal = 0.0
                    Dim ADJAMNT As Decimal = 0.0
                    Dim DISAPT As Decimal = 0.0
                    Dim physviscnt As Decimal = 0.0
                    Dim visitdisamnt As Decimal = 0.0
                    Dim PAS As Decimal = 0.0
                    Dim DISAMNT As Decimal = 0.0
                    Dim grossAPT As Decimal = 0.0
                    Dim DICEV As Decimal = 0.0
                    Dim TOTAMNT As Decimal = 0.0
                    Dim copaytotal As Decimal = 0.0
                    Dim catecode As String = ""
                    Dim categNm As String = ""
                    Dim DISCOUNT As Decimal = 0.0
                    Dim retdiscamnt As Decimal = 0.0
                    Dim retgrossamnt As Decimal = 0.0
                    Dim Noninsuredtotal As Decimal = 0.0
                    Dim ptpaytotal As Decimal = 0.0
                    Dim copaytotal2 As Decimal = 0.0
                    ' Every firstdt row matching the current pair is summed, so the whole table is
                    ' scanned once per pair. rictype sends the row's gross, discount, tax and
                    ' split amounts into the bucket for its kind of charge.
                    For i = 0 To firstdt.Rows.Count - 1
                        If firstdt.Rows(i)("CategoryCode").ToString = categorytype.Rows(D)("CategoryCode").ToString AndAlso firstdt.Rows(i)("Pkcode").ToString = categorytype.Rows(D)("Pkcode").ToString Then

                            ' These four totals take every matching row whatever its rictype,
                            ' including PKG rows. copaytotal2 sums Instax and later becomes
                            ' DSN_COPAYTAXCH.
                            grossAPT = grossAPT + Val(firstdt.Rows(i)("Grossamnt").ToString())
                            DICEV = DICEV + Val(firstdt.Rows(i)("discount").ToString())
                            TOTAMNT = TOTAMNT + Val(firstdt.Rows(i)("netamnt").ToString())
                            copaytotal2 = copaytotal2 + Val(firstdt.Rows(i)("Instax").ToString())

                            ' The category name and code are read from each matching row, so the
                            ' last row's values are kept.
                            catecode = firstdt.Rows(i)("Category").ToString
                            categNm = firstdt.Rows(i)("CategoryCode").ToString
                            If firstdt.Rows(i)("rictype").ToString = "ROM" Then
                                Room = Room + Val(firstdt.Rows(i)("Grossamnt").ToString())
                                retdiscroomamnt = retdiscroomamnt + Val(firstdt.Rows(i)("discount").ToString())
                                DISCOUNT = DISCOUNT + Val(firstdt.Rows(i)("discount").ToString())
                                DISTOT = DISTOT + Val(firstdt.Rows(i)("ptpayTax").ToString())
                                DISTOT2 = DISTOT2 + Val(firstdt.Rows(i)("creditamtTax").ToString())
                                Split1ch = Split1ch + Val(firstdt.Rows(i)("Split1ch").ToString())
                                Split2ch = Split2ch + Val(firstdt.Rows(i)("Split2ch").ToString())
                                Split1cr = Split1cr + Val(firstdt.Rows(i)("Split1cr").ToString())
                                Split2cr = Split2cr + Val(firstdt.Rows(i)("Split2cr").ToString())
                            ElseIf firstdt.Rows(i)("rictype").ToString = "SVR" Then
                                SERVAMNT = SERVAMNT + Val(firstdt.Rows(i)("Grossamnt").ToString())
                                retdiscservamnt = retdiscservamnt + Val(firstdt.Rows(i)("discount").ToString())
                                DISCOUNT = DISCOUNT + Val(firstdt.Rows(i)("discount").ToString())
                                DISTOT = DISTOT + Val(firstdt.Rows(i)("ptpayTax").ToString())
                                DISTOT2 = DISTOT2 + Val(firstdt.Rows(i)("creditamtTax").ToString())
                                Split1ch = Split1ch + Val(firstdt.Rows(i)("Split1ch").ToString())
                                Split2ch = Split2ch + Val(firstdt.Rows(i)("Split2ch").ToString())
                                Split1cr = Split1cr + Val(firstdt.Rows(i)("Split1cr").ToString())
                                Split2cr = Split2cr + Val(firstdt.Rows(i)("Split2cr").ToString())
                            ElseIf firstdt.Rows(i)("rictype").ToString = "IPV" Then
                                physviscnt = physviscnt + Val(firstdt.Rows(i)("Grossamnt").ToString())
                                visitdisamnt = visitdisamnt + Val(firstdt.Rows(i)("discount").ToString())
                                DISCOUNT = DISCOUNT + Val(firstdt.Rows(i)("discount").ToString())
                                DISTOT = DISTOT + Val(firstdt.Rows(i)("ptpayTax").ToString())
                                DISTOT2 = DISTOT2 + Val(firstdt.Rows(i)("creditamtTax").ToString())
                                Split1ch = Split1ch + Val(firstdt.Rows(i)("Split1ch").ToString())
                                Split2ch = Split2ch + Val(firstdt.Rows(i)("Split2ch").ToString())
                                Split1cr = Split1cr + Val(firstdt.Rows(i)("Split1cr").ToString())
                                Split2cr = Split2cr + Val(firstdt.Rows(i)("Split2cr").ToString())
                            ElseIf firstdt.Rows(i)("rictype").ToString = "PAS" Then
                                PAS = PAS + Val(firstdt.Rows(i)("Grossamnt").ToString())
                                DISAMNT = DISAMNT + Val(firstdt.Rows(i)("discount").ToString())
                                DISCOUNT = DISCOUNT + Val(firstdt.Rows(i)("discount").ToString())
                                DISTOT = DISTOT + Val(firstdt.Rows(i)("ptpayTax").ToString())
                                DISTOT2 = DISTOT2 + Val(firstdt.Rows(i)("creditamtTax").ToString())
                                Split1ch = Split1ch + Val(firstdt.Rows(i)("Split1ch").ToString())
                                Split2ch = Split2ch + Val(firstdt.Rows(i)("Split2ch").ToString())
                                Split1cr = Split1cr + Val(firstdt.Rows(i)("Split1cr").ToString())
                                Split2cr = Split2cr + Val(firstdt.Rows(i)("Split2cr").ToString())
                            ElseIf firstdt.Rows(i)("rictype").ToString = "BIL" Then
                                ' For BIL and PHY rows, retamnt is taken off gross before adding;
                                ' for example, a gross of 1500 with 200 in retamnt adds 1300.
                                BILL = BILL + (Val(firstdt.Rows(i)("Grossamnt").ToString()) - Val(firstdt.Rows(i)("retamnt").ToString()))
                                PharmacyDisAmnt = PharmacyDisAmnt + Val(firstdt.Rows(i)("discount").ToString())
                                DISCOUNT = DISCOUNT + Val(firstdt.Rows(i)("discount").ToString())
                                DISTOT = DISTOT + Val(firstdt.Rows(i)("ptpayTax").ToString())
                                DISTOT2 = DISTOT2 + Val(firstdt.Rows(i)("creditamtTax").ToString())
                                Split1ch = Split1ch + Val(firstdt.Rows(i)("Split1ch").ToString())
                                Split2ch = Split2ch + Val(firstdt.Rows(i)("Split2ch").ToString())
                                Split1cr = Split1cr + Val(firstdt.Rows(i)("Split1cr").ToString())
                                Split2cr = Split2cr + Val(firstdt.Rows(i)("Split2cr").ToString())
                            ElseIf firstdt.Rows(i)("rictype").ToString = "PHY" Then
                                ' PHY rows keep their cess apart. Non-insured and insured cess go
                                ' into NINTAX and INCESS and are subtracted from the patient and
                                ' credit tax totals, while ptpayTax and creditamtTax are added as
                                ' for other kinds. Example: ptpayTax 50 with Noninscess 5 adds 45
                                ' to DISTOT.
                                PHY = PHY + (Val(firstdt.Rows(i)("Grossamnt").ToString()) - Val(firstdt.Rows(i)("retamnt").ToString()))
                                disAmntsp = disAmntsp + Val(firstdt.Rows(i)("discount").ToString())
                                NINTAX = NINTAX + Val(firstdt.Rows(i)("Noninscess").ToString())
                                INCESS = INCESS + Val(firstdt.Rows(i)("Inscess").ToString())
                                DISTOT = (DISTOT - Val(firstdt.Rows(i)("Noninscess").ToString())) + Val(firstdt.Rows(i)("ptpayTax").ToString())
                                DISTOT2 = (DISTOT2 - Val(firstdt.Rows(i)("Inscess").ToString())) + Val(firstdt.Rows(i)("creditamtTax").ToString())
                                DISCOUNT = DISCOUNT + Val(firstdt.Rows(i)("discount").ToString())
                                Split1ch = Split1ch + Val(firstdt.Rows(i)("Split1ch").ToString())
                                Split2ch = Split2ch + Val(firstdt.Rows(i)("Split2ch").ToString())
                                Split1cr = Split1cr + Val(firstdt.Rows(i)("Split1cr").ToString())
                                Split2cr = Split2cr + Val(firstdt.Rows(i)("Split2cr").ToString())
                            ElseIf firstdt.Rows(i)("rictype").ToString = "SUG" Then
                                SUG = SUG + Val(firstdt.Rows(i)("Grossamnt").ToString())
                                DISAPT = DISAPT + Val(firstdt.Rows(i)("discount").ToString())
                                DISCOUNT = DISCOUNT + Val(firstdt.Rows(i)("discount").ToString())
                                DISTOT = DISTOT + Val(firstdt.Rows(i)("ptpayTax").ToString())
                                DISTOT2 = DISTOT2 + Val(firstdt.Rows(i)("creditamtTax").ToString())
                                Split1ch = Split1ch + Val(firstdt.Rows(i)("Split1ch").ToString())
                                Split2ch = Split2ch + Val(firstdt.Rows(i)("Split2ch").ToString())
                                Split1cr = Split1cr + Val(firstdt.Rows(i)("Split1cr").ToString())
                                Split2cr = Split2cr + Val(firstdt.Rows(i)("Split2cr").ToString())
                            ElseIf firstdt.Rows(i)("rictype").ToString = "PKG" Then
                                ' PKG rows add only to the package amount and the adjustment; none
                                ' of their tax or discount goes into the bucket totals.
                                pkgamnt = pkgamnt + Val(firstdt.Rows(i)("Grossamnt").ToString())
                                ADJAMNT = ADJAMNT + Val(firstdt.Rows(i)("PkgAdjAmt").ToString())
                            End If
                            ' Non-insured, patient-payable and copayment totals take every
                            ' matching row, and null cells count as 0. Patient payable leaves out
                            ' its own tax; for example, ptpay 1180 with ptpaytax 180 adds 1000.
                            Noninsuredtotal = Noninsuredtotal + Val(IIf(IsDBNull(firstdt.Rows(i)("Noninsured")), 0, firstdt.Rows(i)("Noninsured").ToString()))
                            ptpaytotal = ptpaytotal + (Val(IIf(IsDBNull(firstdt.Rows(i)("ptpay")), 0, firstdt.Rows(i)("ptpay").ToString())) - Val(IIf(IsDBNull(firstdt.Rows(i)("ptpaytax")), 0, firstdt.Rows(i)("ptpaytax").ToString())))
                            copaytotal = copaytotal + Val(IIf(IsDBNull(firstdt.Rows(i)("RIN_COPAYMENT")), 0, firstdt.Rows(i)("RIN_COPAYMENT").ToString()))
                        End If
                    Next
                    billDTLobj.DM_NO = disbillDto.DM_NO
                    billDTLobj.DMC_CACR = cmbtype.SelectedValue
                    billDTLobj.DMC_SLNO = hiddmcslno.Value
                    billDTLobj.DMD_DATE = System.DateTime.Now
                    billDTLobj.DSC_CANCEL = ""
                    billDTLobj.DSC_DESC = txtremarks.Value.Replace("'", "''")
                    billDTLobj.DSC_MHCODE = Session("HoCode").ToString()
                    billDTLobj.DSC_PATIENT = hidptcpatient.Value
                    billDTLobj.DSN_DISCOUNT = DISCOUNT - retdiscamnt
                    billDTLobj.DSN_DSPER = ""
                    ' Where tax lands on the detail depends on insurance and type. Insured credit
                    ' bills (with an inslno or scheme code) keep patient and credit tax apart.
                    ' Uninsured credit moves both into the credit fields, type "C" moves both into
                    ' the patient fields, and any other type keeps them apart. Example: cess 5 and
                    ' 3 with tax 40 and 10 give 8 and 50 on the credit side for uninsured "R", and
                    ' on the patient side for "C".
                    If (hidinslno.Value <> "" Or hidsccode.Value <> "") And disbillDto.DMC_CACR = "R" Then
                        billDTLobj.DSN_INSCESS = INCESS
                        billDTLobj.DSN_INSSALETAX = DISTOT2
                        billDTLobj.DSN_NONINSCESS = NINTAX
                        billDTLobj.DSN_NONINSSALETAX = DISTOT
                        ''''''taxsplitup

                        billDTLobj.DSN_TAXSPLIT1CH = Split1ch
                        billDTLobj.DSN_TAXSPLIT2CH = Split2ch
                        billDTLobj.DSN_TAXSPLIT1CR = Split1cr
                        billDTLobj.DSN_TAXSPLIT2CR = Split2cr
                    Else
                        If disbillDto.DMC_CACR = "R" Then
                            billDTLobj.DSN_INSCESS = INCESS + NINTAX
                            billDTLobj.DSN_INSSALETAX = DISTOT2 + DISTOT
                            billDTLobj.DSN_NONINSCESS = 0
                            billDTLobj.DSN_NONINSSALETAX = 0

                            ''''''taxsplitup

                            billDTLobj.DSN_TAXSPLIT1CH = 0
                            billDTLobj.DSN_TAXSPLIT2CH = 0
                            billDTLobj.DSN_TAXSPLIT1CR = Split1cr + Split1ch
                            billDTLobj.DSN_TAXSPLIT2CR = Split2cr + Split2ch
                        ElseIf disbillDto.DMC_CACR = "C" Then
                            billDTLobj.DSN_INSCESS = 0
                            billDTLobj.DSN_INSSALETAX = 0
                            billDTLobj.DSN_NONINSCESS = INCESS + NINTAX
                            billDTLobj.DSN_NONINSSALETAX = DISTOT2 + DISTOT

                            '''''''taxsplitup
                            billDTLobj.DSN_TAXSPLIT1CH = Split1cr + Split1ch
                            billDTLobj.DSN_TAXSPLIT2CH = Split2cr + Split2ch
                            billDTLobj.DSN_TAXSPLIT1CR = 0
                            billDTLobj.DSN_TAXSPLIT2CR = 0

                        Else
                            billDTLobj.DSN_INSCESS = INCESS
                            billDTLobj.DSN_INSSALETAX = DISTOT2
                            billDTLobj.DSN_NONINSCESS = NINTAX
                            billDTLobj.DSN_NONINSSALETAX = DISTOT
                            ''''''taxsplitup

                            billDTLobj.DSN_TAXSPLIT1CH = Split1ch
                            billDTLobj.DSN_TAXSPLIT2CH = Split2ch
                            billDTLobj.DSN_TAXSPLIT1CR = Split1cr
                            billDTLobj.DSN_TAXSPLIT2CR = Split2cr
                        End If

                    End If
                    billDTLobj.DSN_COPAYTAXCH = copaytotal2
                    ' DSN_OTHER is the sum of the BIL, PHY and PAS bucket totals.
                    billDTLobj.DSN_OTHER = BILL + PHY + PAS
                    billDTLobj.DSN_PACKAGEAMT = pkgamnt
                    ' A category with package charges stores its Pkcode as PC_CODE and its
                    ' CategoryCode as PK_CODE. The adjustment is the package amount less
                    ' GetPackageAmount for that code; for example, 6000 charged against 5000 gives
                    ' 1000. hidpkcode and the master PK_CODE keep the last packaged category.
                    If pkgamnt > 0 Then
                        hidpkcode.Value = categorytype.Rows(D)("CategoryCode").ToString
                        billDTLobj.PC_CODE = categorytype.Rows(D)("Pkcode").ToString()
                        billDTLobj.PK_CODE = categorytype.Rows(D)("CategoryCode").ToString()
                        disbillDto.PK_CODE = hidpkcode.Value
                        billDTLobj.PK_STATUS = "Y"
                        billDTLobj.DSN_PACKAGEADJAMT = pkgamnt - GetPackageAmount(billDTLobj.PK_CODE)
                        If (Pkexceeds <> "") Then
                            ' The reason is attached when the category code appears in the quoted
                            ' exceeds list. The test is a plain substring search on that text.
                            If (Pkexceeds.Contains(categorytype.Rows(D)("CategoryCode").ToString())) Then
                                billDTLobj.PK_REMARKS = hidPackReason.Value
                            End If
                        End If
                    Else
                        ' Rows without package charges carry the CategoryCode as PC_CODE, with
                        ' PK_STATUS "N".
                        billDTLobj.PC_CODE = categorytype.Rows(D)("CategoryCode").ToString()
                        billDTLobj.PK_STATUS = "N"
                    End If

                    billDTLobj.DSN_RETDIS = retdiscamnt
                    billDTLobj.DSN_RETGROSS = retgrossamnt
                    billDTLobj.DSN_SERVICEAPPAMT = ""
                    billDTLobj.DSN_NURSING = Phsyiciancnt
                    billDTLobj.DSN_ROOM = Room
                    billDTLobj.DSN_SERVICE = SERVAMNT
                    billDTLobj.DSN_SURGERY = SUG
                    billDTLobj.DSN_VISIT = physviscnt
                    billDTLobj.RPN_COPAYMENT = copaytotal
                    billDTLobj.DSN_NOTINSURED = Noninsuredtotal
                    billDTLobj.DSN_PTPAYABLE = ptpaytotal
                    billDTLobj.DSN_TOTTAX = DISTOT + DISTOT2
                    ' Each detail is added to the master's list, and its amounts go onto the
                    ' master's running totals, which were reset to "0.00" earlier. Gross sums
                    ' every bucket, packages included.
                    disbillDto.disbilldetlist.Add(billDTLobj)
                    disbillDto.DMN_ROOM = Val(disbillDto.DMN_ROOM) + Val(billDTLobj.DSN_ROOM)
                    disbillDto.DMN_GROSS = Val(disbillDto.DMN_GROSS) + BILL + PHY + PAS + Phsyiciancnt + Room + SERVAMNT + SUG + physviscnt + pkgamnt
                    disbillDto.DMN_DISCOUNT = Val(disbillDto.DMN_DISCOUNT) + (DISCOUNT - retdiscamnt)
                    disbillDto.DMN_OTHER = Val(disbillDto.DMN_OTHER) + (BILL + PHY + PAS)
                    ' Patient payable comes from form totals, not from this category, so each pass
                    ' writes the same value. Multi-credit with type "U" gives 0, and with top-up
                    ' insurance the copayment is left out. Example: non-insured 1200, copay 300
                    ' and advance 500 give 1000, or 700 with top-up.
                    If (hidAllowMultiCredit.Value = "Y" And cmbtype.SelectedValue = "U") Then
                        disbillDto.DMN_PTPAYABLE = 0
                    Else
                        If hidTopInsslno.Value <> "" Then
                            disbillDto.DMN_PTPAYABLE = Math.Round(Val(txtnoninsured.Value) - Val(txtptpayadv.Value), netDecimalLimit)
                        Else
                            disbillDto.DMN_PTPAYABLE = Math.Round(Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) - Val(txtptpayadv.Value), netDecimalLimit)
                        End If
                    End If
                    disbillDto.RPN_TOTCOPAYMENT = Val(disbillDto.RPN_TOTCOPAYMENT) + Val(billDTLobj.RPN_COPAYMENT)
                    ' Master tax totals follow the same placement rule as the detail. In the
                    ' uninsured-credit and "C" branches, the other side is set to 0 on each pass,
                    ' so it stays 0 for the whole bill.
                    If (hidinslno.Value <> "" Or hidsccode.Value <> "") And disbillDto.DMC_CACR = "R" Then
                        disbillDto.DMN_CESSCH = Val(disbillDto.DMN_CESSCH) + Val(billDTLobj.DSN_NONINSCESS)
                        disbillDto.DMN_CESSCR = Val(disbillDto.DMN_CESSCR) + Val(billDTLobj.DSN_INSCESS)
                        disbillDto.DMN_SALESTAXCH = Val(disbillDto.DMN_SALESTAXCH) + Val(billDTLobj.DSN_NONINSSALETAX)
                        disbillDto.DMN_SALESTAXCR = Val(disbillDto.DMN_SALESTAXCR) + Val(billDTLobj.DSN_INSSALETAX)
                        ''''''taxsplitup
                        disbillDto.DMN_TAXSPLIT1CH = Val(disbillDto.DMN_TAXSPLIT1CH) + Val(billDTLobj.DSN_TAXSPLIT1CH)
                        disbillDto.DMN_TAXSPLIT2CH = Val(disbillDto.DMN_TAXSPLIT2CH) + Val(billDTLobj.DSN_TAXSPLIT2CH)
                        disbillDto.DMN_TAXSPLIT1CR = Val(disbillDto.DMN_TAXSPLIT1CR) + Val(billDTLobj.DSN_TAXSPLIT1CR)
                        disbillDto.DMN_TAXSPLIT2CR = Val(disbillDto.DMN_TAXSPLIT2CR) + Val(billDTLobj.DSN_TAXSPLIT2CR)
                    Else
                        If disbillDto.DMC_CACR = "R" Then
                            disbillDto.DMN_CESSCH = 0
                            disbillDto.DMN_CESSCR = Val(disbillDto.DMN_CESSCR) + Val(billDTLobj.DSN_NONINSCESS) + Val(billDTLobj.DSN_INSCESS)
                            disbillDto.DMN_SALESTAXCH = 0
                            disbillDto.DMN_SALESTAXCR = Val(disbillDto.DMN_SALESTAXCR) + Val(billDTLobj.DSN_NONINSSALETAX) + Val(billDTLobj.DSN_INSSALETAX)
                            ''''''taxsplitup
                            disbillDto.DMN_TAXSPLIT1CH = 0
                            disbillDto.DMN_TAXSPLIT2CH = 0
                            disbillDto.DMN_TAXSPLIT1CR = Val(disbillDto.DMN_TAXSPLIT1CR) + Val(billDTLobj.DSN_TAXSPLIT1CR) + Val(billDTLobj.DSN_TAXSPLIT1CH)
                            disbillDto.DMN_TAXSPLIT2CR = Val(disbillDto.DMN_TAXSPLIT2CR) + Val(billDTLobj.DSN_TAXSPLIT2CR) + Val(billDTLobj.DSN_TAXSPLIT2CH)
                        ElseIf disbillDto.DMC_CACR = "C" Then
                            disbillDto.DMN_CESSCH = Val(disbillDto.DMN_CESSCH) + Val(billDTLobj.DSN_NONINSCESS) + Val(billDTLobj.DSN_INSCESS)
                            disbillDto.DMN_CESSCR = 0
                            disbillDto.DMN_SALESTAXCH = Val(disbillDto.DMN_SALESTAXCH) + Val(billDTLobj.DSN_NONINSSALETAX) + Val(billDTLobj.DSN_INSSALETAX)
                            disbillDto.DMN_SALESTAXCR = 0
                            ''''''taxsplitup
                            disbillDto.DMN_TAXSPLIT1CH = Val(disbillDto.DMN_TAXSPLIT1CH) + Val(billDTLobj.DSN_TAXSPLIT1CH) + Val(billDTLobj.DSN_TAXSPLIT1CR)
                            disbillDto.DMN_TAXSPLIT2CH = Val(disbillDto.DMN_TAXSPLIT2CH) + Val(billDTLobj.DSN_TAXSPLIT2CH) + Val(billDTLobj.DSN_TAXSPLIT2CR)
                            disbillDto.DMN_TAXSPLIT1CR = 0
                            disbillDto.DMN_TAXSPLIT2CR = 0
                        Else
                            disbillDto.DMN_CESSCH = Val(disbillDto.DMN_CESSCH) + Val(billDTLobj.DSN_NONINSCESS)
                            disbillDto.DMN_CESSCR = Val(disbillDto.DMN_CESSCR) + Val(billDTLobj.DSN_INSCESS)
                            disbillDto.DMN_SALESTAXCH = Val(disbillDto.DMN_SALESTAXCH) + Val(billDTLobj.DSN_NONINSSALETAX)
                            disbillDto.DMN_SALESTAXCR = Val(disbillDto.DMN_SALESTAXCR) + Val(billDTLobj.DSN_INSSALETAX)
                            ''''''taxsplitup
                            disbillDto.DMN_TAXSPLIT1CH = Val(disbillDto.DMN_TAXSPLIT1CH) + Val(billDTLobj.DSN_TAXSPLIT1CH)
                            disbillDto.DMN_TAXSPLIT2CH = Val(disbillDto.DMN_TAXSPLIT2CH) + Val(billDTLobj.DSN_TAXSPLIT2CH)
                            disbillDto.DMN_TAXSPLIT1CR = Val(disbillDto.DMN_TAXSPLIT1CR) + Val(billDTLobj.DSN_TAXSPLIT1CR)
                            disbillDto.DMN_TAXSPLIT2CR = Val(disbillDto.DMN_TAXSPLIT2CR) + Val(billDTLobj.DSN_TAXSPLIT2CR)
                        End If
                    End If
                    ' Split totals are worked out again from the patient and credit parts after
                    ' each category.
                    disbillDto.DMN_TAXSPLIT1 = Val(disbillDto.DMN_TAXSPLIT1CH) + Val(disbillDto.DMN_TAXSPLIT1CR)
                    disbillDto.DMN_TAXSPLIT2 = Val(disbillDto.DMN_TAXSPLIT2CH) + Val(disbillDto.DMN_TAXSPLIT2CR)
                    disbillDto.DMN_SERVICE = Val(disbillDto.DMN_SERVICE) + Val(SERVAMNT)
                    disbillDto.DMN_NURSING = Val(disbillDto.DMN_NURSING) + Val(Phsyiciancnt)
                    disbillDto.DMN_SURGERY = Val(disbillDto.DMN_SURGERY) + Val(SUG)
                    disbillDto.DMN_VISIT = Val(disbillDto.DMN_VISIT) + Val(physviscnt)
                    disbillDto.DMN_PACKAGEAMT = Val(disbillDto.DMN_PACKAGEAMT) + Val(pkgamnt)
                    disbillDto.DMN_PACKAGEADJAMT = Val(disbillDto.DMN_PACKAGEADJAMT) + Val(billDTLobj.DSN_PACKAGEADJAMT)
                    Phsyiciancnt = 0.0
                    Room = 0.0
                    SERVAMNT = 0.0
                    SUG = 0.0
                    physviscnt = 0.0
                    INCESS = 0.0
                    NINTAX = 0.0
                    DISTOT = 0.0
                    DISTOT2 = 0.0
                    DISCOUNT = 0.0
                    retdiscamnt = 0.0
                    retgrossamnt = 0.0
                Next
                ' Final patient payable adds the patient-side cess to the same form totals and
                ' passes the result through Math.Round and GetRound. With top-up insurance,
                ' MainTotInsch is also subtracted. Example: 1200 + 300 copay + 30 cess − 500
                ' advance gives 1030 before GetRound.
                If (hidAllowMultiCredit.Value = "Y" And cmbtype.SelectedValue = "U") Then
                    disbillDto.DMN_FINALPTPAYABLE = 0
                Else
                    If hidTopInsslno.Value <> "" Then
                        disbillDto.DMN_FINALPTPAYABLE = GetRound(Math.Round(Val(txtnoninsured.Value) + Val(txtvatcess.Value) - Val(MainTotInsch.Value) - Val(txtptpayadv.Value), netDecimalLimit))
                    Else
                        disbillDto.DMN_FINALPTPAYABLE = GetRound(Math.Round(Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(txtptpayadv.Value), netDecimalLimit))
                    End If
                End If

                Dim creditamnt As Double
                Dim creditcesschrg As Double
                Dim creditsalestax As Double
                Dim finalCrValue As Double
                ' Credit values start from the insured amount and the credit advance. Credit bills
                ' with no insurance or scheme code put both insured and non-insured cess and tax
                ' on the credit side.
                creditamnt = Val(txtinsured.Value)
                finalCrValue = Val(txtcradv.Value)

                If (cmbtype.SelectedValue = "R" And hidinslno.Value = "" And hidsccode.Value = "") Then
                    creditcesschrg = Val(hidfinalinscess.Value) + Val(hidfinalnoninscess.Value)
                    creditsalestax = Val(hidfinalinstax.Value) + Val(hidfinalnoninstax.Value)
                Else
                    creditcesschrg = Val(hidfinalinscess.Value)
                    creditsalestax = Val(hidfinalinstax.Value)
                End If

                ' Final credit is the credit amount plus credit-side tax minus the credit advance,
                ' rounded to crdecround places. DMN_CREDIT takes the advance off only when it
                ' exceeds the tax; otherwise it is the bare credit amount. Example: credit 1000,
                ' cess 20, tax 50 and advance 30 give a final credit of 1040 and a credit of 1000.
                ' An advance of 100 gives 970 for both.
                disbillDto.DMN_FINALCREDIT = Math.Round(Val(disbillDto.DMN_FINALCREDIT) + (creditamnt + creditcesschrg + creditsalestax - finalCrValue), crdecround)
                If (finalCrValue > (creditcesschrg + creditsalestax)) Then
                    disbillDto.DMN_CREDIT = Math.Round(Val(disbillDto.DMN_CREDIT) + (creditamnt + creditcesschrg + creditsalestax - finalCrValue), crdecround)
                Else
                    disbillDto.DMN_CREDIT = Math.Round(Val(disbillDto.DMN_CREDIT) + creditamnt, crdecround)
                End If
                ' The credit advance is used first against the smaller of cess and sales tax, and
                ' the rest goes against the larger. Example: cess 20, tax 50 and advance 30 cover
                ' the cess in full (final cess 0), leave 10, and give a final sales tax of 40. If
                ' the advance is below the smaller tax, only that tax is reduced and the other
                ' stays whole.
                If (creditsalestax > creditcesschrg) Then
                    If (creditcesschrg > finalCrValue) Then
                        disbillDto.DMN_FINALCESSCR = Val(disbillDto.DMN_FINALCESSCR) + (creditcesschrg - finalCrValue)
                        disbillDto.DMN_FINALSALESTAXCR = Val(disbillDto.DMN_FINALSALESTAXCR) + creditsalestax
                    Else
                        disbillDto.DMN_FINALCESSCR = Val(disbillDto.DMN_FINALCESSCR) + 0.0
                        finalCrValue = finalCrValue - creditcesschrg
                        If (creditsalestax > finalCrValue) Then
                            disbillDto.DMN_FINALSALESTAXCR = Val(disbillDto.DMN_FINALSALESTAXCR) + (creditsalestax - finalCrValue)
                        Else
                            disbillDto.DMN_FINALSALESTAXCR = Val(disbillDto.DMN_FINALSALESTAXCR) + 0.0
                        End If
                    End If
                Else
                    If creditsalestax > finalCrValue Then
                        disbillDto.DMN_FINALSALESTAXCR = Val(disbillDto.DMN_FINALSALESTAXCR) + (creditsalestax - finalCrValue)
                        disbillDto.DMN_FINALCESSCR = Val(disbillDto.DMN_FINALCESSCR) + creditcesschrg
                    Else
                        disbillDto.DMN_FINALSALESTAXCR = Val(disbillDto.DMN_FINALSALESTAXCR) + 0.0
                        finalCrValue = finalCrValue - creditsalestax
                        If (creditcesschrg > finalCrValue) Then
                            disbillDto.DMN_FINALCESSCR = Val(disbillDto.DMN_FINALCESSCR) + (creditcesschrg - finalCrValue)
                        Else
                            disbillDto.DMN_FINALCESSCR = Val(disbillDto.DMN_FINALCESSCR) + 0.0
                        End If
                    End If
                End If

                ' With a top-up insurer, the copay deduction is split off to it: the insurer's
                ' serial, customer code and copay amount are stored on the master.
                If hidTopInsslno.Value <> "" Then
                    disbillDto.DMC_COPAYDED_SPLIT = "Y"
                    disbillDto.DMC_COPAYDED_INSSLNO = hidTopInsslno.Value
                    disbillDto.DMN_COPAYDED_CREDIT = Val(txtcopayamttopup.Value)
                    disbillDto.DMC_COPAYDED_CUCODE = hidTopcucode.Value
                End If
                ' Every surgery serial for the IP number is added to SR_SLNOlist, which travels
                ' with the master to save_disbill.
                surgothrDT = objdisbil.GET_patsurgDATA(hidipno.Value, "")
                For j = 0 To surgothrDT.Rows.Count - 1
                    disbillDto.SR_SLNOlist.Add(surgothrDT.Rows(j)("SR_SLNO").ToString())
                Next
                Dim objOPBL As New Cylaza.Mediware.CAS.Domain.OPBillBLL
                ' Unless Keep Advance is checked, the advance repeater is rebound from GetAdvance
                ' for this patient and IP number; an empty result leaves the earlier binding in
                ' place. AdvanceRecalculation then runs. For type "U", or credit with multi-credit
                ' "A", the view is rebuilt and recalculated again.
                If Me.chkKeepAdvance.Checked = True Then
                Else
                    ipadvanceDT = objOPBL.GetAdvance(txtPatientID.Value, Session("HoCode").ToString(), "IP", "", Nothing, hidipno.Value, chkAllAdvance.Checked, Nothing)
                    If ipadvanceDT.Rows.Count > 0 Then
                        rptAdvance.DataSource = ipadvanceDT
                        rptAdvance.DataBind()
                    End If
                End If
                AdvanceRecalculation()
                If cmbtype.SelectedValue = "U" Or (cmbtype.SelectedValue = "R" And hidAllowMultiCredit.Value = "A") Then
                    AdvanceView()
                    AdvanceRecalculation()
                End If
                ' Only rows that are checked and have a settled amount above 0 become advance
                ' records, and their cancel flag is the text "NULL".
                For rw As Integer = 0 To Me.rptAdvance.Items.Count - 1

                    Dim adval As Decimal = Val(CType(Me.rptAdvance.Items(rw).FindControl("txtAdvSettled"), HtmlInputText).Value)
                    Dim adslno As String = CType(Me.rptAdvance.Items(rw).FindControl("hidArslno"), HtmlInputHidden).Value
                    Dim ChkAdv As HtmlInputCheckBox = rptAdvance.Items(rw).FindControl("chkAdvance")
                    If ChkAdv.Checked = True And adval > 0 Then
                        Dim disAdv As New DisbillAdvanceDto
                        disAdv.AR_SLNO = adslno
                        disAdv.OAC_AMOUNT = adval
                        disAdv.OAC_CANCEL = "NULL"
                        disAdv.OAC_MHCODE = HttpContext.Current.Session("HoCode").ToString()
                        disbillDto.disbillAdvance.Add(disAdv)
                    End If
                Next

                ' Approval is requested only for credit bills with the checkbox ticked; every
                ' other bill stores "N".
                disbillDto.DMC_SENDFORAPPROVAL = IIf(cmbtype.SelectedValue = "R", IIf(chkSendApproval.Checked = True, "Y", "N"), "N")
                disbillDto.DMC_MULTICREDITDISBILL = hidAllowMultiCredit.Value

                ' save_disbill receives the master, the room summaries, the room details and the
                ' multi-credit flag, and returns the bill number; an empty string means failure.
                ' On success, the print dialog shows that number along with the non-insured amount
                ' and both insurance serials, and the form is cleared.
                Dim objdisbs = objdisbil.save_disbill(disbillDto, RDTOBJOTHR, RDTOBJROOM, hidAllowMultiCredit.Value)
                If (objdisbs <> "") Then
                    RunScript("$('#divLoading').css('display', 'none');" & "$('#divconfirmprint').text('Saved successfully. Bill #:" & objdisbs & " .Do you want to print?'); ShowPrintDialog(" & Val(txtnoninsured.Value) & ",'" & hdinsslno.Value & "','" & hidTopInsslno.Value & "');", False)
                    clearcontrols("")
                Else
                    RunScript("$('#divLoading').css('display', 'none');ShowError('Error','Failed to Save')", False)
                End If
                ' The returned number, which is empty on failure, and the bill serial are kept in
                ' hidden fields for printing.
                hiddmno.Value = objdisbs
                hddmcslnoforprint.Value = disbillDto.DMC_SLNO
            End If
        Catch ex As Exception
            ' Any exception hides the overlay, shows the same failure text and logs the method
            ' name, the message and the request URL.
            RunScript("$('#divLoading').css('display', 'none');ShowError('Error','Failed to Save')", False)
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
