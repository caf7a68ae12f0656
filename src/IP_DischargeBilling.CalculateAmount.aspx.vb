' Recomputes the discharge bill's amounts and writes them into page fields. It first loads the
' bill rows from objdisbil.GET_PBILLDATA, sums their tax, cess and return columns, and shows
' totals on the rptpharm repeater. It then totals the rptcrdetails rows into the Main* hidden
' fields. Next it splits tax and cess between the insured (credit) side and the non-insured
' (patient) side. Last it fills patient pay, insured, credit and advance fields for the chosen
' cmbtype. Hidden fields such as hidmode, hidinslno, hidsccode, hidAdvance, hidadv and hidadvcr
' carry state between postbacks, so their values when the method runs decide which branches apply.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Web
Imports System.Web.Services
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Reflection


Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' With sFrom empty, the tax split at the sFrom test always uses the standard per-side rule.
    ''' Any non-empty value, such as the "C" passed when the bill type changes, lets an R or C type
    ''' move all tax to one side, unless hidinslno or hidsccode holds a value.
    ''' </summary>
    Private Sub CalculateAmount(Optional ByVal sFrom As String = "")
        Try
            ' Type C resets the client list to its first entry.
            If cmbtype.SelectedValue = "C" Then
                cmbclient.SelectedIndex = 0
            End If
            ' The *Total variables hold billed tax or cess and the *Ret variables hold returned
            ' amounts. The Final* variables hold the net figures after returns, split into insured
            ' and non-insured.
            Dim NonINSTaxTotal As Decimal = 0
            Dim NonInsVatTotal As Decimal = 0
            Dim InSTaxTotal As Decimal = 0
            Dim InsVatTotal As Decimal = 0
            Dim NonINSTaxRet As Decimal = 0
            Dim NonInsVatRet As Decimal = 0
            Dim InSTaxRet As Decimal = 0
            Dim InsVatRet As Decimal = 0
            Dim FinalTotalNonInsCess As Decimal = 0
            Dim FinalTotalNonInstax As Decimal = 0
            Dim FinalTotalInsCess As Decimal = 0
            Dim FinalTotalInstax As Decimal = 0

            ' Keep-advance starts disabled, and only the type C branch can enable it again, when
            ' the advance covers the patient's share.
            chkKeepAdvance.Enabled = False

            ' Edit mode loads the saved bill identified by hddmcslnoforprint, while a new bill
            ' passes an empty serial.
            If hidmode.Value = "E" Then
                pbillDT = objdisbil.GET_PBILLDATA(hidipno.Value, hddmcslnoforprint.Value)
            Else
                pbillDT = objdisbil.GET_PBILLDATA(hidipno.Value, "")
            End If

            If pbillDT.Rows.Count > 0 Then
                For idx As Integer = 0 To pbillDT.Rows.Count - 1
                    ' These four columns must hold numbers: ToString of a DBNull gives an empty
                    ' string, which Convert.ToDecimal rejects, sending control straight to the
                    ' catch with nothing after this point updated.
                    NonInsVatTotal = NonInsVatTotal + Convert.ToDecimal(pbillDT.Rows(idx).Item("NONINSCESS").ToString)
                    NonINSTaxTotal = NonINSTaxTotal + Convert.ToDecimal(pbillDT.Rows(idx).Item("NONINSTAX").ToString)
                    InSTaxTotal = InSTaxTotal + Convert.ToDecimal(pbillDT.Rows(idx).Item("INSTAX").ToString)
                    InsVatTotal = InsVatTotal + Convert.ToDecimal(pbillDT.Rows(idx).Item("INSCESS").ToString)
                    ' The return columns may be null and then count as 0.00.
                    NonINSTaxRet = NonINSTaxRet + Convert.ToDecimal(IIf(IsDBNull(pbillDT.Rows(idx).Item("NONINSTAXRET")), "0.00", pbillDT.Rows(idx).Item("NONINSTAXRET")))
                    NonInsVatRet = NonInsVatRet + Convert.ToDecimal(IIf(IsDBNull(pbillDT.Rows(idx).Item("NONINSCESSRET")), "0.00", pbillDT.Rows(idx).Item("NONINSCESSRET")))
                    InSTaxRet = InSTaxRet + Convert.ToDecimal(IIf(IsDBNull(pbillDT.Rows(idx).Item("INSTAXRET")), "0.00", pbillDT.Rows(idx).Item("INSTAXRET")))
                    InsVatRet = InsVatRet + Convert.ToDecimal(IIf(IsDBNull(pbillDT.Rows(idx).Item("INSCESSRET")), "0.00", pbillDT.Rows(idx).Item("INSCESSRET")))
                Next
                Me.rptpharm.DataSource = pbillDT
                rptpharm.DataBind()
                ' This is the repeater's first child control, which is the header item when a
                ' HeaderTemplate is defined. The total labels found below must sit in that item.
                Dim btnitem As System.Web.UI.Control = rptpharm.Controls(0).Controls(0)
                CType(btnitem.FindControl("lblAmount"), Label).Text = FormatNumber(Convert.ToDecimal(pbillDT.Compute("sum(BMN_NETAMT)", "")), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                CType(btnitem.FindControl("lblPtpay"), Label).Text = FormatNumber(Convert.ToDecimal(pbillDT.Compute("sum(FINALPAY)", "")), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                CType(btnitem.FindControl("lblCredit"), Label).Text = FormatNumber(Convert.ToDecimal(pbillDT.Compute("sum(BMN_CREDIT)", "")), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                CType(btnitem.FindControl("lblCopay"), Label).Text = FormatNumber(Convert.ToDecimal(pbillDT.Compute("sum(Rpn_Totcopayment)", "")), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                ' The cash tax label adds the non-insured tax and cess sums, while the credit tax
                ' label below adds the insured tax and cess sums.
                CType(btnitem.FindControl("lblTaxcash"), Label).Text = FormatNumber((Convert.ToDecimal(pbillDT.Compute("sum(Noninstax)", "")) + Val((pbillDT.Compute("sum(Noninscess)", "")))), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                CType(btnitem.FindControl("lblTaxcredit"), Label).Text = FormatNumber((Convert.ToDecimal(pbillDT.Compute("sum(Instax)", "")) + Val((pbillDT.Compute("sum(inscess)", "")))), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                CType(btnitem.FindControl("lblRefund"), Label).Text = FormatNumber(Convert.ToDecimal(pbillDT.Compute("sum(BMN_MRETAMTIP)", "")), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                CType(btnitem.FindControl("lblGross"), Label).Text = FormatNumber(Convert.ToDecimal(pbillDT.Compute("sum(Bmn_Gramt)", "")), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                CType(btnitem.FindControl("lblDiscount"), Label).Text = FormatNumber(Convert.ToDecimal(pbillDT.Compute("sum(BMN_DISAMT)", "")), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                btnitem = Nothing
            End If

            Dim ProdTOTGROSS As Decimal = 0
            Dim ProdTOTNETAMNT As Decimal = 0
            Dim ProdTOTDSC As Decimal = 0
            Dim ProdTOTPTPAY As Decimal = 0
            Dim InsuredAmt As Decimal = 0
            Dim ProdTOTPKAMNT As Decimal = 0
            Dim ProdTOTPTPAYTAX As Decimal = 0
            Dim ProdTOTCREAMNTTAX As Decimal = 0
            Dim ProdTOTCREAMNT As Decimal = 0
            ' Roundoff is read as the number of decimals for the net credit amount. With no
            ' parameter row it stays 0, so 1180.6 would round to 1181.
            Dim Roundoff As Integer

            Dim dtparam As DataTable
            dtparam = objdisbil.GET_IPPARAMDATA(Session("HoCode").ToString)
            If dtparam.Rows.Count > 0 Then
                Roundoff = dtparam.Rows(0).Item("IPN_CRDECROUND").ToString
            End If

            Dim TotInsch As Decimal
            Dim TotInscr As Decimal
            Dim TotNonInsch As Decimal
            Dim TotNonInscr As Decimal

            With rptcrdetails
                ' Rows with a blank tblSLNO are not summed; their amount cells are only shown in
                ' bold.
                For num As Integer = 0 To rptcrdetails.Items.Count - 1
                    If CType(.Items(num).FindControl("tblSLNO"), HtmlInputText).Value.Trim <> "" Then
                        ' Each running sum is rounded to decimalcount after every addition. Val
                        ' reads only the leading number, so a blank cell counts as 0, and a
                        ' grouped value such as 1,234.00 would count as 1.
                        ProdTOTGROSS = Math.Round(ProdTOTGROSS + Val(CType(.Items(num).FindControl("tblGRAMNT"), HtmlInputText).Value), decimalcount)
                        ProdTOTNETAMNT = Math.Round(ProdTOTNETAMNT + Val(CType(.Items(num).FindControl("tblNETAMT"), HtmlInputText).Value), decimalcount)
                        ProdTOTDSC = Math.Round(ProdTOTDSC + Val(CType(.Items(num).FindControl("tblDISc"), HtmlInputText).Value), decimalcount)
                        ProdTOTPTPAY = Math.Round(ProdTOTPTPAY + Val(CType(.Items(num).FindControl("tblPTPAY"), HtmlInputText).Value), decimalcount)
                        ProdTOTCREAMNT = Math.Round(ProdTOTCREAMNT + Val(CType(.Items(num).FindControl("tblCREAMNT"), HtmlInputText).Value), decimalcount)
                        ProdTOTPTPAYTAX = Math.Round(ProdTOTPTPAYTAX + Val(CType(.Items(num).FindControl("tblPtpayTax"), HtmlInputText).Value), decimalcount)
                        ProdTOTCREAMNTTAX = Math.Round(ProdTOTCREAMNTTAX + Val(CType(.Items(num).FindControl("tblCreditTax"), HtmlInputText).Value), decimalcount)
                        InsuredAmt = Math.Round(InsuredAmt + Val(CType(.Items(num).FindControl("tblCREAMNT"), HtmlInputText).Value), decimalcount)
                        ProdTOTPKAMNT = Math.Round(ProdTOTPKAMNT + Val(CType(.Items(num).FindControl("tblPKGAMNT"), HtmlInputText).Value), decimalcount)

                        ' The hidden per-row insurance and non-insurance split values are summed
                        ' the same way into MainTotInsch, MainTotInscr, MainTotNonInsch and
                        ' MainTotNonInscr.
                        TotInsch = Math.Round(TotInsch + Val(CType(.Items(num).FindControl("tblInsch"), HtmlInputHidden).Value), decimalcount)
                        TotInscr = Math.Round(TotInscr + Val(CType(.Items(num).FindControl("tblInscr"), HtmlInputHidden).Value), decimalcount)
                        TotNonInsch = Math.Round(TotNonInsch + Val(CType(.Items(num).FindControl("tblNoninsch"), HtmlInputHidden).Value), decimalcount)
                        TotNonInscr = Math.Round(TotNonInscr + Val(CType(.Items(num).FindControl("tblNoninscr"), HtmlInputHidden).Value), decimalcount)
                    Else
                        CType(.Items(num).FindControl("tblPRCD"), HtmlInputText).Attributes.CssStyle.Add("font-weight", "bold")
                        CType(.Items(num).FindControl("tblGRAMNT"), HtmlInputText).Attributes.CssStyle.Add("font-weight", "bold")
                        CType(.Items(num).FindControl("tblNETAMT"), HtmlInputText).Attributes.CssStyle.Add("font-weight", "bold")
                        CType(.Items(num).FindControl("tblDISc"), HtmlInputText).Attributes.CssStyle.Add("font-weight", "bold")
                        CType(.Items(num).FindControl("tblPTPAY"), HtmlInputText).Attributes.CssStyle.Add("font-weight", "bold")
                        CType(.Items(num).FindControl("tblPtpayTax"), HtmlInputText).Attributes.CssStyle.Add("font-weight", "bold")
                        CType(.Items(num).FindControl("tblCreditTax"), HtmlInputText).Attributes.CssStyle.Add("font-weight", "bold")
                        CType(.Items(num).FindControl("tblCREAMNT"), HtmlInputText).Attributes.CssStyle.Add("font-weight", "bold")
                        CType(.Items(num).FindControl("tblPKGAMNT"), HtmlInputText).Attributes.CssStyle.Add("font-weight", "bold")
                    End If
                Next
            End With

            ' These hidden fields are read back further down with Val, for example
            ' MainTOTCREAMNTTAX and MainTotInsch, so they must be written before the tax split.
            MainTOTGROSS.Value = ProdTOTGROSS
            MainTOTCREAMNT.Value = ProdTOTCREAMNT
            MainTOTDSC.Value = ProdTOTDSC
            MainTOTNETAMNT.Value = ProdTOTNETAMNT
            MainTOTPKAMNT.Value = ProdTOTPKAMNT
            MainTOTPTPAY.Value = ProdTOTPTPAY
            MainTOTPTPAYTAX.Value = ProdTOTPTPAYTAX
            MainTOTCREAMNTTAX.Value = ProdTOTCREAMNTTAX

            MainTotInsch.Value = TotInsch
            MainTotInscr.Value = TotInscr
            MainTotNonInsch.Value = TotNonInsch
            MainTotNonInscr.Value = TotNonInscr

            ' The insured amount is the credit amount without its tax. For example, a credit of
            ' 1100 with 100 of credit tax gives 1000.
            InsuredAmt = ProdTOTCREAMNT - ProdTOTCREAMNTTAX
            ' Each side keeps its own net cess, and its tax is that side's tax total minus the
            ' cess. For example, credit tax 150, insured cess 50 and cess returned 10 give an
            ' insured cess of 40 and an insured tax of 110.
            If sFrom = "" Or hidinslno.Value <> "" Or hidsccode.Value <> "" Then
                ' Consider all three case - 1) Insured, 2)Credit & Non credit 3)Non Insured
                FinalTotalNonInsCess = NonInsVatTotal - NonInsVatRet
                FinalTotalInstax = Val(MainTOTCREAMNTTAX.Value) - (InsVatTotal - InsVatRet)
                FinalTotalNonInstax = Val(MainTOTPTPAYTAX.Value) - (NonInsVatTotal - NonInsVatRet)
                FinalTotalInsCess = InsVatTotal - InsVatRet
            ElseIf cmbtype.SelectedValue = "R" Then
                FinalTotalNonInsCess = 0
                FinalTotalInsCess = (InsVatTotal - InsVatRet) + (NonInsVatTotal - NonInsVatRet)
                FinalTotalInstax = Val(MainTOTCREAMNTTAX.Value) + Val(MainTOTPTPAYTAX.Value) - FinalTotalInsCess
                FinalTotalNonInstax = 0
            ElseIf cmbtype.SelectedValue = "C" Then
                FinalTotalNonInsCess = (InsVatTotal - InsVatRet) + (NonInsVatTotal - NonInsVatRet)
                FinalTotalInstax = 0
                FinalTotalNonInstax = Val(MainTOTCREAMNTTAX.Value) + Val(MainTOTPTPAYTAX.Value) - FinalTotalNonInsCess
                FinalTotalInsCess = 0
            Else
                FinalTotalNonInsCess = NonInsVatTotal - NonInsVatRet
                FinalTotalInstax = Val(MainTOTCREAMNTTAX.Value) - (InsVatTotal - InsVatRet)
                FinalTotalNonInstax = Val(MainTOTPTPAYTAX.Value) - (NonInsVatTotal - NonInsVatRet)
                FinalTotalInsCess = InsVatTotal - InsVatRet
            End If

            ' The split is stored in hidden fields so that it is kept on the page.
            hidfinalinscess.Value = FinalTotalInsCess
            hidfinalinstax.Value = FinalTotalInstax
            hidfinalnoninscess.Value = FinalTotalNonInsCess
            hidfinalnoninstax.Value = FinalTotalNonInstax

            ' txtvatcess holds the patient-side tax and txtvatcess2 the credit-side tax. The order
            ' of tests matters: type C always puts all tax on the patient, even with insurance. R
            ' does so only without hidinslno or hidsccode. A U bill with insurance takes the split
            ' branch before the U branch. Any other case leaves both fields as they were.
            If cmbtype.SelectedValue = "C" Then
                txtvatcess.Value = FormatNumber(FinalTotalNonInsCess + FinalTotalNonInstax + FinalTotalInsCess + FinalTotalInstax, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                txtvatcess2.Value = FormatNumber(0, decimalcount)
            ElseIf cmbtype.SelectedValue = "R" And hidinslno.Value = "" And hidsccode.Value = "" Then
                txtvatcess2.Value = FormatNumber(FinalTotalNonInsCess + FinalTotalNonInstax + FinalTotalInsCess + FinalTotalInstax, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                txtvatcess.Value = FormatNumber(0, decimalcount)
            ElseIf cmbtype.SelectedValue = "M" Then
                txtvatcess.Value = FormatNumber(0, decimalcount)
                txtvatcess2.Value = FormatNumber(0, decimalcount)
            ElseIf hidinslno.Value <> "" Or hidsccode.Value <> "" Then
                txtvatcess.Value = FormatNumber(FinalTotalNonInsCess + FinalTotalNonInstax, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                txtvatcess2.Value = FormatNumber(FinalTotalInsCess + FinalTotalInstax, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
            ElseIf cmbtype.SelectedValue = "U" Then
                txtvatcess.Value = FormatNumber(FinalTotalNonInsCess + FinalTotalNonInstax + FinalTotalInsCess + FinalTotalInstax, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                txtvatcess2.Value = FormatNumber(0, decimalcount)
            End If

            txtnetamount.Value = ProdTOTNETAMNT

            ' Outside edit mode the displayed and applied advance start from the full advance in
            ' hidAdvance. In edit mode they come from the saved values in the final branch.
            If hidmode.Value <> "E" Then
                txtptpayadv.Value = Val(hidAdvance.Value)
                hidadv.Value = hidAdvance.Value
            End If

            If cmbtype.SelectedValue = "C" Then
                txtptpayadv.Value = Val(hidAdvance.Value)
                hidadv.Value = hidAdvance.Value
                txtnoninsured.Value = Val(hidNoninsured.Value)
                txtcopaymnt.Value = Val(hidCopay.Value)
                ' Patient pay is non-insured + copay + tax - advance. For example, 500 + 100 + 60
                ' - 200 = 460.
                txtptpay.Value = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidAdvance.Value)
                hidptpay.Value = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidAdvance.Value)
                txtinsured.Value = FormatNumber(0, decimalcount)

                ' This test uses hdinsslno, not hidinslno. When hdinsslno is empty, the insured
                ' amount is added to the patient's non-insured share and pay is recomputed.
                ' Continuing the example with InsuredAmt 1000, non-insured becomes 1500 and pay
                ' becomes 1460.
                If hidsccode.Value <> "" And hdinsslno.Value <> "" Then
                    txtinsured.Value = InsuredAmt
                ElseIf hdinsslno.Value = "" Then
                    txtinsured.Value = FormatNumber(0, decimalcount)
                    txtnoninsured.Value = Val(hidNoninsured.Value) + InsuredAmt
                    txtptpay.Value = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidAdvance.Value)
                    hidptpay.Value = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidAdvance.Value)
                End If

                txtcramnt.Value = FormatNumber(0, decimalcount)
                txtnetcramnt.Value = FormatNumber(0, decimalcount)
                hidcramt.Value = FormatNumber(0, decimalcount)
                hidnetcramt.Value = FormatNumber(0, decimalcount)
                txtcradv.Value = FormatNumber(0, decimalcount)
                ' Keep-advance is enabled only when the advance covers the whole patient share
                ' before any deduction. For example, an advance of 700 against 660 enables it.
                If Val(hidAdvance.Value) >= Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) Then
                    chkKeepAdvance.Enabled = True
                Else
                    chkKeepAdvance.Enabled = False
                End If
                lblPtPayable.Text = FormatNumber(txtptpay.Value, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)


            ElseIf cmbtype.SelectedValue = "R" And hidinslno.Value = "" And hidsccode.Value = "" Then
                txtinsured.Value = ProdTOTNETAMNT
                txtcramnt.Value = ProdTOTNETAMNT
                txtnetcramnt.Value = Math.Round(Convert.ToDouble(ProdTOTNETAMNT) + Val(txtvatcess2.Value), Roundoff)
                hidcramt.Value = ProdTOTNETAMNT
                hidnetcramt.Value = Math.Round(Convert.ToDouble(ProdTOTNETAMNT) + Val(txtvatcess2.Value), Roundoff)
                txtnoninsured.Value = FormatNumber(0, decimalcount)
                txtptpay.Value = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidAdvance.Value)
                hidptpay.Value = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidAdvance.Value)
                txtcradv.Value = FormatNumber(0, decimalcount)
            ElseIf cmbtype.SelectedValue = "M" Then
                txtnoninsured.Value = FormatNumber(0, decimalcount)
                txtcopaymnt.Value = FormatNumber(0, decimalcount)
                txtptpay.Value = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidAdvance.Value)
                hidptpay.Value = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidAdvance.Value)
                txtinsured.Value = FormatNumber(0, decimalcount)
                txtcradv.Value = FormatNumber(0, decimalcount)
                txtcramnt.Value = FormatNumber(0, decimalcount)
                txtnetcramnt.Value = FormatNumber(0, decimalcount)
            Else
                Dim TotinsTopup, TotinsTopupWtvat As Double
                ' InsuredAmt is added to the text of txtvatcess2, so that field must already hold
                ' a number here. Its empty-field defaults are only applied further down.
                TotinsTopupWtvat = InsuredAmt + txtvatcess2.Value

                txtnoninsured.Value = Val(hidNoninsured.Value)

                ' With top-up insurance in hidTopInsslno, the patient share leaves out copay and
                ' subtracts the insurance charge total MainTotInsch.
                If hidTopInsslno.Value <> "" Then
                    TotinsTopup = Val(txtnoninsured.Value) + Val(txtvatcess.Value) - Val(MainTotInsch.Value)
                Else
                    TotinsTopup = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value)
                End If

                ' If the patient share or the credit share with tax has fallen below the advance
                ' already applied (hidadv or hidadvcr), both applied advances reset to 0 and the
                ' button text returns to "Apply to credit amount". For example, 800 applied
                ' against a share that is now 600 triggers the reset.
                If TotinsTopup < Val(hidadv.Value) Or TotinsTopupWtvat < Val(hidadvcr.Value) Then
                    hidadv.Value = 0
                    hidadvcr.Value = 0
                    btnatc.Value = "Apply to credit amount"
                End If

                ' In edit mode the displayed advance is the applied hidadv if positive, otherwise
                ' the full hidAdvance. The credit advance is hidadvcr or 0.
                If hidmode.Value = "E" Then
                    If Val(hidadv.Value) > 0 Then
                        txtptpayadv.Value = Val(hidadv.Value)
                    Else
                        txtptpayadv.Value = Val(hidAdvance.Value)
                    End If

                    If Val(hidadvcr.Value) > 0 Then
                        txtcradv.Value = Val(hidadvcr.Value)
                    Else
                        txtcradv.Value = FormatNumber(0, decimalcount)
                    End If
                End If

                ' When an edit-mode bill has an applied advance, pay deducts hidadv; every other
                ' case deducts the full hidAdvance.
                If hidmode.Value = "E" And Val(hidadv.Value) > 0 Then
                    If hidTopInsslno.Value <> "" Then
                        txtptpay.Value = Val(txtnoninsured.Value) + Val(txtvatcess.Value) - Val(MainTotInsch.Value) - Val(hidadv.Value)
                        hidptpay.Value = Val(txtnoninsured.Value) + Val(txtvatcess.Value) - Val(MainTotInsch.Value) - Val(hidadv.Value)
                        ' For top-up, copay is moved to the top-up copay field, and the top-up
                        ' credit is copay plus the insurance charge total.
                        txtcopayamttopup.Value = Val(txtcopaymnt.Value)
                        txtcredittopup.Value = Val(txtcopaymnt.Value) + Val(MainTotInsch.Value)
                    Else
                        txtptpay.Value = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidadv.Value)
                        hidptpay.Value = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidadv.Value)
                    End If
                    txtinsured.Value = InsuredAmt

                    If txtcradv.Value = "" Then txtcradv.Value = FormatNumber(0, decimalcount)
                    If txtvatcess2.Value = "" Then txtvatcess2.Value = FormatNumber(0, decimalcount)

                Else
                    If hidTopInsslno.Value <> "" Then
                        txtptpay.Value = Val(txtnoninsured.Value) + Val(txtvatcess.Value) - Val(MainTotInsch.Value) - Val(hidAdvance.Value)
                        hidptpay.Value = Val(txtnoninsured.Value) + Val(txtvatcess.Value) - Val(MainTotInsch.Value) - Val(hidAdvance.Value)
                        txtcopayamttopup.Value = Val(txtcopaymnt.Value)
                        txtcredittopup.Value = Val(txtcopaymnt.Value) + Val(MainTotInsch.Value)
                    Else
                        txtptpay.Value = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidAdvance.Value)
                        hidptpay.Value = Val(txtnoninsured.Value) + Val(txtcopaymnt.Value) + Val(txtvatcess.Value) - Val(hidAdvance.Value)
                    End If
                    txtinsured.Value = InsuredAmt
                    If txtcradv.Value = "" Then txtcradv.Value = FormatNumber(0, decimalcount)
                    If txtvatcess2.Value = "" Then txtvatcess2.Value = FormatNumber(0, decimalcount)
                End If

                ' The test reads txtcradv, but the amount deducted is hidadvcr. For example,
                ' InsuredAmt 1000, credit tax 180 and hidadvcr 300 give a credit amount of 700 and
                ' a net credit of 880.
                If txtcradv.Value > 0 Then
                    txtcramnt.Value = (Convert.ToDouble(InsuredAmt) - Val(hidadvcr.Value))
                    hidcramt.Value = (Convert.ToDouble(InsuredAmt) - Val(hidadvcr.Value))
                    txtnetcramnt.Value = (Convert.ToDouble(InsuredAmt) + CDbl(txtvatcess2.Value) - Val(hidadvcr.Value))
                    hidnetcramt.Value = (Convert.ToDouble(InsuredAmt) + CDbl(txtvatcess2.Value) - Val(hidadvcr.Value))
                Else
                    txtcramnt.Value = InsuredAmt
                    hidcramt.Value = InsuredAmt
                    txtnetcramnt.Value = (Convert.ToDouble(InsuredAmt) + CDbl(txtvatcess2.Value))
                    hidnetcramt.Value = (Convert.ToDouble(InsuredAmt) + CDbl(txtvatcess2.Value))
                End If
            End If

            ' A U bill with hidAllowMultiCredit "Y" zeroes every advance, pay and credit field,
            ' including hidAdvance itself. Later recalculations in the same page state then see no
            ' advance.
            If (cmbtype.SelectedValue = "U" And (hidAllowMultiCredit.Value = "Y")) Then
                txtptpayadv.Value = 0
                hidadv.Value = 0
                hidAdvance.Value = 0

                txtptpay.Value = 0
                hidptpay.Value = 0
                txtcradv.Value = 0
                txtcramnt.Value = 0
                hidcramt.Value = 0
                txtvatcess2.Value = 0
                txtnetcramnt.Value = 0
                hidnetcramt.Value = 0

            End If

            ' The apply-to-credit button is shown only for R when multi-credit is "N" or
            ' send-approval is unticked. It is enabled only outside edit mode; in edit mode its
            ' disabled state is left as it was.
            If cmbtype.SelectedValue = "R" And (hidAllowMultiCredit.Value = "N" Or chkSendApproval.Checked = False) Then
                If hidmode.Value <> "E" Then
                    btnatc.Disabled = False
                End If
                btnatc.Visible = True
            Else
                btnatc.Visible = False
            End If

            ' The client function converttodaecimal runs after the server has written all fields.
            _genFun.RunScript(Me, "converttodaecimal();", False)
        Catch ex As Exception
            ' Errors are logged and swallowed, so fields written before the failure keep their new
            ' values while later ones keep their old values.
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
