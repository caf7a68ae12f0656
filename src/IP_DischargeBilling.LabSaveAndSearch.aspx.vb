' Covers three actions of the discharge billing page: saving edited lab bills, resetting the form
' and searching discharge bills. The save handler reads each row of rptLabBills, attaches the
' amounts from every rptLabBillBottom row as a child list, and sends the whole batch to
' _billEditBll in one call. The search handler builds a condition string that starts with And,
' passes it to objdisbil.SearchData and binds the result to rptsearch. Both handlers read HoCode
' from Session, report back through client scripts run by _genFun, and log exceptions instead of
' rethrowing them.
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core
Imports System.Reflection
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    ''' <summary>
    ''' Builds one BillEditDto per lab bill row. Every row gets its own copy of all bottom rows, so
    ''' 3 lab bills and 5 bottom rows make 3 parents with 5 children each. Either way the save
    ''' result is shown as a message, followed by the paging script.
    ''' </summary>
    Protected Sub btnLabSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLabSave.Click

        Try

            ' appLog is passed to the save call with none of its fields set here.
            Dim appLog As New ApplogDto

            Dim ListBE As New List(Of BillEditDto)
            Dim Amnt As String
            Dim objController As BillEditDto
            For i As Integer = 0 To rptLabBills.Items.Count - 1
                Dim mainL As New List(Of BillEditDto)
                Dim MainCont As New BillEditDto
                ' The amount values are taken straight from label text as displayed, with no
                ' parsing or checks here.
                MainCont.BMN_GROAMT = CType(rptLabBills.Items(i).FindControl("lbGroAmnt"), Label).Text
                MainCont.BMN_NETAMT = CType(rptLabBills.Items(i).FindControl("lbNetAmnt"), Label).Text
                MainCont.BMN_DISAMT = CType(rptLabBills.Items(i).FindControl("lbDisAmnt"), Label).Text
                MainCont.RPN_PTPAYABLE = CType(rptLabBills.Items(i).FindControl("lbPtPayable"), Label).Text
                MainCont.RPN_TOTCOPAYMENT = CType(rptLabBills.Items(i).FindControl("lbTotCopayment"), Label).Text
                MainCont.BMN_CREDIT = CType(rptLabBills.Items(i).FindControl("lbCredit"), Label).Text
                MainCont.BMN_COLLECTED = CType(rptLabBills.Items(i).FindControl("lbPtPayable"), Label).Text
                MainCont.BMC_RECEDITED = "From Dischage Bill Edit"
                MainCont.BMC_SLNO = CType(rptLabBills.Items(i).FindControl("hdLabBmcSlno"), HtmlInputHidden).Value
                MainCont.Pt_no = hidipno.Value
                ' If the HoCode or UserCode session item is missing, ToString throws; the Catch
                ' below only logs it, and nothing is saved.
                MainCont.MH_CODE = Session("HoCode").ToString()
                MainCont.UserCode = Session("UserCode").ToString()
                ' The stored amount for this row's serial number is fetched before saving and kept
                ' in APC_BEFORE, so it reflects the database value, not the edited one. This is
                ' one lookup per row.
                Amnt = _billEditBll.GetBillAmount(CType(rptLabBills.Items(i).FindControl("hdLabBmcSlno"), HtmlInputHidden).Value)
                MainCont.APC_BEFORE = Amnt

                ' A new child list and new child objects are made for each parent row, so no child
                ' entry is shared between parents.
                For j As Integer = 0 To rptLabBillBottom.Items.Count - 1
                    objController = New BillEditDto
                    objController.MH_CODE = Session("HoCode")
                    objController.BMN_NETAMT = CType(rptLabBillBottom.Items(j).FindControl("hidNetAmnt"), HtmlInputHidden).Value
                    objController.BMN_DISPER = CType(rptLabBillBottom.Items(j).FindControl("hidBmnDisper"), HtmlInputHidden).Value
                    objController.BMN_DISAMT = CType(rptLabBillBottom.Items(j).FindControl("hidDisAmnt"), HtmlInputHidden).Value
                    objController.RPN_COPAYMENT = CType(rptLabBillBottom.Items(j).FindControl("hidCoPayment"), HtmlInputHidden).Value
                    mainL.Add(objController)
                Next
                MainCont.billEditDtoList = mainL
                ListBE.Add(MainCont)
            Next
            ' The boolean result only decides which message appears; both branches then reapply
            ' paging.
            If _billEditBll.SaveBillEditLabBill(appLog, ListBE) = True Then
                _genFun.RunScript(Me, "ShowError('Info','Data updated successfully');", False)
                _genFun.RunScript(Me, "setPageNation();", True)
            Else
                _genFun.RunScript(Me, "ShowError('Warning','Cannot be save');", False)
                _genFun.RunScript(Me, "setPageNation();", True)
            End If
            ' Runs after either outcome so the page height matches the newly rendered content.
            _genFun.RunScript(Me, "adjheight();", False)
        Catch ex As Exception
            ' The exception is logged with the method name and request URL; the user sees no
            ' message.
            _genFun.AddToLogFile(("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name) + " , Exception: " & ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the billing form to an empty state. With the default empty mode it also clears the
    ''' patient ID, advance fields, hidMode and hidUnsettled, and reloads bill types. Any other
    ''' mode, for example "X", keeps those values so the form can be cleared around a patient that
    ''' is already loaded.
    ''' </summary>
    Public Sub clearcontrols(Optional ByVal mode As String = "")
        Try

            hidCancel.Value = ""
            ' The date fields show today in dd/MM/yyyy, with a two-digit day and month and a
            ' four-digit year.
            txtdate.Value = Date.Today.ToString("dd/MM/yyyy")
            txtadmdate.Value = Date.Today.ToString("dd/MM/yyyy")
            txtdisdate.Value = Date.Today.ToString("dd/MM/yyyy")
            txtnoninsured.Value = ""
            txtcopaymnt.Value = ""
            txtptpayadv.Value = ""
            txtvatcess.Value = ""
            txtptpay.Value = ""
            txtnetamount.Value = ""
            txtinsured.Value = ""
            txtcradv.Value = ""
            txtcramnt.Value = ""
            txtvatcess2.Value = ""
            txtnetcramnt.Value = ""
            txtbillno.Value = ""
            txtsaln.Value = ""
            txtname.Value = ""
            txtage.Value = ""
            txtaddress.Value = ""
            txtaddress2.Value = ""
            txtcategory.Value = ""
            ' The client combo is reset to 0 rather than to an empty string like the other fields.
            cmbclient.Value = 0
            txtcategory.Value = ""
            txtrefdate.Value = ""
            txtbed.Value = ""
            txtrefno.Value = ""
            txtcardno.Value = ""
            cmbdoctor.Value = ""
            txtendtype.Value = ""
            txtStaff.Value = ""
            txtremarks.Value = ""
            txtclaimno.Value = ""
            txtapprcode.Value = ""
            Cmbdiscount.Value = ""
            lblcancel.InnerHtml = ""
            MainTOTGROSS.Value = ""
            MainTOTDSC.Value = ""
            MainTOTNETAMNT.Value = ""
            MainTOTPTPAY.Value = ""
            MainTOTCREAMNT.Value = ""
            MainTOTPKAMNT.Value = ""
            MainTOTPTPAYTAX.Value = ""
            MainTOTCREAMNTTAX.Value = ""
            MainTotInsch.Value = ""
            MainTotInscr.Value = ""
            MainTotNonInsch.Value = ""
            MainTotNonInscr.Value = ""
            lblpolicy.InnerHtml = ""
            lblinsurance.InnerHtml = ""
            lblscheme.InnerHtml = ""
            lblpolicyNo.InnerHtml = ""

            lblscheme.Visible = False
            Sclblscheme.Visible = False
            lblmlc.Style.Add("display", "none")

            ' Re-enables the entry buttons, which may have been disabled while a bill was open.
            rrbtn.Disabled = False
            serbtn.Disabled = False
            visbtn.Disabled = False
            surbtn.Disabled = False
            advbtn.Disabled = False
            phybtn.Disabled = False
            prcbtn.Disabled = False
            chgbtn.Disabled = False
            allocBtn.Disabled = False
            btnPackBilling.Visible = False

            ' Binding Nothing empties the credit details repeater.
            rptcrdetails.DataSource = Nothing
            rptcrdetails.DataBind()
            cmbtype.Enabled = True
            ' The focus is set before the patient ID is cleared further down when mode is empty.
            txtPatientID.Focus()

            hidinslno.Value = ""
            hidsccode.Value = ""
            hidcucode.Value = ""
            hidbdcode.Value = ""

            hidRccodeChged.Value = ""

            hidNoninsured.Value = ""
            hidCopay.Value = ""
            hidAdvance.Value = ""
            hidPtmode.Value = ""

            ' Only a full reset clears the advance and patient identity fields.
            If mode = "" Then
                hidAdvanceSlno.Value = ""
                hidAdvanceSettled.Value = ""
                hidmode.Value = ""
                txtPatientID.Value = ""
            End If
            hdnInsuredWithoutCredit.Value = ""

            divvvip.Style.Add("display", "none")
            divvip.Style.Add("display", "none")

            txtcopayamttopup.Value = ""
            txtcredittopup.Value = ""
            lblcustomertopup.InnerText = ""
            ' The top-up section is hidden and its inputs and label are blanked together.
            tbTopup.Visible = False

            hidTopcucode.Value = ""
            hidTopInsslno.Value = ""
            hidChanged.Value = ""
            hidActCredit.Value = ""
            hidMaxlimit.Value = ""
            lblCreditLimit.InnerText = ""

            ' LoadBillType runs only on a full reset, so partial clears keep the bill type list as
            ' loaded.
            If mode = "" Then
                hidUnsettled.Value = ""
                LoadBillType()
            End If
            chkKeepAdvance.Checked = False
            chkAllAdvance.Checked = False
            chkSendApproval.Checked = False

            hidpatno.Value = ""
            hidEntryFrom.Value = ""
            hidCheck.Value = ""

        Catch ex As Exception
            _genFun.AddToLogFile(("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name) + " , Exception: " & ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds SQL conditions from the search fields, each starting with And, and binds the matching
    ''' discharge bills to rptsearch.
    ''' </summary>
    Protected Sub srchbtnservr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles srchbtnservr.Click
        Try
            Dim str As String = ""
            Dim fdt As DateTime, tdt As DateTime
            Dim fromdt As String = txtfrom.Text
            Dim todt As String = txtto.Text
            _genFun.ConvertToDate(fromdt, fdt, "dd/MM/yyyy")
            _genFun.ConvertToDate(todt, tdt, "dd/MM/yyyy")

            ' When hidAllowMultiCredit is "Y", a bill matches if either its prepared date or its
            ' bill date falls in the range. Otherwise only the bill date is used.
            If hidAllowMultiCredit.Value = "Y" Then

                ' Both text boxes must be non-empty for any date filter. The range runs from
                ' 00:00:00 on the from date to 23:59:59 on the to date, so both ends are included.
                If Not fromdt = "" And Not todt = "" Then
                    ' The bracket opened before Dmd_Prepareddt closes at the end of the next line,
                    ' so the Or stays inside this one And condition.
                    str = str & " And (Disbillmast.Dmd_Prepareddt Between To_Date ('" & fdt.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " 00:00:00', " & " 'dd/MM/yyyy hh24:mi:ss') " & " And To_Date ('" & tdt.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " 23:59:59', " & " 'dd/MM/yyyy hh24:mi:ss') "
                    str = str & " Or Disbillmast.Dmd_Date Between To_Date ('" & fdt.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " 00:00:00', " & " 'dd/MM/yyyy hh24:mi:ss') " & " And To_Date ('" & tdt.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " 23:59:59', " & " 'dd/MM/yyyy hh24:mi:ss')) "
                End If
            Else
                If Not fromdt = "" And Not todt = "" Then
                    str = str & " And Disbillmast.Dmd_Date Between To_Date ('" & fdt.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " 00:00:00', " & " 'dd/MM/yyyy hh24:mi:ss') " & " And To_Date ('" & tdt.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " 23:59:59', " & " 'dd/MM/yyyy hh24:mi:ss') "
                End If
            End If

            If Not Srchbillno.Value = "" Then
                ' Short bill numbers are left-padded with zeros, so "123" becomes "000123". The
                ' padded value is written back to the field.
                Srchbillno.Value = Srchbillno.Value.Trim().PadLeft(6, "0"c)
                ' Single quotes are doubled so the typed text stays inside one SQL string literal.
                str = str & "And Disbillmast.Dm_No = '" & Srchbillno.Value.Replace("'", "''") & "'"
            End If
            If Not Srchptno.Value = "" Then
                Dim patientBLL As PatientBLL = New PatientBLL()
                ' The patient number is replaced by the result of PatientNumberConvert, and that
                ' result is written back to the field before it is used.
                Srchptno.Value = patientBLL.PatientNumberConvert(Srchptno.Value.Trim())
                str = str & "And Disbillmast.Pt_No = '" & Srchptno.Value.Replace("'", "''") & "'"
            End If
            If Not Srchptname.Value = "" Then
                ' Matches any part of the name regardless of case; "ali" becomes Like '%ALI%'.
                str = str & "And Upper(Ipadmiss.Ptc_Ptname) Like '%" & Srchptname.Value.Replace("'", "''").ToUpper().Trim() & "%'"
            End If
            If Not cmbcust.Value = "" Then
                str = str & " And Disbillmast.Cu_Code = '" & cmbcust.Value.Replace("'", "''") & "'"
            End If
            ' Always added, so results are limited to the hospital code held in Session.
            str = str & " And Disbillmast.Mh_Code = '" + Session("HoCode") + "'"
            If Not cmbinsr.Value = "" Then
                str = str & " And Patinsurance.In_Code = '" & cmbinsr.Value.Replace("'", "''") & "'"
            End If

            Dim dt As DataTable = objdisbil.SearchData(str)
            rptsearch.DataSource = dt
            rptsearch.DataBind()

            ' The paging script and hiding the loading overlay run only after a successful search;
            ' the Catch path only logs.
            _genFun.RunScript(Me, "setPageNation1();", False)

            _genFun.RunScript(Me, "adjheight();$('#divLoading').css('display', 'none');", False)
        Catch ex As Exception
            _genFun.AddToLogFile(("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name) + " , Exception: " & ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
