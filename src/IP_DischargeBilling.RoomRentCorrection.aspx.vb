' Recalculates room rent for an inpatient discharge bill and pushes the new amounts into the room
' grid, the claim details and the page totals. btnRoomRent_ServerClick reads the rent detail rows
' of one room and, for the row named by hfDetIndex, may reload its rate or turn an entered
' discount amount into a percent. It then writes the room's rent and net into the rptPtRoomSearch
' row at hfIndex, recomputes the footer totals, saves the rows and runs TaxSettingCalculation.
' GetTotalRoomRent reloads stored rent data for every room, fills the matching rptcrdetails rows
' by category code, and then calls GetAmount. GetAmount sums the claim columns and advances into
' the summary fields. The methods share state through page controls and hidden fields,
' decimalcount and objdisbil.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Script.Serialization
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Reflection
Imports System.Security.Permissions
Imports Cylaza.Sysatro.CAS.Core
Imports System.Drawing.Color
Imports System.Drawing
Imports WebSupergoo.ABCpdf8
Imports WebSupergoo.ABCpdf8.Objects
Imports Cylaza.Sysatro.CAS.Utility
Imports System.Web.HttpResponse
Imports System.Web.HttpContext

Partial Public Class IP_DischargeBilling
    Inherits System.Web.UI.Page

#Region "Global Variable declaration"

#End Region

#Region "RoomRent"
    ''' <summary>
    ''' Room Rent button Click 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub btnRoomRent_ServerClick(sender As Object, e As EventArgs) Handles btnRoomRent.ServerClick
        ' roomUpdateflag is set before the Try, so it stays 1 even when the update below fails.
        roomUpdateflag = 1
        Try
            Dim RmtAmnt As Decimal = 0
            Dim strBlnsts As String = ""
            Dim strfromdate As String = ""
            Dim dttab As New DataTable
            Dim strdate As String = ""
            Dim strcoperc As String = ""
            Dim strRate As String = ""
            Dim Totrmamt As Decimal = 0
            Dim strnetbillamt As String = ""
            Dim strRmCode As String
            Dim strCategoryCode As String = ""
            Dim lstRoomrent As New List(Of RoomRentdetlDto)
            Dim updatestatus As Boolean
            Dim strOccupBy As String
            Dim Discount As Object
            Dim discperc As Object
            Dim i As Integer
            Dim j As Integer
            Dim strType As String
            Dim strdetlRmslno As String
            Dim rtcode As String
            Dim trow As Integer = 0
            Dim TotalRent As Decimal = 0
            Dim totalnetamt As Decimal = 0
            Dim objRoomrent As RoomRentdetlDto
            Dim totnetamt As Decimal = 0
            Dim discountper As String
            'Assign Room Rent detail to dto
            With rptRoomRentDetl
                ' Builds one RoomRentdetlDto per detail row. hfDetIndex is a 1-based index of the
                ' edited row, so "3" selects i = 2. hidFrom tells how that row was changed.
                For i = 0 To rptRoomRentDetl.Items.Count - 1
                    objRoomrent = New RoomRentdetlDto
                    strType = CType(rptRoomRentDetl.Items(i).FindControl("hfCategory"), HtmlInputHidden).Value
                    discountper = CType(rptRoomRentDetl.Items(i).FindControl("txtCoperc"), TextBox).Text
                    rtcode = CType(rptRoomRentDetl.Items(i).FindControl("hfRtCode"), HtmlInputHidden).Value
                    strRmCode = CType(rptRoomRentDetl.Items(i).FindControl("hfRcCode"), HtmlInputHidden).Value
                    strdetlRmslno = CType(rptRoomRentDetl.Items(i).FindControl("hfdetlRmslno"), HtmlInputHidden).Value
                    strOccupBy = CType(rptRoomRentDetl.Items(i).FindControl("hfOccup"), HtmlInputHidden).Value
                    ' For the edited row with hidFrom empty, the rate and discount percent are
                    ' reloaded from the room-type lookup, using hidsccode when set and hdnsccode
                    ' otherwise. Both rate fields and the discount box are overwritten so the page
                    ' shows the reloaded values.
                    If Val(hfDetIndex.Value) - 1 = i And Val(hfDetIndex.Value) > 0 And hidFrom.Value = "" Then
                        Dim objdisbill As New IpDischargeBillBLL
                        dt = objdisbill.GetRoomtypeWiseDetails(rtcode, strRmCode, IIf(hidsccode.Value = "", hdnsccode.Value, hidsccode.Value), strType)
                        If dt.Rows.Count > 0 Then
                            ' A DB-null amount or discount becomes 0. strRate is a String, so the
                            ' converted number is kept as text.
                            strRate = Convert.ToDouble(IIf(IsDBNull(dt.Rows(0)("Rdn_Amount")), 0, dt.Rows(0)("Rdn_Amount")))
                            discperc = Convert.ToDouble(IIf(IsDBNull(dt.Rows(0)("Discountper")), 0, dt.Rows(0)("Discountper")))
                            CType(rptRoomRentDetl.Items(i).FindControl("hidRate"), HtmlInputHidden).Value = strRate
                            CType(rptRoomRentDetl.Items(i).FindControl("txtRate"), HtmlInputText).Value = strRate
                            CType(rptRoomRentDetl.Items(i).FindControl("txtDiscountPerc"), TextBox).Text = discperc
                        Else
                            ' With no lookup row, the values already on the row are kept.
                            strRate = CType(rptRoomRentDetl.Items(i).FindControl("hidRate"), HtmlInputHidden).Value
                            discperc = CType(rptRoomRentDetl.Items(i).FindControl("txtDiscountPerc"), TextBox).Text
                        End If
                    Else
                        strRate = CType(rptRoomRentDetl.Items(i).FindControl("hidRate"), HtmlInputHidden).Value
                        ' "DAC" marks that a discount amount was typed for the edited row. It is
                        ' read from txtDiscount and turned into a percent further down, while
                        ' every other row keeps its percent.
                        If hidFrom.Value = "DAC" And Val(hfDetIndex.Value) - 1 = i And Val(hfDetIndex.Value) > 0 Then
                            Discount = CType(rptRoomRentDetl.Items(i).FindControl("txtDiscount"), TextBox).Text
                        Else
                            discperc = CType(rptRoomRentDetl.Items(i).FindControl("txtDiscountPerc"), TextBox).Text
                        End If
                    End If
                    objRoomrent.occupBy = strOccupBy
                    objRoomrent.rmslno = strdetlRmslno
                    objRoomrent.pcode = strType
                    objRoomrent.ipno = hidipno.Value
                    ' Thousands separators are stripped before storing, so "1,200.00" is saved as
                    ' "1200.00".
                    objRoomrent.rdnamount = strRate.Replace(",", "")
                    ' An unticked insured box maps to scheme "N" and a ticked one to "Y".
                    If CType(rptRoomRentDetl.Items(i).FindControl("chkInsured"), HtmlInputCheckBox).Checked = False Then
                        objRoomrent.rpcscheme = "N"
                    Else
                        objRoomrent.rpcscheme = "Y"
                    End If
                    ' coperc takes the txtCoperc text exactly as entered.
                    objRoomrent.coperc = discountper
                    objRoomrent.rtcode = rtcode
                    ' totalnetamt sums the per-day rates of all rows, and that sum becomes the
                    ' room's Rent cell.
                    totalnetamt = totalnetamt + Val(strRate)
                    TotalRent = TotalRent + (Val(hfDays.Value) * Val(strRate))
                    ' Every row uses the same day count from hfDays. For example, 3 days × 800
                    ' gives a rent of 2400.
                    Dim rent As Double = Val(hfDays.Value) * Val(strRate)
                    ' For the edited "DAC" row, the percent is derived from the amount: a 240
                    ' discount on a rent of 2400 gives 10. A zero rent gives 0% instead of
                    ' dividing by zero.
                    If hidFrom.Value = "DAC" And Val(hfDetIndex.Value) - 1 = i And Val(hfDetIndex.Value) > 0 Then
                        If rent <> 0 Then
                            discperc = Val(Discount) * 100 / rent
                        Else
                            discperc = 0
                        End If
                    Else
                        ' Other rows derive the amount from the percent: 2400 × 10 / 100 = 240.
                        Discount = ((rent * Val(discperc)) / 100)
                    End If
                    ' Stored with two decimals and no digit grouping.
                    objRoomrent.discountperc = FormatNumber((discperc), 2, , , TriState.False)
                    ' Each row adds its rent minus its discount, for example 2400 − 240 = 2160, to
                    ' the room's net total.
                    totnetamt = totnetamt + (rent - Discount)
                    lstRoomrent.Add(objRoomrent)
                    ' trow marks that at least one row was read, so the save below runs only when
                    ' the detail grid had rows.
                    trow = 1
                Next
                lblbtsts.Text = "RE"
                ' These scripts lock the summary panel and show the room rent panel.
                _genFun.RunScript(Me, "$('#SummaryDiv').css('pointer-events', 'none');", True)
                _genFun.RunScript(Me, "$('#divPatientRoomRent').removeClass('RoomRentHide');", True)
                _genFun.RunScript(Me, "$('#divPatientRoomRent').addClass('RoomRentShow');", True)
                Dim roomtotal As Decimal = 0
                Dim totalDiscount As Decimal = 0
                'Update net amount  and totrent
                If rptPtRoomSearch.Items.Count > 0 Then
                    ' hfIndex is the 0-based index of the edited room in rptPtRoomSearch. An empty
                    ' or non-numeric value throws here and ends in the Catch.
                    CType(rptPtRoomSearch.Items(Convert.ToInt32(hfIndex.Value)).FindControl("lblRent"), TextBox).Text = FormatNumber((totalnetamt), decimalcount, , , TriState.False)
                    CType(rptPtRoomSearch.Items(Convert.ToInt32(hfIndex.Value)).FindControl("txtTotalNet"), TextBox).Text = FormatNumber((totnetamt), decimalcount, , , TriState.False)
                    'Sum total rent and net amount
                    For j = 0 To rptPtRoomSearch.Items.Count - 1
                        roomtotal = roomtotal + Convert.ToDouble(CType(rptPtRoomSearch.Items(j).FindControl("txtTotalNet"), TextBox).Text)
                        totalDiscount = totalDiscount + Convert.ToDouble(CType(rptPtRoomSearch.Items(j).FindControl("txtDiscount"), TextBox).Text)
                    Next
                End If
                'Display the total
                CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblnetItem"), Label).Text = FormatNumber(roomtotal, decimalcount, , , TriState.False)
                CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblTotDiscount"), Label).Text = FormatNumber(totalDiscount, decimalcount, , , TriState.False)

                'Update Room rent details
                If trow = 1 Then
                    ' Saves with mode "R". A false result only shows a warning, and the tax
                    ' settings still run.
                    updatestatus = objdisbil.UpdateRoomRentDetl(lstRoomrent, "R")
                    If Not updatestatus Then _genFun.RunScript(Me, "ShowError('Warning','Unable to update room rent details.');", False)
                End If
                ' Runs after the new totals are on the page, whether or not the save succeeded.
                TaxSettingCalculation()
            End With
            ' Clearing these means the next click treats no row as edited and reads every rate
            ' from the row fields.
            hfDetIndex.Value = ""
            hidFrom.Value = ""
            _genFun.RunScript(Me, "$('#divPatientRoomRentDetl').removeClass('RoomRentDetailHide');", True)
            _genFun.RunScript(Me, "$('#divPatientRoomRentDetl').addClass('RoomRentDetailShow');", True)
        Catch ex As Exception
            ' Errors are logged with the method name and URL. Controls changed before the failure
            ' keep their new values.
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Warning','Unable to update room rent details.');", False)
        End Try
    End Sub
    ''' <summary>
    ''' For each room row it loads the stored rent lines by room-type code. Each line then updates
    ''' every claim row whose hidden category code equals PC_CODE, so one line can fill several
    ''' claim rows.
    ''' </summary>
    Private Sub GetTotalRoomRent()
        'This function calculate the total room rent summary
        Try
            Dim copperc As String
            Dim insured As String = ""
            Dim difference As Decimal = 0
            Dim dtv As New DataTable
            Dim strcode As String = ""
            Dim strDays As String = ""
            Dim strRent As String = ""
            Dim insurd As String = ""
            Dim ptPay As String = ""
            Dim discperc As String
            Dim copay As String = ""
            Dim TotInsuredAmt As Decimal = 0
            Dim TotnetAmt As Decimal = 0
            Dim insscheme As String
            Dim rate As String
            Dim grossamt As Double
            Dim discountCalc As Double
            Dim netamt As Double
            Dim disc As String
            Dim j As Integer
            Dim i As Integer
            Dim k As Integer
            Dim strRmcode As String
            'Fetch Room rent details 
            With rptPtRoomSearch
                For i = 0 To rptPtRoomSearch.Items.Count - 1
                    strRmcode = CType(rptPtRoomSearch.Items(i).FindControl("hfRtCode"), HtmlInputHidden).Value
                    dtv = objdisbil.GET_ROOMRENTDATA(hidipno.Value, strRmcode, "", "")
                    If dtv.Rows.Count > 0 Then
                        For j = 0 To dtv.Rows.Count - 1
                            strcode = dtv.Rows(j)("PC_CODE").ToString()
                            discperc = dtv.Rows(j)("RDN_DISCOUNTPER").ToString()
                            insscheme = dtv.Rows(j)("RPC_SCHEME").ToString()
                            rate = dtv.Rows(j)("RDN_AMOUNT").ToString()
                            copperc = dtv.Rows(j)("IP_COPAYMENTOER").ToString()

                            ' The per-claim-row amounts are reset on each pass, so a row that does
                            ' not match leaves them unused.
                            For k = 0 To rptcrdetails.Items.Count - 1
                                insured = "0"
                                ptPay = "0"
                                copay = "0"
                                TotInsuredAmt = 0
                                difference = 0
                                insurd = CType(rptcrdetails.Items(k).FindControl("tblCATGcode"), HtmlInputHidden).Value
                                If strcode = insurd Then
                                    'binding
                                    If CType(rptPtRoomSearch.Items(i).FindControl("lblDays"), TextBox).Text = "" Then
                                        CType(rptPtRoomSearch.Items(i).FindControl("lblDays"), TextBox).Text = ".00"
                                        strDays = ".00"
                                    Else
                                        strDays = CType(rptPtRoomSearch.Items(i).FindControl("lblDays"), TextBox).Text
                                    End If
                                    If CType(rptPtRoomSearch.Items(i).FindControl("lblRent"), TextBox).Text = "" Then
                                        CType(rptPtRoomSearch.Items(i).FindControl("lblRent"), TextBox).Text = ".00"
                                    Else
                                        strRent = CType(rptPtRoomSearch.Items(i).FindControl("lblRent"), TextBox).Text
                                    End If
                                    'Calculation
                                    grossamt = Convert.ToDouble(strDays) * Convert.ToDouble(rate)
                                    ' Example: 3 days at rate 800 with 10% discount gives gross
                                    ' 2400, discount 240 and net 2160, which is added to
                                    ' TotnetAmt.
                                    discountCalc = grossamt * Convert.ToDouble(discperc) / 100
                                    netamt = grossamt - discountCalc
                                    TotnetAmt = TotnetAmt + netamt
                                    'BIND THE VALUES
                                    CType(rptcrdetails.Items(k).FindControl("tblGRAMNT"), HtmlInputText).Value = FormatNumber((grossamt), decimalcount, , , TriState.False)
                                    CType(rptcrdetails.Items(k).FindControl("tblDISc"), HtmlInputText).Value = FormatNumber((discountCalc), decimalcount, , , TriState.False)
                                    CType(rptcrdetails.Items(k).FindControl("tblNETAMT"), HtmlInputText).Value = FormatNumber((netamt), decimalcount, , , TriState.False)
                                    Dim copayAmont As Decimal = 0
                                    ' Scheme "N" makes the patient pay the whole net, which is
                                    ' recorded as non-insured. Otherwise the patient pays the
                                    ' copay percent of the gross: 2400 × 20% = 480.
                                    If insscheme = "N" Then
                                        ptPay = netamt
                                        insured = netamt
                                        TotInsuredAmt = TotInsuredAmt + insured
                                    Else

                                        copayAmont = (grossamt * Convert.ToDouble(copperc)) / 100
                                        ptPay = copayAmont
                                    End If
                                    ' The credit amount is net minus patient pay: 2160 − 480 =
                                    ' 1680. For scheme "N" it is 0.
                                    difference = netamt - Convert.ToDecimal(ptPay)
                                    'Bind the remaining value
                                    disc = CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("hfDiscount"), HtmlInputHidden).Value
                                    If disc = "" Then
                                        disc = "0"
                                    End If
                                    CType(rptcrdetails.Items(k).FindControl("tblPTPAY"), HtmlInputText).Value = FormatNumber((ptPay), decimalcount, , , TriState.False)
                                    CType(rptcrdetails.Items(k).FindControl("tblCREAMNT"), HtmlInputText).Value = FormatNumber((difference), decimalcount, , , TriState.False)
                                    ' hfNonInsured holds the net for "N" rows and 0 otherwise, and
                                    ' hfCopay holds the copay for insured rows and 0 otherwise.
                                    ' GetAmount sums both.
                                    CType(rptcrdetails.Items(k).FindControl("hfNonInsured"), HtmlInputHidden).Value = FormatNumber((insured), decimalcount, , , TriState.False)
                                    CType(rptcrdetails.Items(k).FindControl("hfCopay"), HtmlInputHidden).Value = FormatNumber((copayAmont), decimalcount, , , TriState.False)
                                    CType(rptcrdetails.Items(k).FindControl("tblDISc"), HtmlInputText).Value = FormatNumber((disc), decimalcount, , , TriState.False)
                                End If
                            Next
                        Next
                    End If
                Next
                ' GetAmount runs only after all claim rows are rewritten, so its sums see the new
                ' values. The footer net is then replaced by TotnetAmt.
                GetAmount()
                CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblnetItem"), Label).Text = FormatNumber((TotnetAmt), decimalcount, , , TriState.False)
            End With
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Sums every claim row, rounding each running total to decimalcount places after each
    ''' addition, then adds the advances and writes the page totals.
    ''' </summary>
    Private Sub GetAmount()
        'This function calculate the total valuesin claim details
        Try
            Dim TotalGross As Decimal = 0
            Dim TotalNet As Decimal = 0
            Dim TotalDisc As Decimal = 0
            Dim Totalclaimamount As Decimal = 0
            Dim TotalPtPay As Decimal = 0
            Dim TotalServiceTaxAmt As Decimal = 0
            Dim TotalPackageAmount As Decimal = 0
            Dim TotalCopayment As Decimal = 0
            Dim TotalNonInsAmount As Decimal = 0
            Dim NonInsured As String
            Dim insured As String
            Dim AdvanceAmt As Decimal = 0
            Dim Strarr() As String
            Dim Strslno As String
            Dim Actualsts As String

            With rptcrdetails
                For i As Integer = 0 To rptcrdetails.Items.Count - 1
                    insured = CType(.Items(i).FindControl("tblPRCD"), HtmlInputText).Value
                    NonInsured = CType(.Items(i).FindControl("hfNonInsured"), HtmlInputHidden).Value
                    ' Val reads only the leading number in a cell, so a blank cell adds 0.
                    TotalGross = Math.Round(TotalGross + Val(CType(.Items(i).FindControl("tblGRAMNT"), HtmlInputText).Value), decimalcount)
                    TotalNet = Math.Round(TotalNet + Val(CType(.Items(i).FindControl("tblNETAMT"), HtmlInputText).Value), decimalcount)
                    TotalDisc = Math.Round(TotalDisc + Val(CType(.Items(i).FindControl("tblDISc"), HtmlInputText).Value), decimalcount)
                    TotalPtPay = Math.Round(TotalPtPay + Val(CType(.Items(i).FindControl("tblPTPAY"), HtmlInputText).Value), decimalcount)

                    ' TotalServiceTaxAmt sums tblCREAMNT, the per-row credit amount. It later
                    ' feeds the insured and credit fields.
                    TotalServiceTaxAmt = Math.Round(TotalServiceTaxAmt + Val(CType(.Items(i).FindControl("tblCREAMNT"), HtmlInputText).Value), decimalcount)
                    TotalPackageAmount = Math.Round(TotalPackageAmount + Val(CType(.Items(i).FindControl("tblPKGAMNT"), HtmlInputText).Value), decimalcount)
                    TotalNonInsAmount = Math.Round(TotalNonInsAmount + Val(CType(.Items(i).FindControl("hfNonInsured"), HtmlInputHidden).Value), decimalcount)
                    TotalCopayment = Math.Round(TotalCopayment + Val(CType(.Items(i).FindControl("hfCopay"), HtmlInputHidden).Value), decimalcount)
                    ' Rows with a blank serial number get a bold procedure cell.
                    If CType(.Items(i).FindControl("tblSLNO"), HtmlInputText).Value.Trim = "" Then
                        CType(.Items(i).FindControl("tblPRCD"), HtmlInputText).Attributes.CssStyle.Add("font-weight", "bold")

                    End If


                Next
            End With
            With rptAdvance
                For k As Integer = 0 To rptAdvance.Items.Count - 1
                    Strslno = CType(rptAdvance.Items(k).FindControl("hidArslno"), HtmlInputHidden).Value
                    ' hidAdvanceSlno lists advance serials to leave out, separated by commas. With
                    ' "2,5" and advances 1, 2 and 3, only 1 and 3 are added. An empty list adds
                    ' every advance.
                    If hidAdvanceSlno.Value <> "" Then
                        Strarr = hidAdvanceSlno.Value.Split(",")
                        If Strarr.Contains(Strslno) = False Then
                            Actualsts = "1"

                            If Actualsts = "1" Then
                                AdvanceAmt = AdvanceAmt + Val(CType(.Items(k).FindControl("hidadvamnt"), HtmlInputHidden).Value)
                            End If
                        End If
                    Else
                        AdvanceAmt = AdvanceAmt + Val(CType(.Items(k).FindControl("hidadvamnt"), HtmlInputHidden).Value)
                    End If

                Next
            End With
            MainTOTGROSS.Value = TotalGross
            MainTOTCREAMNT.Value = TotalServiceTaxAmt
            MainTOTDSC.Value = TotalDisc
            MainTOTNETAMNT.Value = TotalNet
            MainTOTPKAMNT.Value = TotalPackageAmount
            MainTOTPTPAY.Value = TotalPtPay

            txtnetamount.Value = TotalNet
            txtnoninsured.Value = TotalNonInsAmount
            txtptpayadv.Value = AdvanceAmt
            hidadv.Value = AdvanceAmt
            ' Patient payable is non-insured plus copay minus advances, for example 2160 + 480 −
            ' 1000 = 1640. It can go negative when the advances are larger.
            txtptpay.Value = (TotalNonInsAmount + TotalCopayment) - AdvanceAmt
            hidptpay.Value = (TotalNonInsAmount + TotalCopayment) - AdvanceAmt
            txtinsured.Value = TotalServiceTaxAmt
            txtcopaymnt.Value = FormatNumber((TotalCopayment), decimalcount, , , TriState.False)



            ' Empty credit-advance and cess fields default to "0.00" so the CDbl calls below can
            ' parse them.
            If txtcradv.Value = "" Then
                txtcradv.Value = "0.00"
            End If
            If txtvatcess2.Value = "" Then
                txtvatcess2.Value = "0.00"
            End If

            ' The credit fields are refreshed only when the credit advance is zero or less. The
            ' net credit is the credit total plus cess: 1680 + 50 = 1730. A positive credit
            ' advance leaves earlier values in place.
            If CDbl(txtcradv.Value) > 0 Then
            Else
                txtcramnt.Value = TotalServiceTaxAmt
                hidcramt.Value = TotalServiceTaxAmt
                txtnetcramnt.Value = Convert.ToDouble(TotalServiceTaxAmt) + CDbl(txtvatcess2.Value)
                hidnetcramt.Value = Convert.ToDouble(TotalServiceTaxAmt) + CDbl(txtvatcess2.Value)
            End If
        Catch ex As Exception
            ' Failures here are only logged, with no warning shown to the user.
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
#End Region

End Class
