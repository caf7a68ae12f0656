' Prepares the discharge billing page on every request by reading hospital, tax,
' inpatient-parameter and staff-credit settings into hidden fields that client scripts and later
' server code read. On the first request only, it also binds the lookup dropdowns and sets default
' dates. After that, on every request, it calls LoadDetails and then uses the hidden fields to
' show or hide tax columns, the include-tax checkbox and the change panels. The settings fields
' must be filled before these checks, because the checks read them. When multi-credit billing is
' "Y" without bill separation "A", the method stops early and none of the later setup runs.
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports GlobalUtility.DB_Connect
Imports System
Imports System.IO.StreamWriter
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Globalization
Imports GlobalUtility
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.HttpServerUtility

Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' These scripts are registered on every request, postbacks included, so the client paging
        ' and date setup run again after each round trip.
        _genFun.RunScript(Me, "setPageNation2();", True)
        _genFun.RunScript(Me, "dateload();", True)
        _genFun.RunScript(Me, "setPageNationRent();", True)
        txtcaldate.Value = Date.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)

        Dim objHospital As HospitalBLL
        Dim objcrit As Criteria
        Dim objHospitaldto, cntry As HospitalDto
        Dim dt, dtTax As DataTable

        cntry = New HospitalDto
        objHospitaldto = New HospitalDto
        objHospital = New HospitalBLL
        objcrit = New Criteria
        ' Only the first hospital record is used; an empty result list throws here.
        objHospitaldto = objHospital.Retrieve(objcrit)(0)
        ' The setting goes through Decimal before Int32, so a fractional value is rounded to the
        ' nearest even number (2.5 becomes 2).
        decimalcount = Convert.ToInt32(Convert.ToDecimal(objHospitaldto.HospitalDecimal))

        dtTax = New DataTable
        dtTax = objHospital.GetTaxSettings(Session("HoCode"))
        If Not IsNothing(dtTax) Then
            If (dtTax.Rows.Count > 0) Then
                ' A DBNull setting falls back to "N", which later hides the tax columns and the
                ' include-tax checkbox.
                hidTaxenabled.Value = IIf(IsDBNull(dtTax.Rows(0)("MHC_GST")), "N", dtTax.Rows(0)("MHC_GST"))
                hidTaxbasedon.Value = IIf(IsDBNull(dtTax.Rows(0)("MHC_TAXONNET")), "N", dtTax.Rows(0)("MHC_TAXONNET"))
                ' This column has no DBNull check; a null value gives an empty string.
                hdnDigitalBill.Value = dtTax.Rows(0).Item("MHC_DIGITALBILL").ToString()
            End If
        End If
        hfmhcode.Value = Session("HoCode")
        Dim Multicreditdisbill As String
        Dim Billsep As String
        _genFun.CheckSession()
        ipparamDT = objdisbil.GET_IPPARAMDATA(Session("HoCode").ToString())
        If ipparamDT.Rows.Count > 0 Then
            Multicreditdisbill = IIf(IsDBNull(ipparamDT.Rows(0)("Ipc_Multicreditdisbill")), "", ipparamDT.Rows(0)("Ipc_Multicreditdisbill"))
            Billsep = IIf(IsDBNull(ipparamDT.Rows(0)("Ipc_Billsep")), "", ipparamDT.Rows(0)("Ipc_Billsep"))
            ' If this dialog branch runs, the method exits before hidAllowMultiCredit,
            ' hiddecimalcount, the dropdowns and LoadDetails are set.
            If Multicreditdisbill = "Y" And Not Billsep = "A" Then
                RunScript("ShowParamDialog();", False)
                Exit Sub
            ElseIf Multicreditdisbill = "A" Then
                chkSendApproval.Visible = True
                lblSendApproval.Visible = True
            End If
            hidAllowMultiCredit.Value = Multicreditdisbill
            ' Only "N" hides the allocation button; "Y", "A" and an empty value all show it.
            If Multicreditdisbill = "N" Then
                allocBtn.Visible = False
            Else
                allocBtn.Visible = True
            End If
            hidAlladvance.Value = IIf(IsDBNull(ipparamDT.Rows(0)("Ipc_Alladvance")), "", ipparamDT.Rows(0)("Ipc_Alladvance"))
            hidTaxwithslab.Value = IIf(IsDBNull(ipparamDT.Rows(0)("Ipc_Taxwithslab")), "", ipparamDT.Rows(0)("Ipc_Taxwithslab"))
            hidSplitDisbill.Value = IIf(IsDBNull(ipparamDT.Rows(0)("Ipc_Splitdisbill")), "", ipparamDT.Rows(0)("Ipc_Splitdisbill"))
        End If
        ' This is set even when no parameter row exists, so the client always gets the hospital
        ' decimal count.
        hiddecimalcount.Value = decimalcount

        Dim objOPBillBLL As New OPBillBLL
        Dim dtStaffcr As DataTable = objOPBillBLL.GetStaffcreditcustomer()
        If dtStaffcr.Rows.Count > 0 Then
            hidPayroll.Value = dtStaffcr.Rows(0)("OPC_PAYROLL").ToString
            hidStaffCust.Value = dtStaffcr.Rows(0)("CUC_NAME").ToString
            hidStaffCucode.Value = dtStaffcr.Rows(0)("OPC_STAFFCRCOCODE").ToString
        Else
            hidPayroll.Value = "N"
            hidStaffCust.Value = ""
            hidStaffCucode.Value = ""
        End If

        ' Dropdown binding and default dates happen only on the first request; on postbacks the
        ' controls keep their posted state.
        If IsPostBack = False Then
            Dim Custo As DataTable
            Dim dtscheme As DataTable
            btnPackBilling.Disabled = True
            btnPackBilling.Visible = False
            allocBtn.Disabled = True
            lblInsurance1.Visible = False
            Sclblscheme.Visible = False

            txtdate.Value = Date.Today.ToString("dd/MM/yyyy")
            txtadmdate.Value = Date.Today.ToString("dd/MM/yyyy")
            txtdisdate.Value = Date.Today.ToString("dd/MM/yyyy")

            hidmode.Value = ""

            Dim dtcustdiscount, dtinsrdiscount, dtcust As DataTable
            dtcustdiscount = crobj.GetDiscountAuthority()
            dtinsrdiscount = crobj.GetInsurance()
            dtcust = crobj.GetCustomer()

            Cmbdiscount.DataSource = dtcustdiscount
            Cmbdiscount.DataTextField = dtcustdiscount.Columns("DAC_DESC").ToString
            Cmbdiscount.DataValueField = dtcustdiscount.Columns("DA_CODE").ToString
            Cmbdiscount.DataBind()
            ' A blank item is added after binding and then selected, so no discount authority is
            ' preselected.
            Cmbdiscount.Items.Add("")
            Cmbdiscount.Value = ""

            cmbinsr.DataSource = dtinsrdiscount
            cmbinsr.DataTextField = dtinsrdiscount.Columns("INC_DESC").ToString
            cmbinsr.DataValueField = dtinsrdiscount.Columns("IN_CODE").ToString
            cmbinsr.DataBind()
            cmbinsr.Items.Add("")
            cmbinsr.Value = ""

            cmbcust.DataSource = dtcust
            cmbcust.DataTextField = dtcust.Columns("CUC_NAME").ToString
            cmbcust.DataValueField = dtcust.Columns("CU_CODE").ToString
            cmbcust.DataBind()
            cmbcust.Items.Add("")
            cmbcust.Value = ""

            LoadAuthority(Session("UserCode").ToString)

            dtscheme = New DataTable
            dtscheme = objdisbil.GetScheme()
            cmbscheme.DataSource = dtscheme
            cmbscheme.DataTextField = dtscheme.Columns("SCHEMENAME").ToString
            cmbscheme.DataValueField = dtscheme.Columns("SCHEMECODE").ToString
            cmbscheme.DataBind()
            cmbscheme.Items.Insert(0, New ListItem("--No Scheme--", ""))

            Custo = New DataTable
            Custo = _ipAdmissionBLL.GetCustomermulti("", Session("HoCode").ToString)

            cmbclient.DataSource = Custo
            cmbclient.DataTextField = Custo.Columns("CUC_NAME").ToString
            cmbclient.DataValueField = Custo.Columns("CU_CODE").ToString
            cmbclient.DataBind()
            cmbclient.Items.Insert(0, New ListItem("--Select--", "0"))

            LoadBillType()

        End If

        ' LoadDetails runs on every request, after all settings fields above have been filled.
        LoadDetails()

        If hidTaxenabled.Value = "N" Then
            MainTOTPTPAYTAX.Visible = False
            MainTOTCREAMNTTAX.Visible = False
            tdPtpaytax.Visible = False
            tdCredittax.Visible = False

        Else
            MainTOTPTPAYTAX.Visible = True
            MainTOTCREAMNTTAX.Visible = True
            tdPtpaytax.Visible = True
            tdCredittax.Visible = True
        End If

        ' Not applies to the whole comparison, so this means tax is enabled (not "N") and
        ' hidTaxreqd is "Y". hidTaxreqd is not set in this method; it comes from the posted field
        ' or LoadDetails.
        If Not hidTaxenabled.Value = "N" And hidTaxreqd.Value = "Y" Then
            ' The slab setting only pre-checks the box; it never unchecks it.
            If hidTaxwithslab.Value = "Y" Then
                chkIncludeTax.Checked = True

            End If

            chkIncludeTax.Visible = True
            RunScript("$('#lblIncludeTax').show();", False)
        Else
            chkIncludeTax.Visible = False
            RunScript("$('#lblIncludeTax').attr('style','display:none');", False)
        End If

        ' The staff-credit script is registered only when no insurance serial number is held.
        If hidInsSlno.Value = "" Then
            _genFun.RunScript(Me, "StaffCreditSetting();", True)
        End If

        ' The keep-advance checkbox is shown only when the advance repeater has rows; it is never
        ' hidden here.
        If rptAdvance.Items.Count > 0 Then
            chkKeepAdvance.Visible = True
            RunScript("$('#lblForKeepAdvance').removeAttr('style');", False)
        End If

        EditDelRights()

        ' These flags reopen their panels after each round trip, because a postback re-renders
        ' them with their default style.
        If hidChangeRmcat.Value = "Y" Then
            _genFun.RunScript(Me, "$('#divchangeroom').css('display','block');", True)
        End If

        If hidChangeIns.Value = "Y" Then
            _genFun.RunScript(Me, "$('#divinsurance').css('display','block');", True)
        End If

        If hidChangeSch.Value = "Y" Then
            _genFun.RunScript(Me, "$('#divscheme').css('display','block');", True)
        End If

        If hidCoveredAll.Value = "Y" Then
            _genFun.RunScript(Me, "$('#divCoveredAll').css('display','block');", True)
        End If

        ' Modified bills are shown only on the first request, not after postbacks.
        If IsPostBack = False Then
            _genFun.RunScript(Me, "ShowModifiedBills();", True)
        End If

    End Sub

End Class
