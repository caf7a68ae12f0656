' Recomputes room-rent tax for every room row in rptPtRoomSearch, writes each room's tax and
' discount totals back into the grid, shows grand totals in the repeater's last control, and saves
' the figures. For each repeater item it reads hidden fields and fetches that room's charge
' categories with GetCategoryWiseDetl. It can swap in slab tax settings, derives discount and
' copay under the hfcopabased mode and, when tax inclusion is on, computes total tax and its CH
' and CR parts. Every category becomes a RoomRentdetlDto, saved in one batch through
' UpdateRoomRentDetl with "T" before GetRoomRentDetailsView refreshes the grid;
' btnTaxSetting_Click triggers the whole run.
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Collections.Generic
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain


Partial Public Class IP_DischargeBilling
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Any exception is logged and reported by a warning script inside this method, so callers
    ''' never see an exception from the calculation itself.
    ''' </summary>
    Public Sub TaxSettingCalculation()
        Try
            Dim objApprox As ApproximateBLL
            Dim objDischargeBill As IpDischargeBillBLL
            Dim lstRoomRentdetl As List(Of RoomRentdetlDto)
            Dim dtRoomRentDtls, Paramtbl, slabdt, dtRoomRentDtlsDummy As DataTable
            Dim lstRoomDtls As List(Of RoomRentdetlDto)
            Dim RoomRentOutDetlDto As RoomRentdetlDto
            Dim fromdate, dischargedt, FinalDt2 As DateTime
            Dim roomcount As String
            Dim iCount, iCntr As Integer
            Dim stroccdt1, stroccdate As String
            Dim slabtxcd, slabtxsper, slabsalper, stroccupby, roomtype As String
            Dim dtRoomRentDtlDto As RoomRentdetlDto
            Dim strhvtDisc1, strhvtDisc2 As Double
            Dim taxneeded As String
            Dim taxbasedamt, discamt, netamt, vtotRate, totamt As Double
            Dim grosamt As Decimal
            Dim Taxsplit1, Taxsplit2 As Decimal
            Dim Taxsplit1Ch, Taxsplit2Ch As Decimal
            Dim Taxsplit1Cr, Taxsplit2Cr As Decimal
            Dim vnetamt, vdiscamt, Tottaxamt, TotroomAmt, TotdiscAmt As Double
            Dim strhvtTax1 As Double
            Dim sql_formatted_date3 As String
            Dim bblock As Boolean
            Dim dcTotCscAmt As Double

            objApprox = New ApproximateBLL()
            objDischargeBill = New IpDischargeBillBLL()
            _genFun.CheckSession()

            Dim show As String = "N"
            Dim hbr As String = "N"
            Dim showfd As String = "N"
            Dim hourfd As String = "N"
            Dim grc As String = "0"

            Paramtbl = New DataTable
            ' An empty parameter table leaves the "N"/"0" starting values. A DBNull column takes
            ' the fallback given here instead, which differs from the starting value for show
            ' ("Y"), hourfd ("2") and grc ("2").
            Paramtbl = objApprox.GetIPParamDetails(Session("HoCode").ToString())
            If Paramtbl.Rows.Count > 0 Then
                show = IIf(IsDBNull(Paramtbl.Rows(0)("ipc_nextdayrent_inapprox")) = True, "Y", Paramtbl.Rows(0)("ipc_nextdayrent_inapprox"))
                hbr = IIf(IsDBNull(Paramtbl.Rows(0)("IPC_HALFDAYROOMRENT")) = True, "N", Paramtbl.Rows(0)("IPC_HALFDAYROOMRENT"))
                showfd = IIf(IsDBNull(Paramtbl.Rows(0)("IPN_MINHRFORHALFDAYRENT")) = True, "0", Paramtbl.Rows(0)("IPN_MINHRFORHALFDAYRENT"))
                hourfd = IIf(IsDBNull(Paramtbl.Rows(0)("IPN_MINHRFORFULLDAYRENT")) = True, "2", Paramtbl.Rows(0)("IPN_MINHRFORFULLDAYRENT"))
                grc = IIf(IsDBNull(Paramtbl.Rows(0)("IPN_GRACEHOUR")) = True, "2", Paramtbl.Rows(0)("IPN_GRACEHOUR"))
            End If


            sql_formatted_date3 = ""
            dtRoomRentDtls = New DataTable
            dtRoomRentDtlsDummy = New DataTable
            fromdate = Nothing
            dischargedt = Nothing
            lstRoomDtls = New List(Of RoomRentdetlDto)
            grosamt = 0
            stroccupby = "0"
            roomcount = ""
            bblock = False
            Tottaxamt = 0
            TotroomAmt = 0



            ' bblock gates tax for the whole call, and all three conditions must hold. When it is
            ' False every DTO gets zero tax fields and strhvtDisc2 is never assigned in this call,
            ' so the tax totals add zero for every row.
            If chkIncludeTax.Checked = True AndAlso hidTaxenabled.Value <> "N" AndAlso hidTaxreqd.Value = "Y" Then
                bblock = True

            End If

            ' One DTO per category row, across all rooms, is collected here and saved in a single
            ' call at the end.
            lstRoomRentdetl = New List(Of RoomRentdetlDto)
            If rptPtRoomSearch.Items.Count > 0 Then

                For iCount = 0 To rptPtRoomSearch.Items.Count - 1

                    Dim sCategoryHdValue As String


                    RoomRentOutDetlDto = New RoomRentdetlDto
                    RoomRentOutDetlDto.rmslno = CType(rptPtRoomSearch.Items(iCount).FindControl("hidrmslno"), HtmlInputHidden).Value
                    RoomRentOutDetlDto.rtcode = CType(rptPtRoomSearch.Items(iCount).FindControl("hfRtCode"), HtmlInputHidden).Value
                    stroccdate = CType(rptPtRoomSearch.Items(iCount).FindControl("hfOccupDate"), HtmlInputHidden).Value
                    stroccdt1 = CType(rptPtRoomSearch.Items(iCount).FindControl("hfReleaseDate"), HtmlInputHidden).Value
                    _genFun.ConvertToDate(stroccdate, fromdate, "dd/MM/yyyy hh:mm:ss tt")
                    _genFun.ConvertToDate(stroccdt1, FinalDt2, "dd/MM/yyyy hh:mm:ss tt")
                    _genFun.ConvertToDate(CType(hidDischarge.Value, String), dischargedt, "dd/MM/yyyy hh:mm:ss tt")
                    sCategoryHdValue = CType(rptPtRoomSearch.Items(iCount).FindControl("hfRtCode"), HtmlInputHidden).Value
                    stroccupby = CType(rptPtRoomSearch.Items(iCount).FindControl("hFoccupBy"), HtmlInputHidden).Value
                    ' The day count comes as text from the hfRmDays hidden field; Val later turns
                    ' it into the multiplier and yields 0 for non-numeric text.
                    roomcount = CType(rptPtRoomSearch.Items(iCount).FindControl("hfRmDays"), HtmlInputHidden).Value
                    ' Tottaxamt and TotdiscAmt are per-room totals and restart for each repeater
                    ' item, while TotroomAmt and dcTotCscAmt run across all rooms.
                    Tottaxamt = 0
                    TotdiscAmt = 0

                    ' Each returned row is one charge category of this room occupancy; an empty
                    ' table leaves this room's text boxes at zero.
                    dtRoomRentDtls = objdisbil.GetCategoryWiseDetl(RoomRentOutDetlDto.rmslno, hidipno.Value, sCategoryHdValue, stroccupby, "")
                    If dtRoomRentDtls.Rows.Count > 0 Then
                        For iCntr = 0 To dtRoomRentDtls.Rows.Count - 1
                            dtRoomRentDtlDto = New RoomRentdetlDto
                            ' DBNull columns become Nothing on the DTO; the Val calls below turn
                            ' such values into 0.
                            dtRoomRentDtlDto.rmslno = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("RM_SLNO")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("RM_SLNO"))
                            dtRoomRentDtlDto.ipno = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("IP_NO")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("IP_NO"))
                            dtRoomRentDtlDto.mhcode = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("RMC_MHCODE")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("RMC_MHCODE"))
                            dtRoomRentDtlDto.rpcscheme = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("RPC_SCHEME")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("RPC_SCHEME"))
                            dtRoomRentDtlDto.pccode = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("PC_CODE")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("PC_CODE"))
                            dtRoomRentDtlDto.rccode = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("RC_CODE")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("RC_CODE"))
                            dtRoomRentDtlDto.rtcode = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("RT_CODE")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("RT_CODE"))
                            dtRoomRentDtlDto.rdnamount = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("RDN_AMOUNT")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("RDN_AMOUNT"))
                            dtRoomRentDtlDto.discountperc = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("RDN_DISCOUNTPER")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("RDN_DISCOUNTPER"))
                            dtRoomRentDtlDto.coperc = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("IP_COPAYMENTOER")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("IP_COPAYMENTOER"))
                            dtRoomRentDtlDto.rmcoccupby = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("RMC_OCCUPBY")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("RMC_OCCUPBY"))
                            dtRoomRentDtlDto.Taxcode = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("RMC_TAXCODE")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("RMC_TAXCODE"))
                            dtRoomRentDtlDto.Taxper = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("RMN_TAXPER")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("RMN_TAXPER"))
                            dtRoomRentDtlDto.Taxsplitper = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("RMN_TAXSPLITPER")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("RMN_TAXSPLITPER"))
                            dtRoomRentDtlDto.Taxonnet = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("RMC_TAXONNET")) = True, Nothing, dtRoomRentDtls.Rows(iCntr).Item("RMC_TAXONNET"))
                            ' taxneeded only decides whether the slab lookup may replace the tax
                            ' settings; with "N" the row's own RMN_TAXPER still drives the tax
                            ' when bblock is True.
                            taxneeded = IIf(IsDBNull(dtRoomRentDtls.Rows(iCntr).Item("Rmc_Taxneeded")) = True, "N", dtRoomRentDtls.Rows(iCntr).Item("Rmc_Taxneeded"))
                            roomtype = objApprox.GetRoomTypeCalc(dtRoomRentDtls.Rows(iCntr).Item("bd_code"))
                            slabdt = New DataTable


                            ' The slab is looked up by the daily amount RDN_AMOUNT, not by the
                            ' day-multiplied total. When a slab row exists, its tax code, sale
                            ' percent and split percent replace the room's own values.
                            If hidTaxwithslab.Value = "Y" And roomtype <> "" And taxneeded = "Y" Then
                                slabdt = objdisbil.GetSlabDetails(Convert.ToDouble(dtRoomRentDtlDto.rdnamount))

                                If slabdt.Rows.Count > 0 Then

                                    slabtxcd = IIf(IsDBNull(slabdt.Rows(0).Item("Rsc_Txcode")) = True, "", slabdt.Rows(0).Item("Rsc_Txcode"))
                                    slabtxsper = IIf(IsDBNull(slabdt.Rows(0).Item("Rsn_Taxsplitper")) = True, "", slabdt.Rows(0).Item("Rsn_Taxsplitper"))
                                    slabsalper = IIf(IsDBNull(slabdt.Rows(0).Item("Txn_Salper")) = True, "", slabdt.Rows(0).Item("Txn_Salper"))

                                    dtRoomRentDtlDto.Taxcode = slabtxcd
                                    dtRoomRentDtlDto.Taxper = slabsalper
                                    dtRoomRentDtlDto.Taxsplitper = slabtxsper
                                End If
                            End If

                            ' A missing rate or split percent becomes 0 through Val, which gives
                            ' zero tax and skips the split.
                            vtotRate = Val(dtRoomRentDtlDto.Taxper)
                            strhvtTax1 = Val(dtRoomRentDtlDto.Taxsplitper)
                            Taxsplit1 = 0
                            Taxsplit2 = 0
                            Taxsplit1Ch = 0
                            Taxsplit2Ch = 0
                            Taxsplit1Cr = 0
                            Taxsplit2Cr = 0


                            ' Example: roomcount "3" and rdnamount 1500 give totamt 4500.
                            totamt = (Val(roomcount) * Val(dtRoomRentDtlDto.rdnamount))



                            ' With hidinslno set, the order of discount and copay depends on
                            ' hfcopabased. For totamt 1000, discount 10% and copay 20%: "G" gives
                            ' discamt 100, vnetamt 200, vdiscamt 900; "N" gives 100, then copay
                            ' 180 on 900, vdiscamt 900; "D" takes copay 200 first, then discamt 80
                            ' on 800, vdiscamt 920. Any other value assigns none of the three, so
                            ' they keep the previous row's values.
                            If hidinslno.Value <> "" Then
                                If hfcopabased.Value = "G" Then
                                    discamt = (totamt * Val(dtRoomRentDtlDto.discountperc)) / 100
                                    vnetamt = (totamt * Val(dtRoomRentDtlDto.coperc)) / 100
                                    vdiscamt = totamt - discamt
                                ElseIf hfcopabased.Value = "N" Then
                                    discamt = (totamt * Val(dtRoomRentDtlDto.discountperc)) / 100
                                    vdiscamt = totamt - discamt
                                    vnetamt = (vdiscamt * Val(dtRoomRentDtlDto.coperc)) / 100

                                ElseIf hfcopabased.Value = "D" Then
                                    vnetamt = totamt * Val(dtRoomRentDtlDto.coperc) / 100
                                    discamt = ((totamt - vnetamt) * Val(dtRoomRentDtlDto.discountperc)) / 100
                                    vdiscamt = totamt - discamt
                                End If
                            Else
                                ' Without an insurance serial, discount and copay are both taken
                                ' from the gross, as in mode "G".
                                discamt = (totamt * Val(dtRoomRentDtlDto.discountperc)) / 100
                                vnetamt = (totamt * Val(dtRoomRentDtlDto.coperc)) / 100
                                vdiscamt = totamt - discamt
                            End If


                            If bblock = True Then


                                ' hidTaxbasedon "Y" taxes the discounted amount vdiscamt,
                                ' otherwise the undiscounted totamt. Example: 900 at 12% gives
                                ' 108.
                                If hidTaxbasedon.Value = "Y" Then
                                    taxbasedamt = vdiscamt
                                Else
                                    taxbasedamt = totamt
                                End If

                                ' The last TriState.False turns off digit grouping, so the
                                ' formatted string converts back to Double without thousands
                                ' separators.
                                strhvtDisc2 = FormatNumber((taxbasedamt * vtotRate) / 100, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)

                                If hidTaxenabled.Value = "V" Then
                                    strhvtDisc2 = Math.Round(strhvtDisc2, Convert.ToInt32(decimalcount))
                                Else
                                    ' Outside "V" mode an odd fractional part is raised by one
                                    ' unit of the last place. Example with decimalcount 2: 12.35
                                    ' formats as "12.35", 35 is odd, so the tax becomes 12.36. A
                                    ' single fractional digit, or a decimalcount other than 2 or
                                    ' 3, leaves the value unchanged.
                                    strhvtDisc2 = Math.Round(strhvtDisc2, Convert.ToInt32(decimalcount))

                                    Dim inramt As String
                                    Dim dotloc As Integer
                                    Dim incankd As String
                                    inramt = FormatNumber(strhvtDisc2, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                    dotloc = InStr(inramt, ".")
                                    If dotloc > 0 Then
                                        incankd = Mid(inramt, (dotloc + 1))
                                        If Len(incankd) > 1 And (Val(incankd) Mod 2) <> 0 Then
                                            If decimalcount = 2 Then
                                                strhvtDisc2 = strhvtDisc2 + 0.01
                                            ElseIf decimalcount = 3 Then
                                                strhvtDisc2 = strhvtDisc2 + 0.001
                                            End If


                                        End If
                                    End If


                                End If


                                ' For scheme "Y" the CH share is the copay percent of the tax and
                                ' netamt the rest; otherwise all tax is CH and netamt is zero. The
                                ' scheme case is recomputed below with Math.Round.
                                If dtRoomRentDtlDto.rpcscheme = "Y" Then
                                    strhvtDisc1 = FormatNumber((strhvtDisc2 * Convert.ToDouble(dtRoomRentDtlDto.coperc)) / 100, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                    netamt = FormatNumber((strhvtDisc2 - strhvtDisc1), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                Else
                                    strhvtDisc1 = FormatNumber((strhvtDisc2), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                    netamt = 0
                                End If
                                ' The split happens only when hidTaxenabled is "Y" and the split
                                ' percent is positive. Example: tax 108 with split 50 gives 54 and
                                ' 54. "V" or any other value leaves both splits zero.
                                If hidTaxenabled.Value = "Y" Then

                                    If strhvtTax1 > 0 Then
                                        Taxsplit1 = strhvtDisc2 * strhvtTax1 / 100
                                        Taxsplit2 = strhvtDisc2 - Convert.ToDouble(Taxsplit1)
                                    End If
                                Else
                                    Taxsplit1 = 0
                                    Taxsplit2 = 0
                                End If

                                ' The CH part of each split is the copay percent, rounded, and CR
                                ' takes the remainder, so CH plus CR equals the split exactly.
                                ' Example: 54 at 20% copay gives CH 10.80 and CR 43.20.
                                If dtRoomRentDtlDto.rpcscheme = "Y" Then
                                    Taxsplit1Ch = (Taxsplit1 * Convert.ToDouble(dtRoomRentDtlDto.coperc) / 100)
                                    Taxsplit1Ch = Math.Round(Taxsplit1Ch, Convert.ToInt32(decimalcount))
                                    Taxsplit1Cr = Taxsplit1 - Taxsplit1Ch

                                    Taxsplit2Ch = (Taxsplit2 * Convert.ToDouble(dtRoomRentDtlDto.coperc) / 100)
                                    Taxsplit2Ch = Math.Round(Taxsplit2Ch, Convert.ToInt32(decimalcount))
                                    Taxsplit2Cr = Taxsplit2 - Taxsplit2Ch


                                    ' Replaces the FormatNumber values set above; rounding CH and
                                    ' deriving CR by subtraction keeps CH plus CR equal to the
                                    ' total tax.
                                    strhvtDisc1 = strhvtDisc2 * Convert.ToDouble(dtRoomRentDtlDto.coperc) / 100
                                    strhvtDisc1 = Math.Round(strhvtDisc1, Convert.ToInt32(decimalcount))
                                    netamt = strhvtDisc2 - strhvtDisc1


                                Else
                                    ' Without the scheme, the whole tax and both splits fall on
                                    ' the CH side and all CR values are zero.
                                    strhvtDisc1 = strhvtDisc2
                                    netamt = FormatNumber(0, -1, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                    Taxsplit1Ch = Taxsplit1

                                    Taxsplit2Ch = Taxsplit2
                                    Taxsplit1Cr = 0
                                    Taxsplit2Cr = 0

                                End If

                                ' All stored tax figures are formatted to decimalcount places
                                ' before they reach the DTO.
                                dtRoomRentDtlDto.Tottax = FormatNumber(strhvtDisc2, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                dtRoomRentDtlDto.Tottaxch = FormatNumber(strhvtDisc1, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                dtRoomRentDtlDto.Tottaxcr = FormatNumber(netamt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                dtRoomRentDtlDto.Taxsplit1 = FormatNumber(Taxsplit1, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                dtRoomRentDtlDto.Taxsplit2 = FormatNumber(Taxsplit2, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                dtRoomRentDtlDto.Taxsplit1ch = FormatNumber(Taxsplit1Ch, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                dtRoomRentDtlDto.Taxsplit2ch = FormatNumber(Taxsplit2Ch, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                dtRoomRentDtlDto.Taxsplit1cr = FormatNumber(Taxsplit1Cr, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                                dtRoomRentDtlDto.Taxsplit2cr = FormatNumber(Taxsplit2Cr, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)

                            Else
                                dtRoomRentDtlDto.Tottax = 0
                                dtRoomRentDtlDto.Tottaxch = 0
                                dtRoomRentDtlDto.Tottaxcr = 0
                                dtRoomRentDtlDto.Taxsplit1 = 0
                                dtRoomRentDtlDto.Taxsplit2 = 0
                                dtRoomRentDtlDto.Taxsplit1ch = 0
                                dtRoomRentDtlDto.Taxsplit2ch = 0
                                dtRoomRentDtlDto.Taxsplit1cr = 0
                                dtRoomRentDtlDto.Taxsplit2cr = 0
                            End If

                            lstRoomRentdetl.Add(dtRoomRentDtlDto)
                            ' Both totals add the same tax amount: Tottaxamt feeds this room's
                            ' txtTotalTax, TotroomAmt the footer total.
                            Tottaxamt = Tottaxamt + strhvtDisc2
                            TotroomAmt = TotroomAmt + strhvtDisc2
                            TotdiscAmt = TotdiscAmt + discamt
                        Next


                    End If
                    CType(rptPtRoomSearch.Items(iCount).FindControl("txtTotalTax"), TextBox).Text = FormatNumber(Tottaxamt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                    CType(rptPtRoomSearch.Items(iCount).FindControl("txtDiscount"), TextBox).Text = FormatNumber(TotdiscAmt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)

                    ' The net total is read from each row's existing txtTotalNet text and is not
                    ' recomputed here; non-numeric text counts as 0.
                    dcTotCscAmt = dcTotCscAmt + Val(CType(rptPtRoomSearch.Items(iCount).FindControl("txtTotalNet"), TextBox).Text)
                Next
            End If
            ' The repeater's last child control is taken as the footer, and its first child holds
            ' lblTottax and lblnetItem.
            CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblTottax"), Label).Text = FormatNumber(TotroomAmt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
            CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblnetItem"), Label).Text = FormatNumber(dcTotCscAmt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)

            Dim iResRoomDtls As Boolean
            ' All DTOs are saved in one call with mode "T". A False result only shows a warning;
            ' the grid refresh below still runs.
            iResRoomDtls = objdisbil.UpdateRoomRentDetl(lstRoomRentdetl, "T")
            If Not iResRoomDtls Then
                _genFun.RunScript(Me, "ShowError('Warning','Room rent tax details could not be saved.');", False)
            End If

            GetRoomRentDetailsView(hidipno.Value)

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Warning','Tax details could not be saved.');", False)
        End Try

    End Sub

    ''' <summary>
    ''' TaxSettingCalculation catches its own errors, so this handler's Catch only logs whatever
    ''' escapes the call.
    ''' </summary>
    Protected Sub btnTaxSetting_Click(sender As Object, e As EventArgs) Handles btnTaxSetting.Click
        Try
            TaxSettingCalculation()
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

End Class
