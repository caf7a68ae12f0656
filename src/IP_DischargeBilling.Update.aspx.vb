' Builds and saves the discharge bill for the current inpatient from page controls and data-layer
' queries. Header fields go into disbillDto, and every chargeable line (services, visits, pastry
' when enabled, lab bills, pharmacy net of returns, surgeries, operation and theater charges,
' non-package room rent and packages) goes into the page-level firstdt table, tagged with an
' rictype code. A second pass over the room repeater builds the roomrent and allservices lists
' with recomputed discount, copay and tax. firstdt is then grouped by CategoryCode and Pkcode into
' detail DTOs whose tax is routed by bill type, header totals accumulate, payable, credit and
' advances are settled, and UpdateDischargeBill saves everything at once.
#Region "Imports Directives"
Imports System.Web
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports System.Reflection
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer
#End Region

Partial Public Class IP_DischargeBilling
    Inherits System.Web.UI.Page

#Region "Methods"

    ''' <summary>
    ''' actPkcode only decides which package groups receive hidPackReason as PK_REMARKS. Any
    ''' exception hides the loading panel, shows a failure message and is logged.
    ''' </summary>
    Private Sub UpdateDischargeBill(ByVal actPkcode As String)

        Try

            Dim AdmitDate As New DateTime

            Dim disbilladvance As DisbillAdvanceDto
            Dim opBillBll As OPBillBLL
            Dim roomrent, allservices As List(Of RoomRentdetlDto)
            Dim strres As String
            Dim dtipdeparamdata As DataTable
            ' netdecround and crdecround are the decimal places used for payable and credit totals
            ' further down.
            dtipdeparamdata = objdisbil.GET_IPPARAMDATA(Session("HoCode").ToString())
            Dim netdecround, crdecround As Integer
            If dtipdeparamdata.Rows.Count > 0 Then
                ' With no parameter row both stay 0, and the later Rows(0) reads for ipc_PASTRY
                ' and the operation and theater descriptions would throw and end in the Catch
                ' block.
                netdecround = CInt(dtipdeparamdata.Rows(0).Item("ipn_netdecround").ToString())
                crdecround = CInt(dtipdeparamdata.Rows(0).Item("IPN_CRDECROUND").ToString())
            End If

            Dim DischargeDate As DateTime
            ' firstdt is cleared of columns as well as rows, so its schema is rebuilt on every
            ' call. Columns added without a type are String columns, so amounts stored there are
            ' kept as text and reparsed with Convert or Val wherever they are summed; only pkgamnt
            ' and PkgAdjAmt hold Double.
            firstdt.Columns.Clear()
            firstdt.Rows.Clear()
            firstdt.Columns.Add("Slno")
            firstdt.Columns.Add("Category")
            firstdt.Columns.Add("CategoryCode")
            firstdt.Columns.Add("Grossamnt")
            firstdt.Columns.Add("discount")
            firstdt.Columns.Add("netamnt")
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
            firstdt.Columns.Add("retamnt")
            firstdt.Columns.Add("ptpayTax")
            firstdt.Columns.Add("creditamtTax")
            firstdt.Columns.Add("ptpay")
            firstdt.Columns.Add("creditamt")
            firstdt.Columns.Add("Noninsured")
            firstdt.Columns.Add("Instax")
            firstdt.Columns.Add("Noninstax")
            firstdt.Columns.Add("Instaxcr")
            firstdt.Columns.Add("Noninstaxcr")
            firstdt.Columns.Add("Split1ch")
            firstdt.Columns.Add("Split2ch")
            firstdt.Columns.Add("Split1cr")
            firstdt.Columns.Add("Split2cr")
            firstdt.Columns.Add("Inscess")
            firstdt.Columns.Add("Noninscess")
            firstdt.Columns.Add("Retgross")
            firstdt.Columns.Add("Retdiscount")
            firstdt.Columns.Add("Pkcode")
            firstdt.Columns.Add("pkgamnt", GetType(Double))
            firstdt.Columns.Add("PkgAdjAmt", GetType(Double))
            ' The discharge date and time come from hidDischarge, parsed with a 12-hour clock
            ' pattern.
            _genFun.ConvertToDate(hidDischarge.Value, DischargeDate, "dd/MM/yyyy hh:mm:ss tt")

            disbillDto.CN_CODE = Session("IpCounter").ToString()
            ' A client code is only set for bill type "R".
            If cmbtype.SelectedValue = "R" Then
                disbillDto.CU_CODE = cmbclient.Value
            End If
            disbillDto.DM_NO = txtbillno.Value.Trim()
            disbillDto.DMD_DATE = DischargeDate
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
            disbillDto.DMC_INSCLAIM = txtclaimno.Value.Trim().Replace("'", "")
            disbillDto.DMC_NAME = ""
            disbillDto.DMC_PATIENT = hidptcpatient.Value
            disbillDto.DMC_PRINT = ""
            disbillDto.DMC_PRINTCOPY = ""
            ' Reference and serial both take the serial of the bill being updated,
            ' hddmcslnoforprint, which also keys every data query below.
            disbillDto.DMC_REF = hddmcslnoforprint.Value
            disbillDto.DMC_SLNO = hddmcslnoforprint.Value
            disbillDto.DMC_TYPE = "D"
            disbillDto.DMC_WESTBILL = ""
            _genFun.ConvertToDate(hidAdmit.Value, AdmitDate, "dd/MM/yyyy hh:mm:ss tt")
            disbillDto.DMD_FROM = AdmitDate
            Dim disdate As New DateTime
            _genFun.ConvertToDate(txtdisdate.Value, disdate, "dd/MM/yyyy")
            ' DMD_UPTO joins the date typed in txtdisdate with the server's current time of day.
            disbillDto.DMD_UPTO = CDate(disdate & " " & TimeOfDay.ToString("h:mm:ss tt"))
            ' Val reads empty or non-numeric advance text as 0. Example: patient advance 1000 and
            ' credit advance 500 give 1500.
            disbillDto.DMN_ADVANCE = Val(txtptpayadv.Value) + Val(txtcradv.Value)
            disbillDto.DMN_ADVANCECH = txtptpayadv.Value
            disbillDto.DMN_ADVANCECR = txtcradv.Value
            disbillDto.DMN_CESSCH = txtvatcess.Value
            disbillDto.DMN_CESSCR = txtvatcess2.Value
            disbillDto.DMN_COPAYDED_CREDIT = ""
            disbillDto.DMN_CREDIT = ""
            ' This discount, DMN_PTPAYABLE and the tax fields set here are overwritten by the
            ' "0.00" resets below and rebuilt by the grouping loop.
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
            disbillDto.EC_CODE = hidendtype.Value
            disbillDto.IP_NO = hidipno.Value
            disbillDto.MH_CODE = Session("HoCode").ToString()
            disbillDto.PT_NO = txtPatientID.Value
            disbillDto.RPN_TOTCOPAYMENT = ""
            disbillDto.RS_CODE = hidrscode.Value
            disbillDto.US_CODE = Session("UserCode").ToString()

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
            disbillDto.DMN_TAXSPLIT1CH = "0.00"
            disbillDto.DMN_TAXSPLIT2CH = "0.00"
            disbillDto.DMN_TAXSPLIT1CR = "0.00"
            disbillDto.DMN_TAXSPLIT2CR = "0.00"
            ' A staff credit bill replaces the employee code set above with hidStaff.
            If chkStaff.Checked Then

                disbillDto.DMC_STAFFCREDIT = "Y"
                disbillDto.DMC_EMPCODE = hidStaff.Value
            End If

            ' slno numbers firstdt rows in insertion order and only advances when a row is
            ' actually added, so serials stay contiguous across all sections.
            Dim slno As Integer = 1
            Dim dot As New DataTable
            Dim Totgross As Decimal
            ' str is a String reused for each row's Noninsured amount; assigning 0 between
            ' sections stores "0".
            Dim str As String = "0"
            Dim taxenbld As String = ""
            Dim rv As DataRow
            Dim i As Integer
            ' "N" hides the tax totals and forces ptpayTax and creditamtTax to zero in the
            ' service, visit, pastry, lab, pharmacy and surgery sections; any other value shows
            ' them and copies tax from the source rows.
            If hidTaxenabled.Value <> "N" Then
                taxenbld = "Y"
                MainTOTPTPAYTAX.Visible = True
                MainTOTCREAMNTTAX.Visible = True
                tdPtpaytax.Visible = True
                tdCredittax.Visible = True
            Else
                taxenbld = "N"
                MainTOTPTPAYTAX.Visible = False
                MainTOTCREAMNTTAX.Visible = False
                tdPtpaytax.Visible = False
                tdCredittax.Visible = False
            End If

            ' Totptpay is reassigned for every row and holds only that row's ptpay share before
            ' tax, which is used to derive creditamt.
            Dim Totptpay As Decimal = 0
            dot = objdisbil.GET_SERVICEDATA(hidipno.Value, hddmcslnoforprint.Value)
            For i = 0 To dot.Rows.Count - 1
                ' Rows that carry a Pk_Code are skipped; package charges enter later as their own
                ' PKG rows. The same filter appears in the other sections except pastry.
                Dim Pkcode As String = dot.Rows(i).Item("Pk_Code").ToString()
                If Pkcode = "" Then
                    rv = firstdt.NewRow
                    rv("Slno") = slno
                    rv("Category") = dot.Rows(i).Item("PCCDESC").ToString()
                    rv("CategoryCode") = dot.Rows(i).Item("PC_CODE").ToString()
                    rv("Grossamnt") = Convert.ToDouble(dot.Rows(i).Item("GROSS").ToString())
                    rv("discount") = Convert.ToDouble(dot.Rows(i).Item("DISCOUNT").ToString())
                    rv("netamnt") = Convert.ToDouble(dot.Rows(i).Item("NetAmount").ToString())
                    rv("retamnt") = "0.00"
                    rv("RMC_OCCUPBY") = "P"
                    rv("rictype") = "SVR"
                    rv("Pkcode") = ""
                    rv("pkgamnt") = "0.00"
                    rv("PkgAdjAmt") = "0.00"
                    If taxenbld = "Y" Then
                        ' Tax is taken from the source as CH and CR parts; when tax is off both
                        ' become "0.00", which keeps the ptpay and creditamt formulas below valid.
                        rv("ptpayTax") = Convert.ToDouble(dot.Rows(i).Item("TAXCH").ToString())
                        rv("creditamtTax") = Convert.ToDouble(dot.Rows(i).Item("TAXCR").ToString())
                    Else
                        rv("ptpayTax") = "0.00"
                        rv("creditamtTax") = "0.00"
                    End If

                    ' ptpay adds CH tax to PTPAY, and creditamt is net minus PTPAY plus CR tax.
                    ' Example: NetAmount 1000, PTPAY 200, TAXCH 10, TAXCR 40 give ptpay 210 and
                    ' creditamt 840.
                    Totptpay = Convert.ToDouble(dot.Rows(i).Item("PTPAY").ToString())
                    rv("ptpay") = Convert.ToDouble(dot.Rows(i).Item("PTPAY").ToString()) + Convert.ToDouble(rv("ptpayTax"))
                    rv("RIN_COPAYMENT") = Convert.ToDouble(dot.Rows(i).Item("COPAY").ToString())
                    rv("creditamt") = Convert.ToDouble(dot.Rows(i).Item("NetAmount").ToString()) - Convert.ToDouble(Totptpay) + Convert.ToDouble(rv("creditamtTax"))
                    ' A DBNull NONINSURD becomes "0"; Totgross sums these Noninsured amounts
                    ' across all sections.
                    str = IIf(IsDBNull(dot.Rows(i).Item("NONINSURD")), "0", dot.Rows(i).Item("NONINSURD"))
                    rv("Noninsured") = str
                    rv("Instax") = Convert.ToDouble(dot.Rows(i).Item("Taxinsch").ToString())
                    rv("Noninstax") = Convert.ToDouble(dot.Rows(i).Item("Taxnoninsch").ToString())
                    rv("Instaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxinscr").ToString())
                    rv("Noninstaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxnoninscr").ToString())
                    rv("Split1ch") = Convert.ToDouble(dot.Rows(i).Item("Split1ch").ToString())
                    rv("Split2ch") = Convert.ToDouble(dot.Rows(i).Item("Split2ch").ToString())
                    rv("Split1cr") = Convert.ToDouble(dot.Rows(i).Item("Split1cr").ToString())
                    rv("Split2cr") = Convert.ToDouble(dot.Rows(i).Item("Split2cr").ToString())
                    rv("Inscess") = "0.00"
                    rv("Noninscess") = "0.00"
                    rv("Retgross") = "0.00"
                    rv("Retdiscount") = "0.00"
                    Totgross = Totgross + Convert.ToDouble(str)
                    ' Rows with zero or negative gross are dropped and do not consume an slno.
                    If Convert.ToDouble(rv("Grossamnt")) > 0 Then
                        firstdt.Rows.Add(rv)
                        slno = slno + 1
                    End If
                End If
            Next
            str = 0
            dot.Clear()
            dot = objdisbil.GET_VISITDATA(hidipno.Value, hddmcslnoforprint.Value)
            ' Every visit row takes its category name and code from the first row of
            ' FetchVisitcode; an empty result throws on Rows(0).
            Dim dtvs As DataTable = crobj.FetchVisitcode(Session("HoCode").ToString())

            For i = 0 To dot.Rows.Count - 1
                Dim Pkcode As String = dot.Rows(i).Item("Pk_Code").ToString()
                If Pkcode = "" Then
                    rv = firstdt.NewRow
                    rv("Slno") = slno
                    rv("Category") = dtvs.Rows(0).Item("VSDESC").ToString()
                    rv("CategoryCode") = dtvs.Rows(0).Item("IPC_VSCODE").ToString()
                    rv("Grossamnt") = dot.Rows(i).Item("GROSS").ToString()
                    rv("discount") = dot.Rows(i).Item("DISCOUNT").ToString()
                    rv("retamnt") = "0.00"
                    rv("netamnt") = Convert.ToDouble(dot.Rows(i).Item("NetAmount").ToString())
                    rv("RMC_OCCUPBY") = "P"
                    rv("rictype") = "IPV"
                    rv("Pkcode") = ""
                    rv("pkgamnt") = "0.00"
                    rv("PkgAdjAmt") = "0.00"
                    If taxenbld = "Y" Then
                        rv("ptpayTax") = dot.Rows(i).Item("Taxch").ToString()
                        rv("creditamtTax") = dot.Rows(i).Item("Taxcr").ToString()
                    Else
                        rv("ptpayTax") = "0.00"
                        rv("creditamtTax") = "0.00"
                    End If

                    Totptpay = Convert.ToDouble(dot.Rows(i).Item("PTPAY").ToString())
                    rv("ptpay") = Convert.ToDouble(dot.Rows(i).Item("PTPAY").ToString()) + Convert.ToDouble(rv("ptpayTax"))
                    rv("RIN_COPAYMENT") = dot.Rows(i).Item("COPAY").ToString()
                    rv("creditamt") = Convert.ToDouble(dot.Rows(i).Item("NetAmount").ToString()) - Convert.ToDouble(Totptpay) + Convert.ToDouble(rv("creditamtTax"))
                    str = IIf(IsDBNull(dot.Rows(i).Item("NONINSURD")), "0", dot.Rows(i).Item("NONINSURD"))
                    rv("Noninsured") = str
                    rv("Instax") = Convert.ToDouble(dot.Rows(i).Item("Taxinsch").ToString())
                    rv("Noninstax") = Convert.ToDouble(dot.Rows(i).Item("Taxnoninsch").ToString())
                    rv("Instaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxinscr").ToString())
                    rv("Noninstaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxnoninscr").ToString())
                    rv("Split1ch") = Convert.ToDouble(dot.Rows(i).Item("Split1ch").ToString())
                    rv("Split2ch") = Convert.ToDouble(dot.Rows(i).Item("Split2ch").ToString())
                    rv("Split1cr") = Convert.ToDouble(dot.Rows(i).Item("Split1cr").ToString())
                    rv("Split2cr") = Convert.ToDouble(dot.Rows(i).Item("Split2cr").ToString())
                    rv("Inscess") = "0.00"
                    rv("Noninscess") = "0.00"
                    rv("Retgross") = "0.00"
                    rv("Retdiscount") = "0.00"
                    Totgross = Totgross + Convert.ToDouble(str)
                    If Convert.ToDouble(rv("Grossamnt")) > 0 Then
                        firstdt.Rows.Add(rv)
                        slno = slno + 1
                    End If
                End If
            Next
            str = 0
            ' Pastry lines are read only when the parameter ipc_PASTRY is "Y". This section has no
            ' Pk_Code filter and leaves Pkcode, pkgamnt and PkgAdjAmt unset.
            If dtipdeparamdata.Rows(0).Item("ipc_PASTRY").ToString() = "Y" Then
                dot.Clear()
                dot = objdisbil.GET_PASTRYDATA(hidipno.Value, hddmcslnoforprint.Value)
                ' All pastry rows share the category from the first row of FetchPastrycode, using
                ' its IPC_CANTEENCODE as the code.
                Dim dtvs1 As DataTable = crobj.FetchPastrycode(Session("HoCode").ToString())

                For i = 0 To dot.Rows.Count - 1

                    rv = firstdt.NewRow
                    rv("Slno") = slno
                    rv("Category") = dtvs1.Rows(0).Item("VSDESC").ToString()
                    rv("CategoryCode") = dtvs1.Rows(0).Item("IPC_CANTEENCODE").ToString()
                    rv("Grossamnt") = dot.Rows(i).Item("GROSS").ToString()
                    rv("discount") = dot.Rows(i).Item("DISCOUNT").ToString()
                    rv("retamnt") = "0.00"
                    rv("netamnt") = Convert.ToDouble(dot.Rows(i).Item("NetAmount").ToString())
                    rv("RMC_OCCUPBY") = "P"
                    rv("rictype") = "PAS"
                    If taxenbld = "Y" Then
                        rv("ptpayTax") = dot.Rows(i).Item("Taxch").ToString()
                        rv("creditamtTax") = dot.Rows(i).Item("Taxcr").ToString()
                    Else
                        rv("ptpayTax") = "0.00"
                        rv("creditamtTax") = "0.00"
                    End If
                    ' When hdnCanteenCovered is "Y", ptpay, Noninsured and Totptpay are all 0, so
                    ' creditamt carries the whole NetAmount plus CR tax.
                    If hdnCanteenCovered.Value <> "Y" Then
                        Totptpay = Convert.ToDouble(dot.Rows(i).Item("PTPAY").ToString())
                        rv("ptpay") = Convert.ToDouble(dot.Rows(i).Item("PTPAY").ToString()) + Convert.ToDouble(rv("ptpayTax"))
                        str = IIf(IsDBNull(dot.Rows(i).Item("NONINSURD")), "0", dot.Rows(i).Item("NONINSURD"))
                        rv("Noninsured") = str
                        Totgross = Totgross + Convert.ToDouble(str)
                    Else
                        Totptpay = 0
                        rv("ptpay") = 0
                        rv("Noninsured") = 0
                    End If

                    rv("RIN_COPAYMENT") = dot.Rows(i).Item("COPAY").ToString()
                    rv("creditamt") = Convert.ToDouble(dot.Rows(i).Item("NetAmount").ToString()) - Convert.ToDouble(Totptpay) + Convert.ToDouble(rv("creditamtTax"))

                    rv("Instax") = Convert.ToDouble(dot.Rows(i).Item("Taxinsch").ToString())
                    rv("Noninstax") = Convert.ToDouble(dot.Rows(i).Item("Taxnoninsch").ToString())
                    rv("Instaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxinscr").ToString())
                    rv("Noninstaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxnoninscr").ToString())
                    rv("Split1ch") = Convert.ToDouble(dot.Rows(i).Item("Split1ch").ToString())
                    rv("Split2ch") = Convert.ToDouble(dot.Rows(i).Item("Split2ch").ToString())
                    rv("Split1cr") = Convert.ToDouble(dot.Rows(i).Item("Split1cr").ToString())
                    rv("Split2cr") = Convert.ToDouble(dot.Rows(i).Item("Split2cr").ToString())
                    rv("Inscess") = "0.00"
                    rv("Noninscess") = "0.00"
                    rv("Retgross") = "0.00"
                    rv("Retdiscount") = "0.00"

                    If Convert.ToDouble(rv("Grossamnt")) > 0 Then
                        firstdt.Rows.Add(rv)
                        slno = slno + 1
                    End If
                Next
                str = 0
            End If
            dot.Clear()
            ' Lab bill rows (rictype "BIL") are added even when gross is zero, unlike services,
            ' visits, pastry and pharmacy.
            dot = objdisbil.GET_LABBILLDATA(hidipno.Value, hddmcslnoforprint.Value)
            For i = 0 To dot.Rows.Count - 1
                Dim Pkcode As String = dot.Rows(i).Item("Pk_Code").ToString()
                If Pkcode = "" Then
                    rv = firstdt.NewRow
                    rv("Slno") = slno
                    rv("Category") = dot.Rows(i).Item("pccdesc").ToString()
                    rv("CategoryCode") = dot.Rows(i).Item("PC_CODE").ToString()
                    rv("Grossamnt") = Convert.ToDouble(dot.Rows(i).Item("Gross").ToString())
                    rv("discount") = dot.Rows(i).Item("Discount").ToString()
                    rv("retamnt") = "0.00"
                    ' Val reads a non-numeric Netamount as 0 instead of throwing.
                    rv("netamnt") = Val(dot.Rows(i).Item("Netamount").ToString())
                    rv("RIN_DISPER") = "0.00"
                    rv("RIN_RATE") = "0.00"
                    rv("RMC_OCCUPBY") = "P"

                    rv("rictype") = "BIL"
                    rv("Pkcode") = ""
                    rv("pkgamnt") = "0.00"
                    rv("PkgAdjAmt") = "0.00"

                    If taxenbld = "Y" Then
                        rv("ptpayTax") = dot.Rows(i).Item("Taxch").ToString()
                        rv("creditamtTax") = dot.Rows(i).Item("Taxcr").ToString()
                    Else
                        rv("ptpayTax") = "0.00"
                        rv("creditamtTax") = "0.00"
                    End If

                    ' Refunds reduce the patient share. Example: ptpay 300, Refundptpay 50 and
                    ' Taxch 15 give Totptpay 250 and a ptpay column of 265.
                    Totptpay = Val(dot.Rows(i).Item("ptpay").ToString()) - Convert.ToDouble(dot.Rows(i).Item("Refundptpay").ToString())
                    rv("ptpay") = Val(dot.Rows(i).Item("ptpay").ToString()) - Convert.ToDouble(dot.Rows(i).Item("Refundptpay").ToString()) + Convert.ToDouble(rv("ptpayTax"))

                    rv("RIN_COPAYMENT") = Val(dot.Rows(i).Item("copayment").ToString())
                    rv("creditamt") = Convert.ToDouble(dot.Rows(i).Item("Netamount").ToString()) - Convert.ToDouble(Totptpay) + Convert.ToDouble(rv("creditamtTax"))
                    ' Convert.ToDecimal here throws on an empty Noninsurd, unlike the DBNull guard
                    ' used in the service and visit sections.
                    str = Convert.ToDecimal(dot.Rows(i).Item("Noninsurd").ToString())
                    rv("Noninsured") = str
                    rv("Instax") = Convert.ToDouble(dot.Rows(i).Item("Taxinsch").ToString())
                    rv("Noninstax") = Convert.ToDouble(dot.Rows(i).Item("Taxnoninsch").ToString())
                    rv("Instaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxinscr").ToString())
                    rv("Noninstaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxnoninscr").ToString())
                    rv("Split1ch") = Convert.ToDouble(dot.Rows(i).Item("Split1ch").ToString())
                    rv("Split2ch") = Convert.ToDouble(dot.Rows(i).Item("Split2ch").ToString())
                    rv("Split1cr") = Convert.ToDouble(dot.Rows(i).Item("Split1cr").ToString())
                    rv("Split2cr") = Convert.ToDouble(dot.Rows(i).Item("Split2cr").ToString())
                    rv("Inscess") = "0.00"
                    rv("Noninscess") = "0.00"
                    rv("Retgross") = "0.00"
                    rv("Retdiscount") = "0.00"
                    Totgross = Totgross + Convert.ToDouble(str)

                    firstdt.Rows.Add(rv)
                    slno = slno + 1

                End If

            Next
            str = 0
            dot.Clear()
            dot = objdisbil.GET_PHARMACYDATA(hidipno.Value, hddmcslnoforprint.Value)
            ' Pharmacy rows take their category from the first row of FetchPharmcode, and every
            ' figure is taken net of returns.
            Dim pharmdt As DataTable = crobj.FetchPharmcode(Session("HoCode").ToString())

            For i = 0 To dot.Rows.Count - 1
                Dim Pkcode As String = dot.Rows(i).Item("Pk_Code").ToString()

                If Pkcode = "" Then
                    Dim taxch, cessch, taxcr, cesscr As Decimal
                    Dim NoninsuredAmt As Double
                    taxch = 0
                    cessch = 0
                    taxcr = 0
                    cesscr = 0


                    rv = firstdt.NewRow
                    rv("Slno") = slno
                    rv("Category") = pharmdt.Rows(0).Item("PHDESC").ToString()
                    rv("CategoryCode") = pharmdt.Rows(0).Item("IPC_PHCODE").ToString()
                    rv("Grossamnt") = Convert.ToDecimal(dot.Rows(i).Item("Gross").ToString())
                    rv("discount") = Convert.ToDecimal(dot.Rows(i).Item("Discount").ToString())
                    rv("retamnt") = Convert.ToDecimal(dot.Rows(i).Item("Retnet").ToString())
                    ' Example: Gross 500, Discount 50 and Retnet 100 give netamnt 300.
                    rv("netamnt") = Convert.ToDecimal(rv("Grossamnt")) - (Convert.ToDecimal(rv("discount")) + Convert.ToDecimal(rv("retamnt")))
                    ' The copay is the sale copay less the return copay.
                    rv("RIN_COPAYMENT") = Convert.ToDecimal(dot.Rows(i).Item("Copay")) - Convert.ToDecimal(dot.Rows(i).Item("Retcopay"))
                    rv("RIN_DISPER") = "0.00"
                    rv("RIN_MODULESLNO") = ""
                    rv("RIN_RATE") = "0.00"
                    rv("rpcscheme") = ""
                    rv("RMC_OCCUPBY") = "P"
                    rv("rictype") = "PHY"
                    rv("Pkcode") = ""
                    rv("pkgamnt") = "0.00"
                    rv("PkgAdjAmt") = "0.00"

                    ' Noninsured, CH and CR tax and CH and CR cess are each the sale value minus
                    ' the return value.
                    NoninsuredAmt = Convert.ToDouble(dot.Rows(i).Item("Noninsured").ToString()) - Convert.ToDouble(dot.Rows(i).Item("Retnoninsured").ToString())
                    taxch = Convert.ToDecimal(dot.Rows(i).Item("Taxch").ToString()) - Convert.ToDecimal(dot.Rows(i).Item("Rettaxch").ToString())
                    cessch = Convert.ToDecimal(dot.Rows(i).Item("Cessch").ToString()) - Convert.ToDecimal(dot.Rows(i).Item("Retcessch").ToString())

                    taxcr = Convert.ToDecimal(dot.Rows(i).Item("Taxcr").ToString()) - Convert.ToDecimal(dot.Rows(i).Item("Rettaxcr").ToString())

                    cesscr = Convert.ToDecimal(dot.Rows(i).Item("Cesscr").ToString()) - Convert.ToDecimal(dot.Rows(i).Item("Retcesscr").ToString())
                    rv("Noninsured") = NoninsuredAmt
                    rv("Instax") = Convert.ToDouble(dot.Rows(i).Item("Taxinsch").ToString())
                    rv("Noninstax") = Convert.ToDouble(dot.Rows(i).Item("Taxnoninsch").ToString())
                    rv("Instaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxinscr").ToString())
                    rv("Noninstaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxnoninscr").ToString())
                    ' Pharmacy rows carry no tax splits; their cess goes to Inscess from the CR
                    ' side and Noninscess from the CH side instead.
                    rv("Split1ch") = "0"
                    rv("Split2ch") = "0"
                    rv("Split1cr") = "0"
                    rv("Split2cr") = "0"
                    rv("Inscess") = cesscr
                    rv("Noninscess") = cessch
                    If taxenbld = "Y" Then
                        rv("ptpayTax") = taxch
                        rv("creditamtTax") = taxcr
                    Else
                        rv("ptpayTax") = "0.00"
                        rv("creditamtTax") = "0.00"

                    End If
                    ' Example: Ptpay 120 and Retptpay 20 give Totptpay 100; with netamnt 300 and
                    ' taxcr 15, creditamt is 215.
                    Totptpay = Convert.ToDecimal(dot.Rows(i).Item("Ptpay").ToString()) - Convert.ToDecimal(dot.Rows(i).Item("Retptpay").ToString())
                    rv("ptpay") = Convert.ToDouble(Convert.ToDecimal(dot.Rows(i).Item("Ptpay").ToString()) - Convert.ToDecimal(dot.Rows(i).Item("Retptpay").ToString())) + Convert.ToDouble(rv("ptpayTax"))

                    rv("creditamt") = Convert.ToDouble(Convert.ToDecimal(rv("netamnt")) - Totptpay) + Convert.ToDouble(rv("creditamtTax"))
                    ' Return gross and return discount are kept so the grouping loop can subtract
                    ' them from the pharmacy gross and the discount.
                    rv("Retgross") = Convert.ToDecimal(dot.Rows(i).Item("Retgross").ToString())
                    rv("Retdiscount") = Convert.ToDecimal(dot.Rows(i).Item("Retdiscount").ToString())

                    Totgross = Totgross + Convert.ToDouble(NoninsuredAmt)

                    If Convert.ToDouble(rv("Grossamnt")) > 0 Then
                        firstdt.Rows.Add(rv)
                        slno = slno + 1
                    End If

                End If

            Next
            str = 0
            dot.Clear()
            dot = objdisbil.GET_surgeryotherDATA(hidipno.Value, hddmcslnoforprint.Value)
            For i = 0 To dot.Rows.Count - 1
                Dim Pkcode As String = dot.Rows(i).Item("Pk_Code").ToString()

                If Pkcode = "" Then
                    rv = firstdt.NewRow
                    rv("Slno") = slno
                    rv("Category") = dot.Rows(i).Item("PCC_DESC").ToString()
                    rv("CategoryCode") = dot.Rows(i).Item("PC_CODE").ToString()
                    ' Surgery-other gross is SRN_QTY times SRN_RATE, and net subtracts
                    ' SRN_DISCOUNT. Example: 2 × 500 with discount 100 gives gross 1000 and net
                    ' 900.
                    rv("Grossamnt") = (Convert.ToDouble(dot.Rows(i).Item("SRN_QTY").ToString()) * Convert.ToDouble(dot.Rows(i).Item("SRN_RATE").ToString()))
                    rv("discount") = dot.Rows(i).Item("SRN_DISCOUNT").ToString()
                    rv("retamnt") = "0.00"
                    rv("netamnt") = (Convert.ToDouble(dot.Rows(i).Item("SRN_QTY").ToString()) * Convert.ToDouble(dot.Rows(i).Item("SRN_RATE").ToString())) - Convert.ToDouble(dot.Rows(i).Item("SRN_DISCOUNT"))
                    rv("RIN_COPAYMENT") = dot.Rows(i).Item("RPN_COPAYMENT").ToString()
                    rv("RIN_DISPER") = "0.00"
                    rv("RIN_MODULESLNO") = dot.Rows(i).Item("SR_SLNO").ToString()
                    rv("RIN_RATE") = dot.Rows(i).Item("SRN_RATE").ToString()
                    ' The scheme flag from the source row drives both the ptpay rule and the
                    ' insured or non-insured tax columns below.
                    rv("rpcscheme") = dot.Rows(i).Item("RPC_SCHEME").ToString()
                    rv("RMC_OCCUPBY") = "P"
                    rv("rictype") = "SUG"
                    rv("Pkcode") = ""
                    rv("pkgamnt") = "0.00"
                    rv("PkgAdjAmt") = "0.00"

                    If taxenbld = "Y" Then

                        rv("ptpayTax") = dot.Rows(i).Item("Taxch").ToString()
                        rv("creditamtTax") = dot.Rows(i).Item("Taxcr").ToString()

                    Else
                        rv("ptpayTax") = "0.00"
                        rv("creditamtTax") = "0.00"

                    End If

                    ' Scheme "Y" charges only the copay plus CH tax to ptpay and leaves Noninsured
                    ' unset; otherwise the whole net plus CH tax goes to ptpay and the net counts
                    ' as Noninsured.
                    If rv("rpcscheme") = "Y" Then
                        Totptpay = Convert.ToDouble(rv("RIN_COPAYMENT"))
                        rv("ptpay") = rv("RIN_COPAYMENT") + Convert.ToDouble(rv("ptpayTax"))

                    Else

                        str = (Convert.ToDouble(dot.Rows(i).Item("SRN_QTY").ToString()) * Convert.ToDouble(dot.Rows(i).Item("SRN_RATE").ToString())) - Convert.ToDouble(dot.Rows(i).Item("SRN_DISCOUNT"))
                        Totgross = Totgross + Convert.ToDouble(str)
                        Totptpay = (Convert.ToDouble(dot.Rows(i).Item("SRN_QTY").ToString()) * Convert.ToDouble(dot.Rows(i).Item("SRN_RATE").ToString())) - Convert.ToDouble(dot.Rows(i).Item("SRN_DISCOUNT"))
                        rv("ptpay") = (Convert.ToDouble(dot.Rows(i).Item("SRN_QTY").ToString()) * Convert.ToDouble(dot.Rows(i).Item("SRN_RATE").ToString())) - Convert.ToDouble(dot.Rows(i).Item("SRN_DISCOUNT")) + Convert.ToDouble(rv("ptpayTax"))
                        rv("Noninsured") = str

                    End If
                    If rv("rpcscheme") = "Y" Then

                        ' Scheme rows report their tax under Instax and Instaxcr, other rows under
                        ' Noninstax and Noninstaxcr, with the unused pair set to "0.00".
                        rv("Instax") = Convert.ToDouble(dot.Rows(i).Item("Taxch").ToString())
                        rv("Instaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxcr").ToString())
                        rv("Noninstax") = "0.00"
                        rv("Noninstaxcr") = "0.00"
                    Else
                        rv("Instax") = "0.00"
                        rv("Instaxcr") = "0.00"
                        rv("Noninstax") = Convert.ToDouble(dot.Rows(i).Item("Taxch").ToString())
                        rv("Noninstaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxcr").ToString())

                    End If

                    rv("Split1ch") = Convert.ToDouble(dot.Rows(i).Item("Split1ch").ToString())
                    rv("Split2ch") = Convert.ToDouble(dot.Rows(i).Item("Split2ch").ToString())
                    rv("Split1cr") = Convert.ToDouble(dot.Rows(i).Item("Split1cr").ToString())
                    rv("Split2cr") = Convert.ToDouble(dot.Rows(i).Item("Split2cr").ToString())

                    ' creditamt is net minus ptpay, and ptpay already includes CH tax. Example:
                    ' net 900, copay 180 and Taxch 9 give ptpay 189 and creditamt 711.
                    rv("creditamt") = Convert.ToDecimal(rv("netamnt")) - Convert.ToDecimal(rv("ptpay"))

                    firstdt.Rows.Add(rv)
                    slno = slno + 1
                End If

            Next
            str = 0
            dot.Clear()
            ' Patient surgery detail rows use SRN_AMOUNT as both gross and netamnt; the discount
            ' only lowers ptpay and Noninsured on the non-scheme path. These rows are added
            ' without a gross check.
            dot = objdisbil.GET_patsurdetldata(hidipno.Value, hddmcslnoforprint.Value)
            For i = 0 To dot.Rows.Count - 1
                Dim Pkcode As String = dot.Rows(i).Item("Pk_Code").ToString()

                If Pkcode = "" Then

                    rv = firstdt.NewRow
                    rv("Slno") = slno
                    rv("Category") = dot.Rows(i).Item("PCC_DESC").ToString()
                    rv("CategoryCode") = dot.Rows(i).Item("PC_CODE").ToString()
                    rv("Grossamnt") = dot.Rows(i).Item("SRN_AMOUNT").ToString()
                    rv("discount") = dot.Rows(i).Item("SRN_DISCOUNT").ToString()
                    rv("retamnt") = "0.00"
                    rv("netamnt") = dot.Rows(i).Item("SRN_AMOUNT").ToString()
                    rv("RIN_COPAYMENT") = dot.Rows(i).Item("RPN_COPAYMENT").ToString()
                    rv("RIN_DISPER") = "0.00"
                    rv("RIN_MODULESLNO") = dot.Rows(i).Item("SR_SLNO").ToString()
                    rv("RIN_RATE") = "0.00"
                    rv("rpcscheme") = dot.Rows(i).Item("RPC_SCHEME").ToString()
                    rv("RMC_OCCUPBY") = "P"
                    rv("rictype") = "SUG"
                    rv("Pkcode") = ""
                    rv("pkgamnt") = "0.00"
                    rv("PkgAdjAmt") = "0.00"

                    If taxenbld = "Y" Then

                        rv("ptpayTax") = dot.Rows(i).Item("TAXCH").ToString()
                        rv("creditamtTax") = dot.Rows(i).Item("TAXCR").ToString()

                    Else
                        rv("ptpayTax") = "0.00"
                        rv("creditamtTax") = "0.00"

                    End If

                    If rv("rpcscheme") = "Y" Then
                        Totptpay = Convert.ToDouble(rv("RIN_COPAYMENT"))
                        rv("ptpay") = rv("RIN_COPAYMENT") + Convert.ToDouble(rv("ptpayTax"))

                    Else

                        ' Example: SRN_AMOUNT 5000 and discount 500 give Noninsured 4500 and ptpay
                        ' 4500 plus CH tax.
                        str = Convert.ToDecimal(rv("Grossamnt")) - Convert.ToDecimal(rv("discount"))
                        Totgross = Totgross + Convert.ToDouble(str)
                        Totptpay = Convert.ToDecimal(rv("Grossamnt")) - Convert.ToDecimal(rv("discount"))
                        rv("ptpay") = Convert.ToDouble(Convert.ToDecimal(rv("Grossamnt")) - Convert.ToDecimal(rv("discount"))) + Convert.ToDouble(rv("ptpayTax"))
                        rv("Noninsured") = str

                    End If
                    If rv("rpcscheme") = "Y" Then

                        rv("Instax") = Convert.ToDouble(dot.Rows(i).Item("Taxch").ToString())
                        rv("Instaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxcr").ToString())
                        rv("Noninstax") = "0.00"
                        rv("Noninstaxcr") = "0.00"
                    Else
                        rv("Instax") = "0.00"
                        rv("Instaxcr") = "0.00"
                        rv("Noninstax") = Convert.ToDouble(dot.Rows(i).Item("Taxch").ToString())
                        rv("Noninstaxcr") = Convert.ToDouble(dot.Rows(i).Item("Taxcr").ToString())

                    End If

                    rv("Split1ch") = Convert.ToDouble(dot.Rows(i).Item("Split1ch").ToString())
                    rv("Split2ch") = Convert.ToDouble(dot.Rows(i).Item("Split2ch").ToString())
                    rv("Split1cr") = Convert.ToDouble(dot.Rows(i).Item("Split1cr").ToString())
                    rv("Split2cr") = Convert.ToDouble(dot.Rows(i).Item("Split2cr").ToString())

                    rv("creditamt") = Convert.ToDecimal(rv("netamnt")) - Convert.ToDecimal(rv("ptpay"))

                    firstdt.Rows.Add(rv)
                    slno = slno + 1
                End If

            Next
            str = 0
            dot.Clear()
            dot = objdisbil.GET_patsurgDATA(hidipno.Value, hddmcslnoforprint.Value)
            For i = 0 To dot.Rows.Count - 1
                Dim Pkcode As String = dot.Rows(i).Item("Pk_Code").ToString()

                If Pkcode = "" Then
                    ' Each surgery row can yield an operation line and a theater line. An empty
                    ' amount counts as 0, and only a positive amount produces a line.
                    If Convert.ToDouble(IIf(dot.Rows(i).Item("SRN_OPERATION").ToString() = "", "0", dot.Rows(i).Item("SRN_OPERATION").ToString())) > 0 Then
                        rv = firstdt.NewRow
                        rv("Slno") = slno
                        ' Operation and theater lines take their category name and code from the
                        ' parameter row read at the start.
                        rv("Category") = dtipdeparamdata.Rows(0).Item("OPERDESC").ToString()
                        rv("CategoryCode") = dtipdeparamdata.Rows(0).Item("IPC_OPER").ToString()
                        ' The operation line uses SRN_OPERATION less SRN_OPERDIS, with its own
                        ' copay, discount percent, scheme flag and Opertax and OperSplit columns.
                        rv("Grossamnt") = Convert.ToDouble(dot.Rows(i).Item("SRN_OPERATION"))
                        rv("discount") = dot.Rows(i).Item("SRN_OPERDIS")
                        rv("retamnt") = "0.00"
                        rv("netamnt") = Convert.ToDouble(dot.Rows(i).Item("SRN_OPERATION")) - Convert.ToDouble(dot.Rows(i).Item("SRN_OPERDIS"))
                        rv("RIN_COPAYMENT") = dot.Rows(i).Item("SRN_OPERCOPAYAMT").ToString()
                        rv("RIN_DISPER") = dot.Rows(i).Item("SRN_OPERDISPER").ToString()
                        rv("rpcscheme") = dot.Rows(i).Item("SRN_OPERSCHEME").ToString()
                        rv("RMC_OCCUPBY") = "P"
                        rv("rictype") = "SUG"
                        rv("Pkcode") = ""
                        rv("pkgamnt") = "0.00"
                        rv("PkgAdjAmt") = "0.00"

                        If taxenbld = "Y" Then

                            rv("ptpayTax") = dot.Rows(i).Item("Opertaxch").ToString()
                            rv("creditamtTax") = dot.Rows(i).Item("Opertaxcr").ToString()

                        Else
                            rv("ptpayTax") = "0.00"
                            rv("creditamtTax") = "0.00"

                        End If

                        If rv("rpcscheme") = "Y" Then
                            ' Scheme operation lines charge only the operation copay plus CH tax
                            ' to the patient.
                            Totptpay = Convert.ToDecimal(rv("RIN_COPAYMENT"))
                            rv("ptpay") = rv("RIN_COPAYMENT") + Convert.ToDouble(rv("ptpayTax"))

                        Else

                            str = Convert.ToDouble(dot.Rows(i).Item("SRN_OPERATION")) - Convert.ToDouble(dot.Rows(i).Item("SRN_OPERDIS"))
                            Totgross = Totgross + Convert.ToDouble(str)
                            Totptpay = Convert.ToDouble(dot.Rows(i).Item("SRN_OPERATION")) - Convert.ToDouble(dot.Rows(i).Item("SRN_OPERDIS"))
                            rv("ptpay") = Convert.ToDouble(dot.Rows(i).Item("SRN_OPERATION")) - Convert.ToDouble(dot.Rows(i).Item("SRN_OPERDIS")) + Convert.ToDouble(rv("ptpayTax"))
                            rv("Noninsured") = str

                        End If
                        If rv("rpcscheme") = "Y" Then

                            rv("Instax") = Convert.ToDouble(dot.Rows(i).Item("Opertaxch").ToString())
                            rv("Instaxcr") = Convert.ToDouble(dot.Rows(i).Item("Opertaxcr").ToString())
                            rv("Noninstax") = "0.00"
                            rv("Noninstaxcr") = "0.00"
                        Else
                            rv("Instax") = "0.00"
                            rv("Instaxcr") = "0.00"
                            rv("Noninstax") = Convert.ToDouble(dot.Rows(i).Item("Opertaxch").ToString())
                            rv("Noninstaxcr") = Convert.ToDouble(dot.Rows(i).Item("Opertaxcr").ToString())

                        End If

                        rv("Split1ch") = Convert.ToDouble(dot.Rows(i).Item("OperSplit1ch").ToString())
                        rv("Split2ch") = Convert.ToDouble(dot.Rows(i).Item("OperSplit2ch").ToString())
                        rv("Split1cr") = Convert.ToDouble(dot.Rows(i).Item("OperSplit1cr").ToString())
                        rv("Split2cr") = Convert.ToDouble(dot.Rows(i).Item("OperSplit2cr").ToString())

                        rv("creditamt") = Convert.ToDecimal(rv("netamnt")) - Convert.ToDecimal(rv("ptpay"))

                        firstdt.Rows.Add(rv)
                        slno = slno + 1
                    End If

                    ' str is cleared so a Noninsured value from the operation line is not carried
                    ' into the theater line.
                    str = 0

                    ' The theater line mirrors the operation line, using SRN_THEATER, SRN_THEARDIS
                    ' and the Theattax and TheatSplit columns.
                    If Convert.ToDouble(IIf(dot.Rows(i).Item("SRN_THEATER").ToString() = "", "0", dot.Rows(i).Item("SRN_THEATER").ToString())) > 0 Then
                        rv = firstdt.NewRow
                        rv("Slno") = slno
                        rv("Category") = dtipdeparamdata.Rows(0).Item("THERDESC").ToString()
                        rv("CategoryCode") = dtipdeparamdata.Rows(0).Item("IPC_THER").ToString()
                        rv("Grossamnt") = Convert.ToDouble(dot.Rows(i).Item("SRN_THEATER"))
                        rv("discount") = dot.Rows(i).Item("SRN_THEARDIS")
                        rv("retamnt") = "0.00"
                        rv("netamnt") = Convert.ToDouble(dot.Rows(i).Item("SRN_THEATER")) - Convert.ToDouble(dot.Rows(i).Item("SRN_THEARDIS"))
                        rv("RIN_COPAYMENT") = dot.Rows(i).Item("SRN_THERCOPAYAMT").ToString()
                        rv("RIN_DISPER") = dot.Rows(i).Item("SRN_THEARDISPER").ToString()
                        rv("rpcscheme") = dot.Rows(i).Item("SRN_THERSCHEME").ToString()
                        rv("RMC_OCCUPBY") = "P"
                        rv("rictype") = "SUG"
                        rv("Pkcode") = ""
                        rv("pkgamnt") = "0.00"
                        rv("PkgAdjAmt") = "0.00"

                        If taxenbld = "Y" Then

                            rv("ptpayTax") = dot.Rows(i).Item("Theattaxch").ToString()
                            rv("creditamtTax") = dot.Rows(i).Item("Theattaxcr").ToString()

                        Else
                            rv("ptpayTax") = "0.00"
                            rv("creditamtTax") = "0.00"

                        End If

                        If rv("rpcscheme") = "Y" Then
                            Totptpay = Convert.ToDecimal(rv("RIN_COPAYMENT"))
                            rv("ptpay") = rv("RIN_COPAYMENT") + Convert.ToDouble(rv("ptpayTax"))

                        Else

                            str = Convert.ToDouble(dot.Rows(i).Item("SRN_THEATER")) - Convert.ToDouble(dot.Rows(i).Item("SRN_THEARDIS"))
                            Totgross = Totgross + Convert.ToDouble(str)
                            Totptpay = Convert.ToDouble(dot.Rows(i).Item("SRN_THEATER")) - Convert.ToDouble(dot.Rows(i).Item("SRN_THEARDIS"))
                            rv("ptpay") = Convert.ToDouble(dot.Rows(i).Item("SRN_THEATER")) - Convert.ToDouble(dot.Rows(i).Item("SRN_THEARDIS")) + Convert.ToDouble(rv("ptpayTax"))
                            rv("Noninsured") = str

                        End If
                        If rv("rpcscheme") = "Y" Then

                            rv("Instax") = Convert.ToDouble(dot.Rows(i).Item("Theattaxch").ToString())
                            rv("Instaxcr") = Convert.ToDouble(dot.Rows(i).Item("Theattaxcr").ToString())
                            rv("Noninstax") = "0.00"
                            rv("Noninstaxcr") = "0.00"
                        Else
                            rv("Instax") = "0.00"
                            rv("Instaxcr") = "0.00"
                            rv("Noninstax") = Convert.ToDouble(dot.Rows(i).Item("Theattaxch").ToString())
                            rv("Noninstaxcr") = Convert.ToDouble(dot.Rows(i).Item("Theattaxcr").ToString())

                        End If

                        rv("Split1ch") = Convert.ToDouble(dot.Rows(i).Item("TheatSplit1ch").ToString())
                        rv("Split2ch") = Convert.ToDouble(dot.Rows(i).Item("TheatSplit2ch").ToString())
                        rv("Split1cr") = Convert.ToDouble(dot.Rows(i).Item("TheatSplit1cr").ToString())
                        rv("Split2cr") = Convert.ToDouble(dot.Rows(i).Item("TheatSplit2cr").ToString())

                        rv("creditamt") = Convert.ToDecimal(rv("netamnt")) - Convert.ToDecimal(rv("ptpay"))

                        firstdt.Rows.Add(rv)
                        slno = slno + 1
                    End If
                End If

            Next
            str = 0
            ' IncludeTax needs the checkbox, tax not disabled and hidTaxreqd "Y", the same three
            ' conditions TaxSettingCalculation uses. It governs tax on the allservices list built
            ' further down.
            Dim IncludeTax As Boolean = False
            If chkIncludeTax.Checked = True Then
                If hidTaxenabled.Value <> "N" Then
                    If hidTaxreqd.Value = "Y" Then
                        IncludeTax = True
                    End If
                End If
            End If

            ' Room rent is billed per repeater row, but only for rows with an empty hidPkCode.
            ' Each category returned by GET_ROOMRENTDATA gives one firstdt row.
            If rptPtRoomSearch.Items.Count > 0 Then
                Dim RtCode, ptSrnno, occupBy, DrnSlno As String
                Dim m As Integer
                For m = 0 To rptPtRoomSearch.Items.Count - 1
                    RtCode = CType(Me.rptPtRoomSearch.Items(m).FindControl("hfRtCode"), HtmlInputHidden).Value
                    ptSrnno = CType(Me.rptPtRoomSearch.Items(m).FindControl("hidrmslno"), HtmlInputHidden).Value
                    occupBy = CType(Me.rptPtRoomSearch.Items(m).FindControl("hFoccupBy"), HtmlInputHidden).Value
                    DrnSlno = CType(Me.rptPtRoomSearch.Items(m).FindControl("hfRmDays"), HtmlInputHidden).Value
                    DrnSlno = Val(CType(Me.rptPtRoomSearch.Items(m).FindControl("lblDays"), TextBox).Text)

                    Dim PkCode As String
                    PkCode = CType(Me.rptPtRoomSearch.Items(m).FindControl("hidPkCode"), HtmlInputHidden).Value

                    If PkCode = "" Then

                        RoomRentDT = objdisbil.GET_ROOMRENTDATA(hidipno.Value, RtCode, ptSrnno, occupBy)
                        Dim k As Integer
                        For k = 0 To RoomRentDT.Rows.Count - 1
                            rv = firstdt.NewRow
                            rv("Slno") = slno
                            rv("Category") = RoomRentDT.Rows(k).Item("PCC_DESC").ToString()
                            rv("CategoryCode") = RoomRentDT.Rows(k).Item("PC_CODE").ToString()

                            Dim RentDead As New DataTable

                            ' The day count is read from the editable lblDays box, not from
                            ' hfRmDays. Example: 3 days at 1000 give gross 3000, and a 10%
                            ' discount gives 300 and net 2700.
                            Dim Nodays As Double = Val(CType(Me.rptPtRoomSearch.Items(m).FindControl("lblDays"), TextBox).Text)
                            ' Gross is stored already formatted to decimalcount places, and the
                            ' discount is derived from the unformatted product.
                            rv("Grossamnt") = FormatNumber(Nodays * Convert.ToDouble(RoomRentDT.Rows(k).Item("RDN_AMOUNT").ToString()), decimalcount, , , TriState.False)
                            rv("discount") = Nodays * Convert.ToDouble(RoomRentDT.Rows(k).Item("RDN_AMOUNT").ToString()) * Convert.ToDouble(RoomRentDT.Rows(k).Item("RDN_DISCOUNTPER").ToString()) / 100
                            rv("retamnt") = "0.00"
                            rv("netamnt") = Convert.ToDouble(rv("Grossamnt")) - Convert.ToDouble(rv("discount"))
                            rv("RIN_DISPER") = RoomRentDT.Rows(k).Item("RDN_DISCOUNTPER").ToString()
                            rv("RIN_MODULESLNO") = RoomRentDT.Rows(k).Item("RM_SLNO").ToString()
                            rv("RIN_RATE") = "0.00"
                            rv("rpcscheme") = RoomRentDT.Rows(k).Item("RPC_SCHEME").ToString()
                            rv("RMC_OCCUPBY") = "P"
                            rv("rictype") = "ROM"
                            rv("Pkcode") = ""
                            rv("pkgamnt") = "0.00"
                            rv("PkgAdjAmt") = "0.00"
                            ' A DBNull copay percent becomes "0.00", so the copay amount is 0.
                            Dim copay As Object = IIf(IsDBNull(RoomRentDT.Rows(k).Item("IP_COPAYMENTOER")), "0.00", RoomRentDT.Rows(k).Item("IP_COPAYMENTOER"))
                            Dim copayamount As Object
                            ' In mode "G" the copay is taken on gross. Mode "D" also takes it on
                            ' gross, then recomputes the discount on gross minus copay. Any other
                            ' value takes it on the discounted net. With the example and a 20%
                            ' copay: "G" gives 600; "D" gives 600, discount 240 and net 2760;
                            ' otherwise it is 540.
                            If hfcopabased.Value = "G" Then
                                copayamount = Convert.ToDouble(rv("Grossamnt")) * Convert.ToDouble(copay) / 100
                            ElseIf hfcopabased.Value = "D" Then
                                copayamount = Convert.ToDouble(rv("Grossamnt")) * Convert.ToDouble(copay) / 100
                                rv("discount") = (Convert.ToDouble(rv("Grossamnt") - copayamount)) * Convert.ToDouble(RoomRentDT.Rows(k).Item("RDN_DISCOUNTPER").ToString()) / 100
                                rv("netamnt") = FormatNumber(Convert.ToDouble(rv("Grossamnt")) - Convert.ToDouble(rv("discount")), decimalcount, , , TriState.False)
                            Else
                                copayamount = Convert.ToDouble(rv("netamnt")) * Convert.ToDouble(copay) / 100
                            End If

                            ' Room tax is not recomputed here: the row's Tottaxch and Tottaxcr are
                            ' used as read, only when tax is enabled and chkIncludeTax is ticked.
                            ' This check does not include hidTaxreqd, unlike IncludeTax.
                            If taxenbld = "Y" And chkIncludeTax.Checked Then

                                rv("ptpayTax") = RoomRentDT.Rows(k).Item("Tottaxch").ToString()
                                rv("creditamtTax") = RoomRentDT.Rows(k).Item("Tottaxcr").ToString()

                            Else
                                rv("ptpayTax") = "0.00"
                                rv("creditamtTax") = "0.00"

                            End If
                            ' Scheme "N" puts the whole net plus CH tax on ptpay and counts it as
                            ' Noninsured. Any other value charges only the copay, with Noninsured
                            ' 0. Example: scheme "Y", copay 600 and no tax give ptpay 600 and
                            ' creditamt 2100.
                            If RoomRentDT.Rows(k).Item("RPC_SCHEME").ToString() = "N" Then
                                Totptpay = Convert.ToDouble(rv("netamnt"))
                                rv("ptpay") = Convert.ToDouble(rv("netamnt")) + Convert.ToDouble(rv("ptpayTax"))
                                str = (Convert.ToDecimal(rv("netamnt")))
                                Totgross = Totgross + str
                            Else
                                str = 0
                                Totptpay = copayamount
                                rv("ptpay") = copayamount + Convert.ToDouble(rv("ptpayTax"))
                            End If
                            rv("RIN_COPAYMENT") = copayamount
                            rv("creditamt") = Convert.ToDecimal(rv("netamnt")) - Convert.ToDecimal(rv("ptpay"))
                            rv("Noninsured") = str
                            rv("Instax") = Convert.ToDouble(RoomRentDT.Rows(k).Item("Taxinsch").ToString())
                            rv("Noninstax") = Convert.ToDouble(RoomRentDT.Rows(k).Item("Taxnoninsch").ToString())
                            rv("Instaxcr") = Convert.ToDouble(RoomRentDT.Rows(k).Item("Taxinscr").ToString())
                            rv("Noninstaxcr") = Convert.ToDouble(RoomRentDT.Rows(k).Item("Taxnoninscr").ToString())
                            rv("Split1ch") = Convert.ToDouble(RoomRentDT.Rows(k).Item("Split1ch").ToString())
                            rv("Split2ch") = Convert.ToDouble(RoomRentDT.Rows(k).Item("Split2ch").ToString())
                            rv("Split1cr") = Convert.ToDouble(RoomRentDT.Rows(k).Item("Split1cr").ToString())
                            rv("Split2cr") = Convert.ToDouble(RoomRentDT.Rows(k).Item("Split2cr").ToString())
                            rv("Inscess") = "0.00"
                            rv("Noninscess") = "0.00"
                            rv("Retgross") = "0.00"
                            rv("Retdiscount") = "0.00"

                            ' Room categories with zero gross, for example zero days, are not
                            ' billed.
                            If Convert.ToDouble(rv("Grossamnt")) > 0 Then
                                firstdt.Rows.Add(rv)
                                slno = slno + 1
                            End If
                        Next

                    End If
                Next

            End If

            ' Packages
            Dim dPackages As New DataTable
            ' Package rows come from GetPatientPackageDetails with mode "DB". There is one PKG row
            ' per package, with no tax, discount or copay.
            dPackages = objdisbil.GetPatientPackageDetails(hidipno.Value, "DB", "", "")

            For i = 0 To dPackages.Rows.Count - 1
                Dim PkgAmt As Double = Convert.ToDouble(dPackages.Rows(i).Item("Amount").ToString())
                Dim PkgAppAmt As Double = Convert.ToDouble(dPackages.Rows(i).Item("Appamount").ToString())
                str = 0
                rv = firstdt.NewRow
                rv("Slno") = slno
                rv("Category") = dPackages.Rows(i).Item("Pkc_Desc").ToString().ToUpper
                ' CategoryCode receives Pk_Code and Pkcode receives Pc_Code, so grouping keys
                ' packages by their package code. The grouping loop maps them back into PK_CODE
                ' and PC_CODE.
                rv("CategoryCode") = dPackages.Rows(i).Item("Pk_Code").ToString()
                rv("Pkcode") = dPackages.Rows(i).Item("Pc_Code").ToString()
                rv("Grossamnt") = PkgAmt
                rv("netamnt") = PkgAmt
                rv("pkgamnt") = PkgAmt
                ' Example: Amount 50000 and Appamount 45000 give PkgAdjAmt 5000.
                rv("PkgAdjAmt") = PkgAmt - PkgAppAmt

                ' With an insurance serial or a scheme code the whole package amount becomes
                ' creditamt. Otherwise the patient pays it all and it counts as Noninsured and
                ' toward Totgross.
                If hidinslno.Value <> "" Or hidsccode.Value <> "" Then

                    rv("ptpay") = "0.00"
                    rv("Noninsured") = "0.00"
                    rv("creditamt") = PkgAmt

                    str = 0
                    Totgross = Totgross + str

                Else

                    rv("ptpay") = PkgAmt
                    rv("Noninsured") = PkgAmt
                    rv("creditamt") = "0.00"
                    str = Convert.ToDecimal(rv("netamnt"))
                    Totgross = Totgross + str
                End If
                rv("discount") = "0.00"
                rv("retamnt") = "0.00"
                rv("RMC_OCCUPBY") = ""
                rv("rictype") = "PKG"
                rv("ptpayTax") = "0.00"
                rv("creditamtTax") = "0.00"
                rv("RIN_COPAYMENT") = "0.00"
                rv("Instax") = "0.00"
                rv("Noninstax") = "0.00"
                rv("Instaxcr") = "0.00"
                rv("Noninstaxcr") = "0.00"
                rv("Split1ch") = "0.00"
                rv("Split2ch") = "0.00"
                rv("Split1cr") = "0.00"
                rv("Split2cr") = "0.00"
                rv("Inscess") = "0.00"
                rv("Noninscess") = "0.00"
                rv("Retgross") = "0.00"
                rv("Retdiscount") = "0.00"
                If Convert.ToDouble(rv("Grossamnt")) > 0 Then

                    firstdt.Rows.Add(rv)
                    slno = slno + 1
                End If
            Next

            Dim dt As New DataTable
            Dim pkdays As New DataTable

            ' In this second pass over the repeater, roomrent gets one summary DTO per room row,
            ' package rooms included. allservices gets one detailed DTO per category from
            ' GetCategoryWiseDetl, and both lists go to UpdateDischargeBill.
            roomrent = New List(Of RoomRentdetlDto)
            allservices = New List(Of RoomRentdetlDto)

            Dim roomrentID As Integer
            For roomrentID = 0 To Me.rptPtRoomSearch.Items.Count - 1

                Dim roomrentdto As New RoomRentdetlDto

                Dim PTSRNO As String = CType(Me.rptPtRoomSearch.Items(roomrentID).FindControl("hidrmslno"), HtmlInputHidden).Value
                Dim RTCODE As String = CType(Me.rptPtRoomSearch.Items(roomrentID).FindControl("hfRtCode"), HtmlInputHidden).Value
                Dim DrnSlno As String = CType(Me.rptPtRoomSearch.Items(roomrentID).FindControl("hidDrnSlno"), HtmlInputHidden).Value
                Dim rentAmt As String = Convert.ToDouble(CType(Me.rptPtRoomSearch.Items(roomrentID).FindControl("lblRent"), TextBox).Text)
                Dim Nodays As String = Val(CType(Me.rptPtRoomSearch.Items(roomrentID).FindControl("lblDays"), TextBox).Text)
                Dim PkCode As String
                Dim OccupBy As String
                Dim OccupDate As String
                Dim DeoccupDate As String
                Dim occupDateCal As DateTime
                Dim DeoccupDateCal As DateTime
                PkCode = CType(Me.rptPtRoomSearch.Items(roomrentID).FindControl("hidPkCode"), HtmlInputHidden).Value
                OccupBy = CType(Me.rptPtRoomSearch.Items(roomrentID).FindControl("hFoccupBy"), HtmlInputHidden).Value
                OccupDate = CType(Me.rptPtRoomSearch.Items(roomrentID).FindControl("lblOccup"), Label).Text
                DeoccupDate = CType(Me.rptPtRoomSearch.Items(roomrentID).FindControl("lblRelease"), Label).Text
                ' Occupation and release dates are parsed from the row's display labels and stored
                ' as stdate and enddate on each category DTO.
                _genFun.ConvertToDate(OccupDate, occupDateCal, "dd/MM/yyyy hh:mm:ss tt")
                _genFun.ConvertToDate(DeoccupDate, DeoccupDateCal, "dd/MM/yyyy hh:mm:ss tt")
                _genFun.ConvertToDate(hidDischarge.Value, DischargeDate, "dd/MM/yyyy hh:mm:ss tt")
                roomrentdto.dischargeDate = DischargeDate
                pkdays = objdisbil.GetCategoryWiseDetl(PTSRNO, hidipno.Value, RTCODE, OccupBy, "")
                If pkdays.Rows.Count > 0 Then

                    For ss As Integer = 0 To pkdays.Rows.Count - 1
                        Dim roomrentList As New RoomRentdetlDto
                        roomrentList.rmslno = IIf(IsDBNull(pkdays.Rows(ss).Item("RM_SLNO")), Nothing, pkdays.Rows(ss).Item("RM_SLNO"))
                        roomrentList.ipno = IIf(IsDBNull(pkdays.Rows(ss).Item("IP_NO")), Nothing, pkdays.Rows(ss).Item("IP_NO"))
                        roomrentList.mhcode = IIf(IsDBNull(pkdays.Rows(ss).Item("RMC_MHCODE")), Nothing, pkdays.Rows(ss).Item("RMC_MHCODE"))
                        roomrentList.bdcode = IIf(IsDBNull(pkdays.Rows(ss).Item("BD_CODE")), Nothing, pkdays.Rows(ss).Item("BD_CODE"))
                        roomrentList.rmcoccupby = IIf(IsDBNull(pkdays.Rows(ss).Item("RMC_OCCUPBY")), Nothing, pkdays.Rows(ss).Item("RMC_OCCUPBY"))
                        roomrentList.rentsharetype = IIf(IsDBNull(pkdays.Rows(ss).Item("RMC_RENTSHARETYPE")), Nothing, pkdays.Rows(ss).Item("RMC_RENTSHARETYPE"))
                        roomrentList.minhourtaken = IIf(IsDBNull(pkdays.Rows(ss).Item("RMC_MINHOURTAKEN")), Nothing, pkdays.Rows(ss).Item("RMC_MINHOURTAKEN"))
                        roomrentList.rpcscheme = IIf(IsDBNull(pkdays.Rows(ss).Item("RPC_SCHEME")), Nothing, pkdays.Rows(ss).Item("RPC_SCHEME"))
                        roomrentList.pccode = IIf(IsDBNull(pkdays.Rows(ss).Item("PC_CODE")), Nothing, pkdays.Rows(ss).Item("PC_CODE"))
                        roomrentList.pkcode = IIf(IsDBNull(pkdays.Rows(ss).Item("RM_PKCODE")), Nothing, pkdays.Rows(ss).Item("RM_PKCODE"))
                        roomrentList.rccode = IIf(IsDBNull(pkdays.Rows(ss).Item("RC_CODE")), Nothing, pkdays.Rows(ss).Item("RC_CODE"))
                        roomrentList.rtcode = IIf(IsDBNull(pkdays.Rows(ss).Item("RT_CODE")), Nothing, pkdays.Rows(ss).Item("RT_CODE"))
                        roomrentList.dccode = IIf(IsDBNull(pkdays.Rows(ss).Item("DC_CODE")), Nothing, pkdays.Rows(ss).Item("DC_CODE"))
                        roomrentList.hospitalamt = IIf(IsDBNull(pkdays.Rows(ss).Item("RDN_HOSAMOUNT")), Nothing, pkdays.Rows(ss).Item("RDN_HOSAMOUNT"))
                        roomrentList.hourrate = IIf(IsDBNull(pkdays.Rows(ss).Item("RDN_HOURRATE")), Nothing, pkdays.Rows(ss).Item("RDN_HOURRATE"))
                        roomrentList.rdnamount = IIf(IsDBNull(pkdays.Rows(ss).Item("RDN_AMOUNT")), Nothing, pkdays.Rows(ss).Item("RDN_AMOUNT"))
                        roomrentList.order = IIf(IsDBNull(pkdays.Rows(ss).Item("RDN_ORDER")), Nothing, pkdays.Rows(ss).Item("RDN_ORDER"))
                        roomrentList.discountperc = IIf(IsDBNull(pkdays.Rows(ss).Item("RDN_DISCOUNTPER")), Nothing, pkdays.Rows(ss).Item("RDN_DISCOUNTPER"))
                        roomrentList.coperc = IIf(IsDBNull(pkdays.Rows(ss).Item("IP_COPAYMENTOER")), Nothing, pkdays.Rows(ss).Item("IP_COPAYMENTOER"))
                        roomrentList.insinfo = IIf(IsDBNull(pkdays.Rows(ss).Item("RMC_INSINFO")), Nothing, pkdays.Rows(ss).Item("RMC_INSINFO"))
                        roomrentList.Taxcode = IIf(IsDBNull(pkdays.Rows(ss).Item("RMC_TAXCODE")), Nothing, pkdays.Rows(ss).Item("RMC_TAXCODE"))
                        roomrentList.Taxper = IIf(IsDBNull(pkdays.Rows(ss).Item("RMN_TAXPER")), Nothing, pkdays.Rows(ss).Item("RMN_TAXPER"))
                        roomrentList.Taxsplitper = IIf(IsDBNull(pkdays.Rows(ss).Item("RMN_TAXSPLITPER")), Nothing, pkdays.Rows(ss).Item("RMN_TAXSPLITPER"))
                        roomrentList.Taxonnet = IIf(IsDBNull(pkdays.Rows(ss).Item("RMC_TAXONNET")), Nothing, pkdays.Rows(ss).Item("RMC_TAXONNET"))
                        Dim taxper, Taxsplitper As Double
                        taxper = Convert.ToDouble(roomrentList.Taxper)
                        Taxsplitper = Convert.ToDouble(roomrentList.Taxsplitper)

                        Dim Tottaxsplit1, Tottaxsplit2, Tottaxsplit1ch, Tottaxsplit2ch, Tottaxsplit1cr, Tottaxsplit2cr As Decimal
                        Tottaxsplit1 = 0
                        Tottaxsplit2 = 0
                        Tottaxsplit1ch = 0
                        Tottaxsplit2ch = 0
                        Tottaxsplit1cr = 0
                        Tottaxsplit2cr = 0
                        Dim copaytot, disamtot, netamtot, grossamt As Double
                        ' Gross per category is days times the daily RDN_AMOUNT. Example: 3 days
                        ' at 1000 give 3000.
                        grossamt = Convert.ToDouble(Nodays) * Convert.ToDouble(roomrentList.rdnamount)
                        ' The discount and copay order follows TaxSettingCalculation: "G" and no
                        ' insurance take both on gross, "N" takes the copay on the discounted net,
                        ' and "D" takes the discount after the copay. An unlisted mode with an
                        ' insurance serial assigns none of the three amounts.
                        If hidinslno.Value <> "" Then

                            If hfcopabased.Value = "G" Then
                                disamtot = grossamt * Convert.ToDouble(roomrentList.discountperc) / 100
                                copaytot = grossamt * Convert.ToDouble(roomrentList.coperc) / 100
                                netamtot = grossamt - disamtot
                            ElseIf hfcopabased.Value = "N" Then
                                disamtot = grossamt * Convert.ToDouble(roomrentList.discountperc) / 100
                                netamtot = grossamt - disamtot
                                copaytot = netamtot * Convert.ToDouble(roomrentList.coperc) / 100
                            ElseIf hfcopabased.Value = "D" Then
                                copaytot = grossamt * Convert.ToDouble(roomrentList.coperc) / 100
                                disamtot = (grossamt - copaytot) * Convert.ToDouble(roomrentList.discountperc) / 100
                                netamtot = grossamt - disamtot
                            End If

                        Else
                            disamtot = grossamt * Convert.ToDouble(roomrentList.discountperc) / 100
                            copaytot = grossamt * Convert.ToDouble(roomrentList.coperc) / 100
                            netamtot = grossamt - disamtot
                        End If
                        ' Tax follows TaxSettingCalculation but without the slab lookup. The base
                        ' is net or gross according to hidTaxbasedon, the tax is rounded to
                        ' decimalcount, and outside "V" an odd last fractional digit is raised by
                        ' one unit.
                        If IncludeTax = True Then

                            Dim Taxbase As Double
                            Dim roomtaxch, roomtaxcr As Double

                            If hidTaxbasedon.Value = "Y" Then
                                Taxbase = netamtot
                            Else
                                Taxbase = grossamt
                            End If
                            ' Example: a Taxbase of 2700 at 12% gives tottax 324.00; "00" is even,
                            ' so the value is unchanged, whereas 12.35 would become 12.36.
                            Dim tottax As Double = FormatNumber(Taxbase * taxper / 100, decimalcount, , , TriState.False)
                            If hidTaxenabled.Value = "V" Then
                                tottax = Math.Round(tottax, Convert.ToInt32(decimalcount))
                            Else
                                tottax = Math.Round(tottax, Convert.ToInt32(decimalcount))
                                Dim strtotTax As String = FormatNumber(tottax, decimalcount, , , TriState.False)
                                Dim iposition As Integer = InStr(strtotTax, ".")
                                If iposition > 0 Then
                                    Dim strpass As String = Mid(strtotTax, iposition + 1)
                                    If Len(strpass) > 1 And Val(strpass) Mod 2 <> 0 Then
                                        If decimalcount = 2 Then
                                            tottax = tottax + 0.01
                                        ElseIf decimalcount = 3 Then
                                            tottax = tottax + 0.001
                                        End If
                                    End If
                                End If

                            End If

                            ' These first CH and CR values are replaced below for scheme "Y" with
                            ' a rounded CH and a CR found by subtraction.
                            If roomrentList.rpcscheme = "Y" Then

                                roomtaxch = FormatNumber(tottax * Convert.ToDouble(roomrentList.coperc) / 100, decimalcount, , , TriState.False)
                                roomtaxcr = FormatNumber(tottax - roomtaxch, decimalcount, , , TriState.False)

                            Else

                                roomtaxch = FormatNumber(tottax, decimalcount, , , TriState.False)
                                roomtaxcr = 0
                            End If

                            ' Splits exist only when hidTaxenabled is "Y". Example: tottax 324
                            ' with split percent 50 gives 162 and 162.
                            If hidTaxenabled.Value = "Y" Then
                                If Taxsplitper > 0 Then
                                    Tottaxsplit1 = tottax * Taxsplitper / 100
                                    Tottaxsplit2 = tottax - Tottaxsplit1
                                End If
                            Else
                                Tottaxsplit1 = 0
                                Tottaxsplit2 = 0
                            End If

                            ' Each split's CH part is the copay percent, rounded, and CR is the
                            ' remainder. Example: 162 at 20% gives CH 32.40 and CR 129.60.
                            If roomrentList.rpcscheme = "Y" Then
                                ' calculate copay from tax
                                Tottaxsplit1ch = Tottaxsplit1 * Convert.ToDouble(roomrentList.coperc) / 100
                                Tottaxsplit1ch = Math.Round(Tottaxsplit1ch, Convert.ToInt32(decimalcount))
                                Tottaxsplit1cr = (Tottaxsplit1 - Tottaxsplit1ch)

                                Tottaxsplit2ch = Tottaxsplit2 * Convert.ToDouble(roomrentList.coperc) / 100
                                Tottaxsplit2ch = Math.Round(Tottaxsplit2ch, Convert.ToInt32(decimalcount))
                                Tottaxsplit2cr = Tottaxsplit2 - Tottaxsplit2ch


                                roomtaxch = tottax * Convert.ToDouble(roomrentList.coperc) / 100
                                roomtaxch = Math.Round(roomtaxch, Convert.ToInt32(decimalcount))
                                roomtaxcr = tottax - roomtaxch
                            Else
                                roomtaxch = tottax
                                roomtaxcr = FormatNumber(0, -1, , , TriState.False)
                                Tottaxsplit1ch = Tottaxsplit1
                                Tottaxsplit2ch = Tottaxsplit2
                                Tottaxsplit1cr = 0
                                Tottaxsplit2cr = 0

                            End If

                            roomrentList.Tottax = FormatNumber(tottax, decimalcount, , , TriState.False)
                            roomrentList.Tottaxch = FormatNumber(roomtaxch, decimalcount, , , TriState.False)
                            roomrentList.Tottaxcr = FormatNumber(roomtaxcr, decimalcount, , , TriState.False)
                            ' Taxsplitper is rewritten from a share of the tax to a share of the
                            ' amount. Example: Taxper 12 with split 50 becomes 6.
                            roomrentList.Taxsplitper = Convert.ToDouble(Convert.ToDecimal(roomrentList.Taxper)) * roomrentList.Taxsplitper / 100
                            roomrentList.Taxsplit1 = FormatNumber(Tottaxsplit1, decimalcount, , , TriState.False)
                            roomrentList.Taxsplit2 = FormatNumber(Tottaxsplit2, decimalcount, , , TriState.False)
                            roomrentList.Taxsplit1ch = FormatNumber(Tottaxsplit1ch, decimalcount, , , TriState.False)
                            roomrentList.Taxsplit2ch = FormatNumber(Tottaxsplit2ch, decimalcount, , , TriState.False)
                            roomrentList.Taxsplit1cr = FormatNumber(Tottaxsplit1cr, decimalcount, , , TriState.False)
                            roomrentList.Taxsplit2cr = FormatNumber(Tottaxsplit2cr, decimalcount, , , TriState.False)

                        Else
                            ' Without IncludeTax every tax field and Taxsplitper are stored as 0.
                            roomrentList.Tottax = 0
                            roomrentList.Tottaxch = 0
                            roomrentList.Tottaxcr = 0
                            roomrentList.Taxsplitper = 0
                            roomrentList.Taxsplit1 = 0
                            roomrentList.Taxsplit2 = 0
                            roomrentList.Taxsplit1ch = 0
                            roomrentList.Taxsplit2ch = 0
                            roomrentList.Taxsplit1cr = 0
                            roomrentList.Taxsplit2cr = 0
                        End If

                        ' Copay, discount and net computed above are stored with the days and the
                        ' parsed occupation, release and discharge dates.
                        roomrentList.copayamt = copaytot
                        roomrentList.disamt = disamtot
                        roomrentList.netamt = netamtot
                        roomrentList.docshperc = Nothing
                        roomrentList.days = Nodays
                        roomrentList.remarks = Nothing
                        roomrentList.cptcode = Nothing
                        roomrentList.actvityid = Nothing
                        roomrentList.modifier = Nothing
                        roomrentList.dmccancel = Nothing
                        roomrentList.drsPackage = Nothing
                        roomrentList.drsPackage = Nothing
                        roomrentList.stdate = occupDateCal
                        roomrentList.enddate = DeoccupDateCal
                        roomrentList.dischargeDate = DischargeDate
                        roomrentList.nursdays = Nothing
                        roomrentList.nursamt = "0"
                        allservices.Add(roomrentList)


                    Next

                End If

                ' The summary DTO carries the room's occupant, room type, slot serial, hidDrnSlno,
                ' the lblRent rate and the lblDays count.
                roomrentdto.rmcoccupby = OccupBy
                roomrentdto.rtcode = RTCODE
                roomrentdto.rmslno = PTSRNO
                roomrentdto.drslno = DrnSlno
                roomrentdto.rent = rentAmt
                roomrentdto.drndays = Nodays
                roomrentdto.drslno = DrnSlno

                roomrent.Add(roomrentdto)


            Next

            ' Grouping uses the distinct CategoryCode and Pkcode pairs of firstdt, and each pair
            ' becomes one DischargebilldetlDto. For every pair all firstdt rows are scanned, so
            ' the cost grows with groups times rows.
            Dim dtgroup As DataView = firstdt.DefaultView
            Dim dtGroup1 As DataTable

            dtGroup1 = dtgroup.ToTable(True, "CategoryCode", "Pkcode")
            Dim l As Integer

            For l = 0 To dtGroup1.Rows.Count - 1

                Dim allBilldtlist As New DischargebilldetlDto

                Dim labbilGross As Decimal = 0
                Dim labbildiscount As Decimal = 0
                Dim RoomHR As Decimal = 0
                Dim RoomGrs As Decimal = 0
                Dim Pharmgross As Decimal = 0
                Dim Pharmdiscount As Decimal = 0
                Dim cesach As Decimal = 0
                Dim taxch As Decimal = 0
                Dim InCessamt As Decimal = 0
                Dim Noncessamount As Decimal = 0
                Dim OPSplit1ch As Decimal = 0
                Dim OPSplit2ch As Decimal = 0
                Dim OPSplit1cr As Decimal = 0
                Dim OPSplit2cr As Decimal = 0
                Dim RoomNet As Decimal = 0
                Dim RoomDis As Decimal = 0
                Dim Suppgross As Decimal = 0
                Dim Suppdiscount As Decimal = 0
                Dim Suggross As Decimal = 0
                Dim Sugdiscount As Decimal = 0
                Dim Packgross As Decimal = 0
                Dim Packageamt As Decimal = 0
                Dim IpVisitgross As Decimal = 0
                Dim IpVisitdiscount As Decimal = 0
                Dim Pastrygross As Decimal = 0
                Dim Pastrydiscount As Decimal = 0
                Dim Totalnet As Decimal = 0
                Dim NonCoveredAmt As Decimal = 0
                Dim Totalptpayable As Decimal = 0
                Dim Totalcopayamount As Decimal = 0
                Dim Pkcode As String = ""
                Dim CategoryCode As String = ""
                Dim pkdiscount As Decimal = 0
                Dim retdiscount As Decimal = 0
                Dim Retgross As Decimal = 0
                Dim Totnoncovered As Decimal = 0
                Dim Totcopayamt As Decimal = 0
                Dim Totinstax As Decimal = 0

                ' Matching compares both keys as strings. Amounts go into per-rictype buckets,
                ' while Noninsured, ptpay less ptpayTax and RIN_COPAYMENT are summed for every
                ' matching row.
                For m As Integer = 0 To firstdt.Rows.Count - 1
                    If (firstdt.Rows(m).Item("CategoryCode").ToString()) = (dtGroup1.Rows(l).Item("CategoryCode").ToString()) AndAlso (firstdt.Rows(m).Item("Pkcode").ToString()) = (dtGroup1.Rows(l).Item("Pkcode").ToString()) Then

                        Totalnet = Totalnet + Convert.ToDecimal(firstdt.Rows(m).Item("Grossamnt").ToString())
                        NonCoveredAmt = NonCoveredAmt + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())
                        Totalptpayable = Totalptpayable + Convert.ToDecimal(firstdt.Rows(m).Item("netamnt").ToString())
                        Totinstax = Totinstax + Convert.ToDecimal(firstdt.Rows(m).Item("Instax").ToString())
                        Pkcode = firstdt.Rows(m).Item("Category").ToString()
                        CategoryCode = firstdt.Rows(m).Item("CategoryCode").ToString()

                        ' ROM, SVR, IPV and SUG rows each add gross to their own bucket, discount
                        ' to pkdiscount, ptpayTax to taxch, creditamtTax to cesach, and the four
                        ' split columns.
                        If firstdt.Rows(m).Item("rictype").ToString() = "ROM" Then

                            RoomNet = RoomNet + Convert.ToDecimal(firstdt.Rows(m).Item("Grossamnt").ToString())
                            RoomDis = RoomDis + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())
                            pkdiscount = pkdiscount + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())
                            taxch = taxch + Convert.ToDecimal(firstdt.Rows(m).Item("ptpayTax").ToString())
                            cesach = cesach + Convert.ToDecimal(firstdt.Rows(m).Item("creditamtTax").ToString())

                            OPSplit1ch = OPSplit1ch + Convert.ToDecimal(firstdt.Rows(m).Item("Split1ch").ToString())
                            OPSplit2ch = OPSplit2ch + Convert.ToDecimal(firstdt.Rows(m).Item("Split2ch").ToString())
                            OPSplit1cr = OPSplit1cr + Convert.ToDecimal(firstdt.Rows(m).Item("Split1cr").ToString())
                            OPSplit2cr = OPSplit2cr + Convert.ToDecimal(firstdt.Rows(m).Item("Split2cr").ToString())

                        ElseIf firstdt.Rows(m).Item("rictype").ToString() = "SVR" Then

                            Suppgross = Suppgross + Convert.ToDecimal(firstdt.Rows(m).Item("Grossamnt").ToString())
                            Suppdiscount = Suppdiscount + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())
                            pkdiscount = pkdiscount + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())
                            taxch = taxch + Convert.ToDecimal(firstdt.Rows(m).Item("ptpayTax").ToString())
                            cesach = cesach + Convert.ToDecimal(firstdt.Rows(m).Item("creditamtTax").ToString())
                            OPSplit1ch = OPSplit1ch + Convert.ToDecimal(firstdt.Rows(m).Item("Split1ch").ToString())
                            OPSplit2ch = OPSplit2ch + Convert.ToDecimal(firstdt.Rows(m).Item("Split2ch").ToString())
                            OPSplit1cr = OPSplit1cr + Convert.ToDecimal(firstdt.Rows(m).Item("Split1cr").ToString())
                            OPSplit2cr = OPSplit2cr + Convert.ToDecimal(firstdt.Rows(m).Item("Split2cr").ToString())

                        ElseIf firstdt.Rows(m).Item("rictype").ToString() = "IPV" Then

                            IpVisitgross = IpVisitgross + Convert.ToDecimal(firstdt.Rows(m).Item("Grossamnt").ToString())
                            IpVisitdiscount = IpVisitdiscount + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())
                            pkdiscount = pkdiscount + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())
                            taxch = taxch + Convert.ToDecimal(firstdt.Rows(m).Item("ptpayTax").ToString())
                            cesach = cesach + Convert.ToDecimal(firstdt.Rows(m).Item("creditamtTax").ToString())
                            OPSplit1ch = OPSplit1ch + Convert.ToDecimal(firstdt.Rows(m).Item("Split1ch").ToString())
                            OPSplit2ch = OPSplit2ch + Convert.ToDecimal(firstdt.Rows(m).Item("Split2ch").ToString())
                            OPSplit1cr = OPSplit1cr + Convert.ToDecimal(firstdt.Rows(m).Item("Split1cr").ToString())
                            OPSplit2cr = OPSplit2cr + Convert.ToDecimal(firstdt.Rows(m).Item("Split2cr").ToString())

                        ElseIf firstdt.Rows(m).Item("rictype").ToString() = "PAS" Then
                            ' Pastry values go through Val, so non-numeric text counts as 0
                            ' instead of throwing.
                            Pastrygross = Pastrygross + Val(firstdt.Rows(m).Item("Grossamnt").ToString())
                            Pastrydiscount = Pastrydiscount + Val(firstdt.Rows(m).Item("discount").ToString())

                            pkdiscount = pkdiscount + Val(firstdt.Rows(m).Item("discount").ToString())
                            taxch = taxch + Val(firstdt.Rows(m).Item("ptpayTax").ToString())
                            cesach = cesach + Val(firstdt.Rows(m).Item("creditamtTax").ToString())

                            OPSplit1ch = OPSplit1ch + Val(firstdt.Rows(m).Item("Split1ch").ToString())
                            OPSplit2ch = OPSplit2ch + Val(firstdt.Rows(m).Item("Split2ch").ToString())
                            OPSplit1cr = OPSplit1cr + Val(firstdt.Rows(m).Item("Split1cr").ToString())
                            OPSplit2cr = OPSplit2cr + Val(firstdt.Rows(m).Item("Split2cr").ToString())


                        ElseIf firstdt.Rows(m).Item("rictype").ToString() = "BIL" Then

                            ' Every BIL row built above has retamnt "0.00", so lab gross here
                            ' equals the stored gross.
                            labbilGross = labbilGross + (Convert.ToDecimal(firstdt.Rows(m).Item("Grossamnt").ToString()) - Convert.ToDecimal(firstdt.Rows(m).Item("retamnt").ToString()))
                            labbildiscount = labbildiscount + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())

                            pkdiscount = pkdiscount + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())
                            taxch = taxch + Convert.ToDecimal(firstdt.Rows(m).Item("ptpayTax").ToString())
                            cesach = cesach + Convert.ToDecimal(firstdt.Rows(m).Item("creditamtTax").ToString())

                            OPSplit1ch = OPSplit1ch + Convert.ToDecimal(firstdt.Rows(m).Item("Split1ch").ToString())
                            OPSplit2ch = OPSplit2ch + Convert.ToDecimal(firstdt.Rows(m).Item("Split2ch").ToString())
                            OPSplit1cr = OPSplit1cr + Convert.ToDecimal(firstdt.Rows(m).Item("Split1cr").ToString())
                            OPSplit2cr = OPSplit2cr + Convert.ToDecimal(firstdt.Rows(m).Item("Split2cr").ToString())


                        ElseIf firstdt.Rows(m).Item("rictype").ToString() = "PHY" Then

                            ' Pharmacy gross is taken net of return gross, and cess is tracked
                            ' separately in InCessamt and Noncessamount. Retdiscount is later
                            ' subtracted from pkdiscount for DSN_DISCOUNT.
                            Pharmgross = Pharmgross + (Convert.ToDecimal(firstdt.Rows(m).Item("Grossamnt").ToString()) - Convert.ToDecimal(firstdt.Rows(m).Item("retgross").ToString()))
                            Pharmdiscount = Pharmdiscount + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())

                            Noncessamount = Noncessamount + Convert.ToDecimal(firstdt.Rows(m).Item("Noninscess").ToString())
                            InCessamt = InCessamt + Convert.ToDecimal(firstdt.Rows(m).Item("Inscess").ToString())

                            taxch = taxch + Convert.ToDecimal(firstdt.Rows(m).Item("ptpayTax").ToString())
                            cesach = cesach + Convert.ToDecimal(firstdt.Rows(m).Item("creditamtTax").ToString())
                            pkdiscount = pkdiscount + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())

                            retdiscount = retdiscount + Convert.ToDecimal(firstdt.Rows(m).Item("Retdiscount").ToString())
                            Retgross = Retgross + Convert.ToDecimal(firstdt.Rows(m).Item("Retgross").ToString())

                            OPSplit1ch = OPSplit1ch + Convert.ToDecimal(firstdt.Rows(m).Item("Split1ch").ToString())
                            OPSplit2ch = OPSplit2ch + Convert.ToDecimal(firstdt.Rows(m).Item("Split2ch").ToString())
                            OPSplit1cr = OPSplit1cr + Convert.ToDecimal(firstdt.Rows(m).Item("Split1cr").ToString())
                            OPSplit2cr = OPSplit2cr + Convert.ToDecimal(firstdt.Rows(m).Item("Split2cr").ToString())

                        ElseIf firstdt.Rows(m).Item("rictype").ToString() = "SUG" Then

                            Suggross = Suggross + Convert.ToDecimal(firstdt.Rows(m).Item("Grossamnt").ToString())
                            Sugdiscount = Sugdiscount + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())
                            pkdiscount = pkdiscount + Convert.ToDecimal(firstdt.Rows(m).Item("discount").ToString())
                            taxch = taxch + Convert.ToDecimal(firstdt.Rows(m).Item("ptpayTax").ToString())
                            cesach = cesach + Convert.ToDecimal(firstdt.Rows(m).Item("creditamtTax").ToString())
                            OPSplit1ch = OPSplit1ch + Convert.ToDecimal(firstdt.Rows(m).Item("Split1ch").ToString())
                            OPSplit2ch = OPSplit2ch + Convert.ToDecimal(firstdt.Rows(m).Item("Split2ch").ToString())
                            OPSplit1cr = OPSplit1cr + Convert.ToDecimal(firstdt.Rows(m).Item("Split1cr").ToString())
                            OPSplit2cr = OPSplit2cr + Convert.ToDecimal(firstdt.Rows(m).Item("Split2cr").ToString())

                        ElseIf firstdt.Rows(m).Item("rictype").ToString() = "PKG" Then

                            ' PKG rows only feed Packgross and Packageamt; they add no discount or
                            ' tax.
                            Packgross = Packgross + Val(firstdt.Rows(m).Item("Grossamnt").ToString())
                            Packageamt = Packageamt + Val(firstdt.Rows(m).Item("PkgAdjAmt").ToString())


                        End If

                        ' DBNull checks apply because Noninsured, ptpay or RIN_COPAYMENT can be
                        ' left unset on some rows, such as the scheme surgery lines.
                        Totnoncovered = Totnoncovered + Convert.ToDecimal(IIf(IsDBNull(firstdt.Rows(m).Item("Noninsured")), 0, firstdt.Rows(m).Item("Noninsured").ToString()))
                        ' Tax is stripped back out of ptpay, so DSN_PTPAYABLE holds the patient
                        ' share before tax. Example: ptpay 210 with ptpayTax 10 adds 200.
                        Totcopayamt = Totcopayamt + (Convert.ToDecimal(IIf(IsDBNull(firstdt.Rows(m).Item("ptpay")), 0, firstdt.Rows(m).Item("ptpay").ToString())) - Convert.ToDecimal(IIf(IsDBNull(firstdt.Rows(m).Item("ptpaytax")), 0, firstdt.Rows(m).Item("ptpaytax").ToString())))
                        Totalcopayamount = Totalcopayamount + Convert.ToDecimal(IIf(IsDBNull(firstdt.Rows(m).Item("RIN_COPAYMENT")), 0, firstdt.Rows(m).Item("RIN_COPAYMENT").ToString()))

                    End If

                Next

                allBilldtlist.DM_NO = disbillDto.DM_NO
                allBilldtlist.DMC_CACR = cmbtype.SelectedValue
                ' The detail serial comes from hiddmcslno, while the header and every data query
                ' above use hddmcslnoforprint.
                allBilldtlist.DMC_SLNO = hiddmcslno.Value
                allBilldtlist.DMD_DATE = DateTime.Now
                allBilldtlist.DSC_CANCEL = ""
                allBilldtlist.DSC_DESC = txtremarks.Value
                allBilldtlist.DSC_MHCODE = Session("HoCode").ToString()
                allBilldtlist.DSC_PATIENT = hidptcpatient.Value
                ' The detail discount is the row discount less the pharmacy return discount.
                allBilldtlist.DSN_DISCOUNT = pkdiscount - retdiscount
                allBilldtlist.DSN_DSPER = ""
                ' Tax is routed by bill type; taxch sums ptpayTax and cesach sums creditamtTax.
                ' "R" with an insurance serial or a scheme code keeps the split as computed. "R"
                ' without either moves all tax and cess to the INS and CR fields, "C" moves them
                ' all to the NONINS and CH fields, and any other type keeps the split. Example:
                ' "R" without insurance, taxch 10 and cesach 40 give DSN_INSSALETAX 50 and
                ' DSN_NONINSSALETAX 0.
                If (hidinslno.Value <> "" Or hidsccode.Value <> "") And disbillDto.DMC_CACR = "R" Then
                    allBilldtlist.DSN_INSCESS = InCessamt
                    allBilldtlist.DSN_INSSALETAX = cesach
                    allBilldtlist.DSN_NONINSCESS = Noncessamount
                    allBilldtlist.DSN_NONINSSALETAX = taxch

                    allBilldtlist.DSN_TAXSPLIT1CH = OPSplit1ch
                    allBilldtlist.DSN_TAXSPLIT2CH = OPSplit2ch
                    allBilldtlist.DSN_TAXSPLIT1CR = OPSplit1cr
                    allBilldtlist.DSN_TAXSPLIT2CR = OPSplit2cr
                ElseIf disbillDto.DMC_CACR = "R" Then
                    allBilldtlist.DSN_INSCESS = InCessamt + Noncessamount
                    allBilldtlist.DSN_INSSALETAX = cesach + taxch
                    allBilldtlist.DSN_NONINSCESS = 0
                    allBilldtlist.DSN_NONINSSALETAX = 0


                    allBilldtlist.DSN_TAXSPLIT1CH = 0
                    allBilldtlist.DSN_TAXSPLIT2CH = 0
                    allBilldtlist.DSN_TAXSPLIT1CR = OPSplit1cr + OPSplit1ch
                    allBilldtlist.DSN_TAXSPLIT2CR = OPSplit2cr + OPSplit2ch
                ElseIf disbillDto.DMC_CACR = "C" Then
                    allBilldtlist.DSN_INSCESS = 0
                    allBilldtlist.DSN_INSSALETAX = 0
                    allBilldtlist.DSN_NONINSCESS = InCessamt + Noncessamount
                    allBilldtlist.DSN_NONINSSALETAX = cesach + taxch
                    allBilldtlist.DSN_TAXSPLIT1CH = OPSplit1cr + OPSplit1ch
                    allBilldtlist.DSN_TAXSPLIT2CH = OPSplit2cr + OPSplit2ch
                    allBilldtlist.DSN_TAXSPLIT1CR = 0
                    allBilldtlist.DSN_TAXSPLIT2CR = 0
                Else
                    allBilldtlist.DSN_INSCESS = InCessamt
                    allBilldtlist.DSN_INSSALETAX = cesach
                    allBilldtlist.DSN_NONINSCESS = Noncessamount
                    allBilldtlist.DSN_NONINSSALETAX = taxch

                    allBilldtlist.DSN_TAXSPLIT1CH = OPSplit1ch
                    allBilldtlist.DSN_TAXSPLIT2CH = OPSplit2ch
                    allBilldtlist.DSN_TAXSPLIT1CR = OPSplit1cr
                    allBilldtlist.DSN_TAXSPLIT2CR = OPSplit2cr
                End If

                ' DSN_COPAYTAXCH holds the sum of the Instax column for the group.
                allBilldtlist.DSN_COPAYTAXCH = Totinstax
                ' Lab, pharmacy and pastry gross together make up the "other" amount, both here
                ' and in the header DMN_OTHER.
                allBilldtlist.DSN_OTHER = labbilGross + Pharmgross + Pastrygross
                allBilldtlist.DSN_PACKAGEAMT = Packgross
                ' A group with positive Packgross is a package group. Its CategoryCode, the
                ' package code, goes to PK_CODE, hidpkcode and disbillDto.PK_CODE, and Pkcode goes
                ' to PC_CODE. With several package groups, disbillDto.PK_CODE keeps the last one.
                If Packgross > 0 Then
                    hidpkcode.Value = dtGroup1.Rows(l).Item("CategoryCode").ToString()
                    allBilldtlist.PC_CODE = dtGroup1.Rows(l).Item("Pkcode").ToString()
                    allBilldtlist.PK_CODE = dtGroup1.Rows(l).Item("CategoryCode").ToString()
                    disbillDto.PK_CODE = hidpkcode.Value
                    allBilldtlist.PK_STATUS = "Y"
                    ' The adjustment is the package gross less the amount GetPackageAmount returns
                    ' for that package code.
                    allBilldtlist.DSN_PACKAGEADJAMT = Packgross - GetPackageAmount(allBilldtlist.PK_CODE)
                    ' Contains is a substring test on the actPkcode string, which can therefore
                    ' list several package codes.
                    If actPkcode <> "" AndAlso actPkcode.Contains(dtGroup1.Rows(l).Item("CategoryCode").ToString()) Then

                        allBilldtlist.PK_REMARKS = hidPackReason.Value
                    End If
                Else

                    allBilldtlist.PC_CODE = dtGroup1.Rows(l).Item("CategoryCode").ToString()
                    allBilldtlist.PK_STATUS = "N"
                End If
                allBilldtlist.DSN_RETDIS = retdiscount

                allBilldtlist.DSN_RETGROSS = Retgross

                allBilldtlist.DSN_SERVICEAPPAMT = ""
                ' RoomHR stays 0 in this method, so the nursing amounts add nothing.
                allBilldtlist.DSN_NURSING = RoomHR
                allBilldtlist.DSN_ROOM = RoomNet

                allBilldtlist.DSN_SERVICE = Suppgross
                allBilldtlist.DSN_SURGERY = Suggross

                allBilldtlist.DSN_VISIT = IpVisitgross
                ' Copay, non-insured and patient payable figures for the group come from the
                ' whole-row sums, not from the rictype buckets.
                allBilldtlist.RPN_COPAYMENT = Totalcopayamount
                allBilldtlist.DSN_NOTINSURED = Totnoncovered
                allBilldtlist.DSN_PTPAYABLE = Totcopayamt
                allBilldtlist.DSN_TOTTAX = taxch + cesach

                disbillDto.disbilldetlist.Add(allBilldtlist)

                ' Header totals accumulate group by group onto the "0.00" starts set earlier.
                ' DMN_GROSS adds every bucket except package gross, which goes to DMN_PACKAGEAMT
                ' instead.
                disbillDto.DMN_ROOM = Convert.ToDouble(disbillDto.DMN_ROOM) + Convert.ToDouble(allBilldtlist.DSN_ROOM)


                disbillDto.DMN_GROSS = Convert.ToDouble(disbillDto.DMN_GROSS) + Convert.ToDouble(labbilGross) + Convert.ToDouble(Pharmgross) + Convert.ToDouble(Pastrygross) + Convert.ToDouble(RoomHR) + Convert.ToDouble(RoomNet) + Convert.ToDouble(Suppgross) + Convert.ToDouble(Suggross) + Convert.ToDouble(IpVisitgross)
                ' The header discount sums the group discounts net of pharmacy return discount.
                disbillDto.DMN_DISCOUNT = Convert.ToDouble(disbillDto.DMN_DISCOUNT) + Convert.ToDouble(pkdiscount - retdiscount)
                disbillDto.DMN_OTHER = Convert.ToDouble(disbillDto.DMN_OTHER) + Convert.ToDouble(labbilGross + Pharmgross + Pastrygross)
                disbillDto.RPN_TOTCOPAYMENT = Convert.ToDouble(disbillDto.RPN_TOTCOPAYMENT) + Convert.ToDecimal(allBilldtlist.RPN_COPAYMENT)
                ' The header follows the detail routing: its CH fields take the NONINS values and
                ' its CR fields the INS values. "R" without insurance collects everything on CR
                ' with CH reset to 0 each group, and "C" does the reverse.
                If (hidinslno.Value <> "" Or hidsccode.Value <> "") And disbillDto.DMC_CACR = "R" Then

                    disbillDto.DMN_CESSCH = Convert.ToDouble(disbillDto.DMN_CESSCH) + Convert.ToDecimal(allBilldtlist.DSN_NONINSCESS)
                    disbillDto.DMN_CESSCR = Convert.ToDouble(disbillDto.DMN_CESSCR) + Convert.ToDecimal(allBilldtlist.DSN_INSCESS)
                    disbillDto.DMN_SALESTAXCH = Convert.ToDouble(disbillDto.DMN_SALESTAXCH) + Convert.ToDecimal(allBilldtlist.DSN_NONINSSALETAX)
                    disbillDto.DMN_SALESTAXCR = Convert.ToDouble(disbillDto.DMN_SALESTAXCR) + Convert.ToDecimal(allBilldtlist.DSN_INSSALETAX)
                    disbillDto.DMN_TAXSPLIT1CH = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT1CH) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT1CH)
                    disbillDto.DMN_TAXSPLIT2CH = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT2CH) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT2CH)
                    disbillDto.DMN_TAXSPLIT1CR = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT1CR) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT1CR)
                    disbillDto.DMN_TAXSPLIT2CR = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT2CR) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT2CR)

                ElseIf disbillDto.DMC_CACR = "R" Then
                    disbillDto.DMN_CESSCH = 0
                    disbillDto.DMN_CESSCR = Convert.ToDouble(disbillDto.DMN_CESSCR) + Convert.ToDecimal(allBilldtlist.DSN_NONINSCESS) + Convert.ToDecimal(allBilldtlist.DSN_INSCESS)
                    disbillDto.DMN_SALESTAXCH = 0
                    disbillDto.DMN_SALESTAXCR = Convert.ToDouble(disbillDto.DMN_SALESTAXCR) + Convert.ToDecimal(allBilldtlist.DSN_NONINSSALETAX) + Convert.ToDecimal(allBilldtlist.DSN_INSSALETAX)
                    disbillDto.DMN_TAXSPLIT1CH = 0
                    disbillDto.DMN_TAXSPLIT2CH = 0
                    disbillDto.DMN_TAXSPLIT1CR = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT1CR) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT1CR) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT1CH)
                    disbillDto.DMN_TAXSPLIT2CR = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT2CR) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT2CR) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT2CH)
                ElseIf disbillDto.DMC_CACR = "C" Then
                    disbillDto.DMN_CESSCH = Convert.ToDouble(disbillDto.DMN_CESSCH) + Convert.ToDecimal(allBilldtlist.DSN_NONINSCESS) + Convert.ToDecimal(allBilldtlist.DSN_INSCESS)
                    disbillDto.DMN_CESSCR = 0
                    disbillDto.DMN_SALESTAXCH = Convert.ToDouble(disbillDto.DMN_SALESTAXCH) + Convert.ToDecimal(allBilldtlist.DSN_NONINSSALETAX) + Convert.ToDecimal(allBilldtlist.DSN_INSSALETAX)
                    disbillDto.DMN_SALESTAXCR = 0
                    disbillDto.DMN_TAXSPLIT1CH = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT1CH) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT1CH) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT1CR)
                    disbillDto.DMN_TAXSPLIT2CH = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT2CH) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT2CH) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT2CR)
                    disbillDto.DMN_TAXSPLIT1CR = 0
                    disbillDto.DMN_TAXSPLIT2CR = 0
                Else
                    disbillDto.DMN_CESSCH = Convert.ToDouble(disbillDto.DMN_CESSCH) + Convert.ToDecimal(allBilldtlist.DSN_NONINSCESS)
                    disbillDto.DMN_CESSCR = Convert.ToDouble(disbillDto.DMN_CESSCR) + Convert.ToDecimal(allBilldtlist.DSN_INSCESS)
                    disbillDto.DMN_SALESTAXCH = Convert.ToDouble(disbillDto.DMN_SALESTAXCH) + Convert.ToDecimal(allBilldtlist.DSN_NONINSSALETAX)
                    disbillDto.DMN_SALESTAXCR = Convert.ToDouble(disbillDto.DMN_SALESTAXCR) + Convert.ToDecimal(allBilldtlist.DSN_INSSALETAX)
                    disbillDto.DMN_TAXSPLIT1CH = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT1CH) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT1CH)
                    disbillDto.DMN_TAXSPLIT2CH = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT2CH) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT2CH)
                    disbillDto.DMN_TAXSPLIT1CR = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT1CR) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT1CR)
                    disbillDto.DMN_TAXSPLIT2CR = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT2CR) + Convert.ToDecimal(allBilldtlist.DSN_TAXSPLIT2CR)
                End If
                ' Both split totals are recomputed after each group as CH plus CR, so they end as
                ' bill-wide totals.
                disbillDto.DMN_TAXSPLIT1 = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT1CH) + Convert.ToDecimal(disbillDto.DMN_TAXSPLIT1CR)
                disbillDto.DMN_TAXSPLIT2 = Convert.ToDecimal(disbillDto.DMN_TAXSPLIT2CH) + Convert.ToDecimal(disbillDto.DMN_TAXSPLIT2CR)

                disbillDto.DMN_SERVICE = Convert.ToDouble(disbillDto.DMN_SERVICE) + Convert.ToDouble(Suppgross)
                disbillDto.DMN_NURSING = Convert.ToDouble(disbillDto.DMN_NURSING) + Convert.ToDouble(RoomHR)
                disbillDto.DMN_SURGERY = Convert.ToDouble(disbillDto.DMN_SURGERY) + Convert.ToDouble(Suggross)
                disbillDto.DMN_VISIT = Convert.ToDouble(disbillDto.DMN_VISIT) + Convert.ToDouble(IpVisitgross)
                ' DMN_PACKAGEAMT and DMN_PACKAGEADJAMT start as empty strings, not "0.00", so Val
                ' is used; it reads "" as 0.
                disbillDto.DMN_PACKAGEAMT = Val(disbillDto.DMN_PACKAGEAMT) + Convert.ToDouble(Packgross)
                disbillDto.DMN_PACKAGEADJAMT = Val(disbillDto.DMN_PACKAGEADJAMT) + Val(allBilldtlist.DSN_PACKAGEADJAMT)

                RoomHR = 0
                RoomNet = 0
                Suppgross = 0
                Suggross = 0
                IpVisitgross = 0
                InCessamt = 0
                Noncessamount = 0
                taxch = 0
                cesach = 0
                pkdiscount = 0
                retdiscount = 0
                Retgross = 0
            Next

            ' A multi-credit bill of type "U" has no patient payable. Otherwise, with a top-up
            ' insurance serial the copay is left out. Example: non-insured 2000, copay 500 and
            ' patient advance 1000 give 1500 without top-up and 1000 with it, rounded to
            ' netdecround.
            If hidAllowMultiCredit.Value = "Y" And cmbtype.SelectedValue = "U" Then
                disbillDto.DMN_PTPAYABLE = 0
            Else
                If hidTopInsslno.Value <> "" Then
                    disbillDto.DMN_PTPAYABLE = Math.Round(Convert.ToDouble(txtnoninsured.Value) - Convert.ToDouble(txtptpayadv.Value), netdecround)
                Else
                    disbillDto.DMN_PTPAYABLE = Math.Round(Convert.ToDouble(txtnoninsured.Value) + Convert.ToDouble(txtcopaymnt.Value) - Convert.ToDouble(txtptpayadv.Value), netdecround)
                End If
            End If

            ' The final payable uses the same rules but also adds txtvatcess, and the rounded
            ' value goes through GetRound.
            If hidAllowMultiCredit.Value = "Y" And cmbtype.SelectedValue = "U" Then
                disbillDto.DMN_FINALPTPAYABLE = 0

            Else
                If hidTopInsslno.Value <> "" Then
                    disbillDto.DMN_FINALPTPAYABLE = GetRound(Math.Round(Convert.ToDouble(txtnoninsured.Value) + Convert.ToDouble(txtvatcess.Value) - Convert.ToDouble(txtptpayadv.Value), netdecround))
                Else
                    disbillDto.DMN_FINALPTPAYABLE = GetRound(Math.Round(Convert.ToDouble(txtnoninsured.Value) + Convert.ToDouble(txtcopaymnt.Value) + Convert.ToDouble(txtvatcess.Value) - Convert.ToDouble(txtptpayadv.Value), netdecround))
                End If
            End If
            ' In the credit reconciliation, adjusttaxcr is the insured amount and tottaxch the
            ' credit advance. tottaxcr is the CR cess and adjusttaxch the CR sales tax; for an "R"
            ' bill with no insurance or scheme the non-insured cess and tax are added to them.
            Dim tottaxch, tottaxcr, adjusttaxcr, adjusttaxch As Double

            adjusttaxcr = Val(txtinsured.Value)
            tottaxch = Val(txtcradv.Value)

            If cmbtype.SelectedValue = "R" And hidinslno.Value = "" And hidsccode.Value = "" Then
                tottaxcr = Val(hidfinalinscess.Value) + Val(hidfinalnoninscess.Value)
                adjusttaxch = Val(hidfinalinstax.Value) + Val(hidfinalnoninstax.Value)
            Else
                tottaxcr = Val(hidfinalinscess.Value)
                adjusttaxch = Val(hidfinalinstax.Value)
            End If
            ' Example: insured 10000, cess 100, tax 500 and credit advance 1000 give
            ' DMN_FINALCREDIT 9600. DMN_CREDIT subtracts the advance only when it exceeds cess
            ' plus tax, so it is also 9600 here; with an advance of 300 it stays 10000 while
            ' DMN_FINALCREDIT is 10300.
            disbillDto.DMN_FINALCREDIT = Math.Round(Convert.ToDouble(disbillDto.DMN_FINALCREDIT) + (adjusttaxcr + tottaxcr + adjusttaxch - tottaxch), crdecround)

            If tottaxch > tottaxcr + adjusttaxch Then
                disbillDto.DMN_CREDIT = Math.Round(Convert.ToDouble(disbillDto.DMN_CREDIT) + (adjusttaxcr + tottaxcr + adjusttaxch - tottaxch), crdecround)
            Else
                disbillDto.DMN_CREDIT = Math.Round(Convert.ToDouble(disbillDto.DMN_CREDIT) + adjusttaxcr, crdecround)
            End If

            ' The credit advance offsets the smaller of cess and tax first. Example: tax 500, cess
            ' 100, advance 300 fully offsets the cess, and the remaining 200 lowers the tax to
            ' 300. With advance 50, cess keeps 50 and tax stays 500.
            If adjusttaxch > tottaxcr Then
                If tottaxcr > tottaxch Then
                    disbillDto.DMN_FINALCESSCR = Convert.ToDouble(disbillDto.DMN_FINALCESSCR) + (tottaxcr - tottaxch)
                    disbillDto.DMN_FINALSALESTAXCR = Convert.ToDouble(disbillDto.DMN_FINALSALESTAXCR) + adjusttaxch
                Else
                    disbillDto.DMN_FINALCESSCR = Convert.ToDouble(disbillDto.DMN_FINALCESSCR) + 0
                    tottaxch = tottaxch - tottaxcr
                    If adjusttaxch > tottaxch Then
                        disbillDto.DMN_FINALSALESTAXCR = Convert.ToDouble(disbillDto.DMN_FINALSALESTAXCR) + (adjusttaxch - tottaxch)
                    Else
                        disbillDto.DMN_FINALSALESTAXCR = Convert.ToDouble(disbillDto.DMN_FINALSALESTAXCR) + 0
                    End If
                End If
            Else
                ' When cess is at least the tax, the advance offsets the tax first and whatever
                ' remains lowers the cess.
                If adjusttaxch > tottaxch Then
                    disbillDto.DMN_FINALSALESTAXCR = Convert.ToDouble(disbillDto.DMN_FINALSALESTAXCR) + (adjusttaxch - tottaxch)
                    disbillDto.DMN_FINALCESSCR = Convert.ToDouble(disbillDto.DMN_FINALCESSCR) + tottaxcr
                Else
                    disbillDto.DMN_FINALSALESTAXCR = Convert.ToDouble(disbillDto.DMN_FINALSALESTAXCR) + 0
                    tottaxch = tottaxch - adjusttaxch
                    If tottaxcr > tottaxch Then
                        disbillDto.DMN_FINALCESSCR = Convert.ToDouble(disbillDto.DMN_FINALCESSCR) + (tottaxcr - tottaxch)
                    Else
                        disbillDto.DMN_FINALCESSCR = Convert.ToDouble(disbillDto.DMN_FINALCESSCR) + 0
                    End If
                End If
            End If
            ' With a top-up insurance serial, the copay-deduction fields record that serial, its
            ' client code and the txtcopayamttopup amount.
            If hidTopInsslno.Value <> "" Then
                disbillDto.DMC_COPAYDED_SPLIT = "Y"
                disbillDto.DMC_COPAYDED_INSSLNO = hidTopInsslno.Value
                disbillDto.DMN_COPAYDED_CREDIT = Val(txtcopayamttopup.Value)
                disbillDto.DMC_COPAYDED_CUCODE = hidTopcucode.Value
            End If

            ' An empty second argument fetches the admission's surgery rows, whose SR_SLNO values
            ' are appended to SR_SLNOlist. This method appends to the DTO lists without clearing
            ' them.
            dot.Clear()
            dot = objdisbil.GET_patsurgDATA(hidipno.Value, "")
            Dim sr As Integer
            For sr = 0 To dot.Rows.Count - 1
                disbillDto.SR_SLNOlist.Add(dot.Rows(sr).Item("SR_SLNO").ToString())
            Next


            opBillBll = New OPBillBLL

            ' When advances are kept they are only recalculated; otherwise they are reloaded
            ' through GetAdvance and rebound, but only if any rows are returned.
            If chkKeepAdvance.Checked = True Then
                AdvanceRecalculation()
            Else
                ipadvanceDT = opBillBll.GetAdvance(txtPatientID.Value, Session("HoCode").ToString(), "IP", hddmcslnoforprint.Value, Nothing, hidipno.Value, chkAllAdvance.Checked, Nothing)
                If ipadvanceDT.Rows.Count > 0 Then
                    rptAdvance.DataSource = ipadvanceDT
                    rptAdvance.DataBind()
                End If
            End If
            For r As Integer = 0 To Me.rptAdvance.Items.Count - 1
                Dim adv As String

                adv = CType(Me.rptAdvance.Items(r).FindControl("hidArslno"), HtmlInputHidden).Value
                ' hidAdvanceSlno lists advance serials to leave unticked, and every other advance
                ' is ticked. When it is empty, the checkboxes keep their current state.
                If hidAdvanceSlno.Value <> "" Then

                    ' The serial list is split on commas and matched exactly, element by element.
                    Dim dt_advance() As String = hidAdvanceSlno.Value.Split(","c)
                    If Not dt_advance.Contains(adv) Then
                        CType(Me.rptAdvance.Items(r).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = True
                    Else
                        CType(Me.rptAdvance.Items(r).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = False
                    End If
                End If
            Next
            ' Advance calculation
            AdvanceRecalculation()

            ' Only ticked advances with a positive settled amount are attached to the bill. The
            ' txtAdvSettled text is converted implicitly to Decimal, which throws on empty text.
            For k As Integer = 0 To Me.rptAdvance.Items.Count - 1
                Dim AdvanceAmt As Decimal = CType(Me.rptAdvance.Items(k).FindControl("txtAdvSettled"), HtmlInputText).Value
                Dim arSlno As String = CType(Me.rptAdvance.Items(k).FindControl("hidArslno"), HtmlInputHidden).Value
                If CType(Me.rptAdvance.Items(k).FindControl("chkAdvance"), HtmlInputCheckBox).Checked = True And AdvanceAmt > 0 Then
                    disbilladvance = New DisbillAdvanceDto
                    disbilladvance.AR_SLNO = arSlno
                    disbilladvance.OAC_AMOUNT = AdvanceAmt
                    disbilladvance.OAC_CANCEL = "NULL"
                    disbilladvance.OAC_MHCODE = HttpContext.Current.Session("HoCode").ToString()
                    disbillDto.disbillAdvance.Add(disbilladvance)
                End If
            Next

            ' The last argument is "Y" only for bill type "U". A non-empty result string counts as
            ' success.
            strres = objdisbil.UpdateDischargeBill(disbillDto, roomrent, allservices, hfreason.Value, hfDacode.Value, IIf(cmbtype.SelectedValue = "U", "Y", "N"))

            If strres <> "" Then
                ' The insurance serials are passed through JavaScriptStringEncode before being
                ' placed in the script, and the non-insured amount goes through Val, so only a
                ' number is inserted.
                RunScript("$('#divLoading').css('display', 'none');$('#divconfirmprint').text('Updated successfully. Do you want to print?'); ShowPrintDialog(" & Val(txtnoninsured.Value) & ",'" & HttpUtility.JavaScriptStringEncode(hdinsslno.Value) & "','" & HttpUtility.JavaScriptStringEncode(hidTopInsslno.Value) & "');", False)
                clearcontrols("")
            Else
                ' An empty result hides the loading panel and reports the failure without clearing
                ' the form.
                RunScript("$('#divLoading').css('display', 'none');ShowError('Warning','Failed to update')", False)
            End If


        Catch ex As Exception
            RunScript("$('#divLoading').css('display', 'none');ShowError('Warning','Failed to update')", False)
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

#End Region

End Class
