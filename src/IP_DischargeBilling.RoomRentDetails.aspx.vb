' Builds the room-rent grid of an inpatient discharge bill. It loads the room occupancy rows for
' an IP number and works out billable days and rent for each row, adding an extra day or a half
' day where the parameter rules call for it. Each row's category-wise discount, co-pay and
' optional tax are then applied, the rows are bound to rptPtRoomSearch, and the footer labels are
' filled with net, discount and tax totals. GetRoomRentCalc and GetRoomDaysCalc fetch each room's
' rent amount and day count as strings for the main routine. Page fields such as hfRmSlno,
' hfRtCode, hidTax*, hfcopabased, hidinslno and chkIncludeTax steer the calculation, and its
' results are written back to hftotRoomRent and the footer.
Imports System.Data
Imports System.Data.SqlClient
Imports CylazaFx40.Mediware.Datalayer.SqlCylaza
Imports Cylaza.Mediware.DAL.CAS.dboDAL
Imports Cylaza.Mediware.Utils
Imports System.IO
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Services
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Domain.IpDischargeBillBLL
Imports Cylaza.Mediware.CAS.Domain.Interfaces
Imports System.Linq
Imports WebReportGenerator
Imports System.Math

Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page


#Region "Variables"


#End Region


#Region "Procedure"

    ''' <summary>
    ''' Fills the room-rent repeater for one IP number. Room filters come from hfRmSlno and
    ''' hfRtCode, and hfRtCode is cleared at the end, so a caller wanting a room-type filter must
    ''' set it again before every call.
    ''' </summary>
    Private Sub GetRoomRentDetails(ByVal ipno As String)
        Try
            Dim IPBL As New ApproximateBLL
            Dim dt As New DataTable
            Dim dt1 As New DataTable
            Dim dt2 As New DataTable
            Dim dtroomrentdetails As New DataTable
            Dim dr As DataRow
            Dim Query As String = ""
            Dim netamt As Decimal = 0.00
            Dim discount As Decimal = 0.00
            Dim tax As Decimal = 0.00
            Dim netamount As Decimal = 0.00
            Dim grossamount As Decimal = 0.00
            Dim totaldiscount As Decimal = 0.00

            Dim taxamt As Double = 0
            Dim discountamt As Decimal

            Dim qty As String
            Dim disc As Decimal = 0.00
            Dim gross As Decimal = 0.00
            Dim Total As String
            Dim dtdiscount As New DataTable
            Dim totnetitem As Decimal
            Dim tottaxitem As Double = 0

            ' Reset first so that a call which finds no rows, or fails part way, leaves the rent
            ' total at zero instead of a value from an earlier call.
            hftotRoomRent.Value = "0.00"
            rptPtRoomSearch.Visible = True
            Dim totamt As Decimal = 0
            Dim totalitemamt As Decimal
            Dim totalitemdiscount As Double = 0

            Dim queryDate As Date
            Dim taxcalcwithdisc As Boolean = False
            Dim taxPercperitem As Double
            Dim taxSplitperitem As Double
            ' The calculation date typed as dd/MM/yyyy is passed to the loader as the date the
            ' occupancy rows are judged against.
            _genFun.ConvertToDate(Me.txtcaldate.Value, queryDate, "dd/MM/yyyy")

            ' Per-item tax is computed only when all three hold: the include-tax box is ticked,
            ' hidTaxenabled is not "N", and hidTaxreqd is "Y". In every other case each item's tax
            ' is forced to 0 further down.
            If chkIncludeTax.Checked = True Then
                If Not hidTaxenabled.Value = "N" Then
                    If hidTaxreqd.Value = "Y" Then
                        taxcalcwithdisc = True
                    End If
                End If
            End If

            ' Query is passed as an empty string. The rows can be filtered by room serial and room
            ' type, and the session's HoCode selects the hospital.
            dt1 = objdisbil.GetPatientRommRentDetails(hfRmSlno.Value, Query, ipno, Session("HoCode").ToString, queryDate, hfRtCode.Value)
            If dt1.Rows.Count > 0 Then
                totnetitem = 0.00

                dtroomrentdetails.Columns.Add("Slno")
                dtroomrentdetails.Columns.Add("BDC_NO")
                dtroomrentdetails.Columns.Add("rtc_desc")
                dtroomrentdetails.Columns.Add("RMD_OCCUPDATE")
                dtroomrentdetails.Columns.Add("RMD_RELESEDATE")
                dtroomrentdetails.Columns.Add("PATIENTTYPE")
                dtroomrentdetails.Columns.Add("Rent")
                dtroomrentdetails.Columns.Add("Days")
                dtroomrentdetails.Columns.Add("RM_SLNO")
                dtroomrentdetails.Columns.Add("RT_CODE")
                dtroomrentdetails.Columns.Add("TotalNet")
                dtroomrentdetails.Columns.Add("TotalTax")
                dtroomrentdetails.Columns.Add("OccupBy")
                dtroomrentdetails.Columns.Add("Pk_Code")
                dtroomrentdetails.Columns.Add("Drn_Slno")
                dtroomrentdetails.Columns.Add("Discount")

                grossamount = 0.00
                netamount = 0.00
                discountamt = 0.00
                totalitemamt = 0.00
                Dim view As New DataView(dt1)

                Dim IPC_NEXTDAYRENT_INAPPROX As String = "N"
                Dim nextDaysRent As String = "N"
                Dim noOfHours As String = "N"
                Dim graceHr As String = "N"

                Dim Hour As String = ""

                Dim dtDate As Date
                _genFun.ConvertToDate(Me.txtadmdate.Value, dtDate, "dd/MM/yyyy")
                Dim dtDateDis As Date
                _genFun.ConvertToDate(Me.txtdisdate.Value, dtDateDis, "dd/MM/yyyy")

                Dim enteredHR As String = "0"

                Dim ipBLL As New IpDischargeBillBLL

                ' The hospital parameters are read once, before the row loop. When a value is DB
                ' null a fixed default is used; for example, the grace hour falls back to "2" and
                ' the half-day room-rent flag falls back to "N".
                dt2 = IPBL.GetIPParamDetails(Session("HoCode").ToString())
                If dt2.Rows.Count > 0 Then

                    IPC_NEXTDAYRENT_INAPPROX = IIf(IsDBNull(dt2.Rows(0)("ipc_nextdayrent_inapprox")), "Y", dt2.Rows(0)("ipc_nextdayrent_inapprox"))
                    nextDaysRent = IIf(IsDBNull(dt2.Rows(0)("IPC_HALFDAYROOMRENT")), "N", dt2.Rows(0)("IPC_HALFDAYROOMRENT"))
                    noOfHours = IIf(IsDBNull(dt2.Rows(0)("IPN_MINHRFORHALFDAYRENT")), "0", dt2.Rows(0)("IPN_MINHRFORHALFDAYRENT"))
                    graceHr = IIf(IsDBNull(dt2.Rows(0)("IPN_MINHRFORFULLDAYRENT")), "2", dt2.Rows(0)("IPN_MINHRFORFULLDAYRENT"))

                    enteredHR = IIf(IsDBNull(dt2.Rows(0)("IPN_GRACEHOUR")), "2", dt2.Rows(0)("IPN_GRACEHOUR"))

                End If

                ' The per-row accumulators are reset here, so each row's discount and tax start
                ' from zero. The footer totals keep growing across rows.
                For Count As Integer = 0 To dt1.Rows.Count - 1
                    totamt = 0
                    discountamt = 0
                    totalitemamt = 0
                    totalitemdiscount = 0
                    dr = dtroomrentdetails.NewRow

                    dr("Slno") = Count + 1
                    dr("BDC_NO") = dt1.Rows(Count)("BDC_NO").ToString()
                    dr("rtc_desc") = dt1.Rows(Count)("rtc_desc").ToString()
                    dr("RMD_OCCUPDATE") = dt1.Rows(Count)("RMD_OCCUPDATE").ToString()
                    dr("RMD_RELESEDATE") = dt1.Rows(Count)("RMD_RELESEDATE").ToString()
                    dr("PATIENTTYPE") = dt1.Rows(Count)("PATIENTTYPE").ToString()
                    dr("RT_CODE") = dt1.Rows(Count)("RMC_RTCODE").ToString()
                    dr("OccupBy") = dt1.Rows(Count)("RMC_OCCUPBY").ToString()
                    dr("Pk_Code") = dt1.Rows(Count)("Pk_Code").ToString()


                    ' The discount rows for this room serial are summed into discountamt, which
                    ' feeds the discount total.
                    dtdiscount = objdisbil.GetRMDiscount(dt1.Rows(Count)("RM_SLNO").ToString, ipno)

                    If dtdiscount.Rows.Count > 0 Then
                        For i As Integer = 0 To dtdiscount.Rows.Count - 1

                            discountamt = discountamt + ((netamt * Convert.ToDecimal(dtdiscount.Rows(i)("rdn_discountper").ToString)) / 100)

                        Next
                    End If

                    ' An empty base-hour value becomes "0". It is used again when the row has no
                    ' release date.
                    Hour = IPBL.GetRommRentBaseHour()
                    If Hour = "" Then
                        Hour = "0"
                    End If

                    Dim ocpydate As Date
                    ' Both timestamps are parsed with a 12-hour clock and an AM/PM marker, so the
                    ' data layer must return them in that form.
                    _genFun.ConvertToDate(dt1.Rows(Count)("RMD_OCCUPDATE"), ocpydate, "dd/MM/yyyy hh:mm:ss tt")

                    Dim dtrvdate As Date
                    _genFun.ConvertToDate(dt1.Rows(Count)("RMD_RELESEDATE"), dtrvdate, "dd/MM/yyyy hh:mm:ss tt")


                    ' Total and qty arrive as strings. qty may then be raised by the extra-day,
                    ' same-day and half-day rules before it is used.
                    Total = GetRoomRentCalc(ipno, dt1.Rows(Count)("RM_SLNO").ToString, dt1.Rows(Count)("RMC_OCCUPBY").ToString)

                    qty = GetRoomDaysCalc(ipno, dt1.Rows(Count)("RM_SLNO").ToString, dt1.Rows(Count)("RMC_OCCUPBY").ToString)

                    Dim RoombaseOnHR As String = IPBL.GetRoomRentBaseHr().ToString()

                    Dim ISH As String = ipBLL.GetIsHalfDayFromBed(dt1.Rows(Count)("BD_CODE").ToString()).ToString()

                    ' Extra-day rule. It applies only with half-day rent off, release type "D",
                    ' occupant "P" and a bed that is not half-day. If the release falls on a later
                    ' date and its hour is past the occupancy time plus the grace hours, one more
                    ' day is billed. Example: occupied at 10:00, released at 13:30 two days later,
                    ' grace 2: Floor(10+2)=12 < 13 adds a day. A release at 12:59 gives 12 < 12,
                    ' so no day is added.
                    If nextDaysRent = "N" AndAlso dt1.Rows(Count)("RMC_RELESETYPE").ToString() = "D" And dt1.Rows(Count)("RMC_OCCUPBY").ToString() = "P" And ISH = "N" Then

                        If Not ocpydate.Date = dtrvdate.Date Then
                            If ocpydate.TimeOfDay < dtrvdate.TimeOfDay Then
                                Dim newDate = ocpydate.AddHours(enteredHR).TimeOfDay
                                Dim outDate = dtrvdate.TimeOfDay
                                If Math.Floor(ocpydate.TimeOfDay.TotalHours + Convert.ToDouble(enteredHR)) < dtrvdate.TimeOfDay.Hours Then
                                    qty = Convert.ToDecimal(qty) + 1
                                End If

                            End If
                        End If

                    End If

                    ' Admission and discharge on the same day with zero computed days is billed as
                    ' one day. This needs release type "D", base hour 0 and half-day rent off.
                    If qty = 0 And dtDate = dtDateDis And dt1.Rows(Count)("RMC_RELESETYPE").ToString() = "D" And Convert.ToDouble(RoombaseOnHR) = 0 And nextDaysRent = "N" Then

                        qty = 1
                    End If

                    ' When the row has no release date, the release time is rebuilt from the
                    ' base-hour value, using the same date-time format as the stored dates.
                    If IsDBNull(dt1.Rows(Count)("RMD_RELESEDATE")) Then
                        dtrvdate = IPBL.GetRommRentBaseHour()

                        If Not Hour = "" Then
                            _genFun.ConvertToDate(Hour, dtrvdate, "dd/MM/yyyy hh:mm:ss tt")
                        End If

                    End If

                    Dim days As Decimal = Math.Floor(DateDiff(DateInterval.Day, Convert.ToDateTime(ocpydate).Date, Convert.ToDateTime(dtrvdate).Date))
                    Dim totalHours As Double = Math.Floor(DateDiff(DateInterval.Day, System.Convert.ToDateTime(ocpydate), System.Convert.ToDateTime(dtrvdate)) * 24 * 60 * 60 / (60 * 60))
                    ' remdays is the leftover hours beyond whole days. Example: a stay of 53.5
                    ' hours gives 53.5 Mod 24 = 5.5.
                    Dim remdays As Double = (System.Convert.ToDateTime(dtrvdate) - System.Convert.ToDateTime(ocpydate)).TotalHours Mod (24)
                    Dim days1 As Double = Math.Round(DateDiff(DateInterval.Day, System.Convert.ToDateTime(ocpydate), System.Convert.ToDateTime(dtrvdate)) * 24 * 60 * 60 / (60 * 60) / (24))
                    Dim rm_tyToCalc As String = IPBL.GetRoomTypeCalc(dt1.Rows(Count)("bd_code"))
                    totamt = 0.00
                    ' For room types flagged "Y", half a day is added when the leftover is at most
                    ' 12 whole hours and its minutes part is non-zero. Example: 5.5 hours gives
                    ' Hours 5 and Minutes 30, so qty 2 becomes 2.5. A leftover of exactly 5 hours
                    ' has Minutes 0 and adds nothing.
                    If rm_tyToCalc = "Y" Then
                        If TimeSpan.FromHours(remdays).Hours <= 12 And TimeSpan.FromHours(remdays).Minutes <> 0 Then
                            Dim ishour As Double = 0.5
                            qty = System.Convert.ToDouble(qty) + ishour
                        End If
                    End If

                    ' The room serial is wrapped in single quotes before it is passed to the
                    ' summary lookup. The MinValue dates are passed as the two date arguments.
                    Dim subaggcode As String = "'"
                    Dim amt As Decimal = 0.00

                    dt = IPBL.GetCategoryForRoomRentForSummary(ipno, Session("HoCode").ToString(), subaggcode + dt1.Rows(Count)("RM_SLNO").ToString() + subaggcode, dt1.Rows(Count)("RMC_OCCUPBY").ToString(), DateTime.MinValue, DateTime.MinValue)

                    ' When category rows exist, Total is replaced by the sum of their rdn_amount
                    ' values. totamt is then non-zero, which tells the rent step below that Total
                    ' is already a per-day rate.
                    If dt.Rows.Count > 0 Then
                        For i As Integer = 0 To dt.Rows.Count - 1
                            totamt = Convert.ToDouble(totamt) + Convert.ToDouble(dt.Rows(i)("rdn_amount").ToString())

                        Next
                        Total = totamt
                    End If

                    totalitemamt = netamt.ToString().Trim()

                    ' An empty or Nothing Total shows 0.00 rent. When Total came from
                    ' GetRoomRentCalc (totamt 0) and days are positive, it is split per day.
                    ' Example: Total 3000 over qty 3 gives Rent 1000.00.
                    If Total = "" Then
                        dr("Rent") = ("0.00")
                        Total = "0.00"
                    Else
                        If Val(qty) > 0 And Val(totamt) = 0 Then
                            dr("Rent") = FormatNumber(Val(Total) / Val(qty), decimalcount)

                        Else
                            dr("Rent") = FormatNumber(Val(Total), decimalcount)

                        End If
                    End If

                    ' An empty day count is shown and used as 0.00, so TotalNet for that row comes
                    ' out as zero.
                    If qty = "" Then
                        dr("Days") = ("0.00")
                        qty = "0.00"
                    Else
                        dr("Days") = qty.ToString().Trim()

                    End If

                    dr("RM_SLNO") = dt1.Rows(Count)("RM_SLNO").ToString()
                    ' TotalNet is Days times Rent, formatted to decimalcount places. Example: 3 ×
                    ' 1000.00 = 3000.00.
                    dr("TotalNet") = FormatNumber(Convert.ToDecimal(Convert.ToDouble(dr("Days")) * (Convert.ToDouble(dr("Rent")))), decimalcount)

                    Dim dtdisdetl = New DataTable

                    ' The category rows are looked up with hidipno.Value rather than the ipno
                    ' argument, together with the row's room type and occupant.
                    dtdisdetl = objdisbil.GetCategoryWiseDetl(dt1.Rows(Count)("RM_SLNO"), hidipno.Value, dr("RT_CODE"), dr("OccupBy"), "")
                    If dtdisdetl.Rows.Count > 0 Then
                        For i As Integer = 0 To dtdisdetl.Rows.Count - 1

                            'item based tax calcuation start
                            Dim roomdiscliniteminfo As New Cylaza.Mediware.CAS.Core.RoomRentdetlDto()

                            roomdiscliniteminfo.rpcscheme = IIf(IsDBNull(dtdisdetl.Rows(i)("RPC_SCHEME")), Nothing, dtdisdetl.Rows(i)("RPC_SCHEME"))
                            roomdiscliniteminfo.rdnamount = IIf(IsDBNull(dtdisdetl.Rows(i)("RDN_AMOUNT")), Nothing, dtdisdetl.Rows(i)("RDN_AMOUNT"))
                            roomdiscliniteminfo.discountperc = IIf(IsDBNull(dtdisdetl.Rows(i)("RDN_DISCOUNTPER")), Nothing, dtdisdetl.Rows(i)("RDN_DISCOUNTPER"))
                            roomdiscliniteminfo.coperc = IIf(IsDBNull(dtdisdetl.Rows(i)("IP_COPAYMENTOER")), Nothing, dtdisdetl.Rows(i)("IP_COPAYMENTOER"))
                            roomdiscliniteminfo.Taxper = IIf(IsDBNull(dtdisdetl.Rows(i)("RMN_TAXPER")), Nothing, dtdisdetl.Rows(i)("RMN_TAXPER"))
                            roomdiscliniteminfo.Taxsplitper = IIf(IsDBNull(dtdisdetl.Rows(i)("RMN_TAXSPLITPER")), Nothing, dtdisdetl.Rows(i)("RMN_TAXSPLITPER"))
                            roomdiscliniteminfo.Taxonnet = IIf(IsDBNull(dtdisdetl.Rows(i)("RMC_TAXONNET")), Nothing, dtdisdetl.Rows(i)("RMC_TAXONNET"))

                            taxPercperitem = Convert.ToDouble(roomdiscliniteminfo.Taxper)
                            taxSplitperitem = Convert.ToDouble(roomdiscliniteminfo.Taxsplitper)
                            Dim itemnet As Double
                            Dim copayamt As Double
                            Dim discamt As Double
                            Dim iteamttax As Double
                            ' Item gross is days times the category amount. Example: 3 × 800 =
                            ' 2400.
                            Dim itemamtGross As Double = Convert.ToDouble(qty) * Convert.ToDouble(roomdiscliniteminfo.rdnamount)
                            ' When hidinslno has a value, hfcopabased sets the order of discount
                            ' and co-pay. "G" takes both from gross. "N" takes co-pay from the
                            ' discounted net. "D" takes co-pay from gross first and then the
                            ' discount from what remains. Example with "D", 10% co-pay and 5%
                            ' discount on 2400: co-pay 240, discount 108, itemnet 2292. Any other
                            ' code leaves the three values at 0.
                            If Not hidinslno.Value = "" Then

                                If hfcopabased.Value = "G" Then

                                    discamt = itemamtGross * Convert.ToDouble(roomdiscliniteminfo.discountperc) / 100
                                    copayamt = itemamtGross * Convert.ToDouble(roomdiscliniteminfo.coperc) / 100
                                    itemnet = itemamtGross - (discamt)

                                ElseIf hfcopabased.Value = "N" Then

                                    discamt = itemamtGross * Convert.ToDouble(roomdiscliniteminfo.discountperc) / 100
                                    itemnet = itemamtGross - (discamt)
                                    copayamt = itemnet * Convert.ToDouble(roomdiscliniteminfo.coperc) / 100

                                ElseIf hfcopabased.Value = "D" Then
                                    copayamt = itemamtGross * Convert.ToDouble(roomdiscliniteminfo.coperc) / 100
                                    discamt = (itemamtGross - copayamt) * Convert.ToDouble(roomdiscliniteminfo.discountperc) / 100
                                    itemnet = itemamtGross - (discamt)

                                End If

                            Else
                                discamt = itemamtGross * Convert.ToDouble(roomdiscliniteminfo.discountperc) / 100
                                copayamt = itemamtGross * Convert.ToDouble(roomdiscliniteminfo.coperc) / 100
                                itemnet = itemamtGross - (discamt)

                            End If

                            ' The tax base is item gross when hidTaxbasedon is "G", and item net
                            ' otherwise. Example: 5% of 2292 gives 114.60.
                            If taxcalcwithdisc = True Then
                                Dim amtfortaxcal As Double

                                If hidTaxbasedon.Value = "G" Then
                                    amtfortaxcal = itemamtGross
                                Else
                                    amtfortaxcal = itemnet
                                End If

                                iteamttax = FormatNumber(amtfortaxcal * taxPercperitem / 100, decimalcount)


                                ' With "V" the tax is only rounded. Otherwise, after rounding, an
                                ' odd multi-digit decimal part is raised by one unit of the last
                                ' place. For example, 114.61 becomes 114.62 while 114.60 stays the
                                ' same. This adjustment happens only when decimalcount is 2 or 3.
                                If hidTaxenabled.Value = "V" Then
                                    iteamttax = System.Math.Round(CDbl(iteamttax), System.Convert.ToInt32(decimalcount))

                                Else

                                    iteamttax = System.Math.Round(CDbl(iteamttax), System.Convert.ToInt32(decimalcount))
                                    Dim s As String = FormatNumber(iteamttax, decimalcount)
                                    Dim intvl As Integer = InStr(s, ".")
                                    If intvl > 0 Then
                                        Dim decpt As String = Mid(s, intvl + 1)
                                        If Len(decpt) > 1 And Val(decpt) Mod 2 <> 0 Then
                                            If decimalcount = 2 Then
                                                iteamttax = iteamttax + 0.01
                                            ElseIf decimalcount = 3 Then
                                                iteamttax = iteamttax + 0.001

                                            End If

                                        End If
                                    End If
                                End If
                            Else
                                iteamttax = 0

                            End If

                            ' taxamt collects this room's item taxes for its TotalTax cell.
                            ' tottaxitem keeps adding across all rooms.
                            tottaxitem = tottaxitem + iteamttax
                            taxamt = taxamt + iteamttax
                            ' totalitemdiscount feeds the Discount column and, through
                            ' totaldiscount, the footer total discount.
                            totalitemdiscount = totalitemdiscount + discamt

                        Next
                    End If
                    ' taxamt is cleared right after it is written, so the next room's tax does not
                    ' include this one's.
                    dr("TotalTax") = FormatNumber(taxamt, decimalcount)
                    taxamt = 0

                    dr("Discount") = FormatNumber(totalitemdiscount, decimalcount)


                    ' The gross total adds each row's Total value, not Days times Rent. The net,
                    ' tax and discount totals are rebuilt from the formatted cell text.
                    grossamount = Convert.ToDouble(grossamount) + CDbl(Total)
                    discount = discount + discountamt
                    netamount = Convert.ToDouble(netamount) + Convert.ToDouble(dr("TotalNet"))
                    tax = Convert.ToDouble(tax) + Convert.ToDouble(dr("TotalTax"))
                    totaldiscount = Convert.ToDouble(totaldiscount) + Convert.ToDouble(dr("Discount"))
                    dtroomrentdetails.Rows.Add(dr)

                Next

                ' The rows are bound through a copy of a DataView over the built table.
                Dim dtview As New DataTable
                Dim viewdt As New DataView(dtroomrentdetails)
                dtview = viewdt.ToTable()
                rptPtRoomSearch.DataSource = dtview
                rptPtRoomSearch.DataBind()

            Else
                ' With no rows, an empty table is still bound so the repeater renders its footer,
                ' a warning is shown and focus moves to the patient ID box.
                rptPtRoomSearch.DataSource = dtroomrentdetails
                rptPtRoomSearch.DataBind()

                _genFun.RunScript(Me, "ShowError('Warning','No Room Rent details.');", False)
                Me.txtPatientID.Focus()
            End If

            'Footer

            CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblnetItem"), System.Web.UI.WebControls.Label).Text = FormatNumber(netamount, decimalcount)

            ' The repeater's last child control is taken to be the footer item. Without a footer
            ' template the label lookup returns Nothing, and setting Text throws, which lands in
            ' the Catch below.
            CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblTotDiscount"), System.Web.UI.WebControls.Label).Text = FormatNumber(totaldiscount, decimalcount)
            CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblTottax"), System.Web.UI.WebControls.Label).Text = FormatNumber(tax, decimalcount)


            ' Any tax found ticks the include-tax box and runs TaxSettingCalculation, so the rest
            ' of the page's tax settings follow the room-rent result.
            If tax > 0 Then
                chkIncludeTax.Checked = True
                TaxSettingCalculation()
            End If

            ' The gross rent stored here is the total the page reads back after this routine.
            hftotRoomRent.Value = grossamount

            hfRtCode.Value = ""

        Catch ex As Exception
            ' Errors are logged and a warning is shown; the page keeps whatever was bound or set
            ' before the failure.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
            _genFun.RunScript(Me, "ShowError('Warning','Room Rent details could not be calculated.');", False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the data layer's rent amount for one room serial and occupant. If the call fails it
    ''' logs the error and returns Nothing, and the caller's Total = "" check treats that as 0.00
    ''' rent.
    ''' </summary>
    Private Function GetRoomRentCalc(ByVal ipno As String, ByVal rmslno As String, ByVal occupby As String) As String
        Dim ratecal As String
        Try
            Dim returnvalue As String = ""
            returnvalue = objdisbil.GetPatientRommRentAmount(rmslno, occupby, ipno, Session("HoCode").ToString)
            ratecal = returnvalue
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
        Return ratecal
    End Function

    ''' <summary>
    ''' Returns the data layer's day count for one room serial and occupant as a string. If the call
    ''' fails it logs the error and returns Nothing.
    ''' </summary>
    Private Function GetRoomDaysCalc(ByVal ipno As String, ByVal rmslno As String, ByVal occupby As String) As String
        Dim ratecal As String
        Try
            Dim returnvalue As String = ""
            returnvalue = objdisbil.GetPatientRommRentDays(rmslno, occupby, ipno, Session("HoCode").ToString)
            ratecal = returnvalue
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
        Return ratecal
    End Function

#End Region

End Class
