' Builds the room-rent breakdown for one inpatient discharge bill and shows it in the
' rptRoomRentDetl repeater, with totals in its footer. It reads billing parameters for the
' session's HoCode and the room-rent rows for the patient and room held in hidden fields. For each
' room row it works out the days charged, then gross, discount, net, co-payment and tax, and adds
' them to running totals. After binding, it fills the footer totals, recalculates the totals of
' the companion rptPtRoomSearch repeater, and, when a day count was typed in (hfDays), writes the
' new values back into the edited row at hfIndex. Any exception is logged and swallowed, so the
' page keeps whatever controls were already updated.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Web
Imports System.Web.HttpContext
Imports System.Web.HttpServerUtility
Imports System.Web.UI
Imports System.Web.UI.DataVisualization.Charting
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Math
Imports Microsoft.Reporting.WebForms
Imports System.Data.OleDb
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.Core
Imports System.Web.Script.Serialization
Imports System.Web.Services
Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page


#Region "Functions"

    ''' <summary>
    ''' The room, patient and occupant come from hidipno, hfRtCode, hfRmSlno and hfOccupBy.
    ''' Page-level state read here includes hfDays, hfIndex, hfcopabased and the tax hidden fields.
    ''' The results are written into both repeaters and into the RoomRentDT field.
    ''' </summary>
    Private Sub GetRoomRentDetailsView(ByVal ipno As String)
        Try
            Dim empIpdis As Cylaza.Mediware.CAS.Domain.IpDischargeBillBLL
            Dim dtAdmissionDetail As DataTable
            Dim dtAmountDetail As DataTable
            Dim dtIPChargeDetail As DataTable
            Dim dtGetRoomRentBaseHr As DataTable
            Dim tbRoomRentDetails As DataTable
            Dim nodaysCal As String = ""
            Dim dtAdmitDateT As Date
            Dim Slno As Integer
            Dim dtRoomOccupied As Date
            Dim dtRoomReleased As Date
            Dim Approximat As ApproximateBLL
            Dim RoomTotAmt As Decimal
            Dim dtDateofRelease As Date
            'for calculating discount and Grossamnt
            Dim Discount As Decimal
            Dim Grossamnt As Decimal

            Dim netamount As Decimal
            dtGetRoomRentBaseHr = New DataTable
            dtIPChargeDetail = New DataTable
            dtAmountDetail = New DataTable
            tbRoomRentDetails = New DataTable
            Approximat = New Cylaza.Mediware.CAS.Domain.ApproximateBLL()
            RoomTotAmt = 0D
            dtRoomOccupied = Nothing
            dtRoomReleased = Nothing
            dtAdmissionDetail = New DataTable


            Dim dtIpparamDetils As DataTable
            dtIpparamDetils = New DataTable

            ' These defaults apply when the parameter row is missing. Only half_rent_flag and
            ' copayment_oernflag (the grace hours) change the calculation below.
            Dim nextdayrent_inapprox_flag As String = "N"
            Dim half_rent_flag As String = "N"
            Dim minhrfull_rent As String = "N"
            Dim minhrhalf_rent As String = "N"
            Dim RomtTotaltx As Decimal = Nothing
            Dim Totaltaxamt As Decimal = Nothing
            empIpdis = New Cylaza.Mediware.CAS.Domain.IpDischargeBillBLL()
            Dim copayment_oernflag As String = "0"
            Dim Rptcopaymentamt As Decimal = Nothing
            Dim Totalamount As Decimal = Nothing


            ' Each column falls back to its default when it is DBNull. IIf evaluates both
            ' branches, but only the selected value is stored.
            dtIpparamDetils = Approximat.GetIPParamDetails(Session("HoCode").ToString)
            If dtIpparamDetils.Rows.Count > 0 Then
                nextdayrent_inapprox_flag = IIf(IsDBNull(dtIpparamDetils.Rows(0).Item("ipc_nextdayrent_inapprox")) = True, "Y", dtIpparamDetils.Rows(0).Item("ipc_nextdayrent_inapprox"))
                half_rent_flag = IIf(IsDBNull(dtIpparamDetils.Rows(0).Item("IPC_HALFDAYROOMRENT")) = True, "N", dtIpparamDetils.Rows(0).Item("IPC_HALFDAYROOMRENT"))
                minhrhalf_rent = IIf(IsDBNull(dtIpparamDetils.Rows(0).Item("IPN_MINHRFORHALFDAYRENT")) = True, "0", dtIpparamDetils.Rows(0).Item("IPN_MINHRFORHALFDAYRENT"))
                minhrfull_rent = IIf(IsDBNull(dtIpparamDetils.Rows(0).Item("IPN_MINHRFORFULLDAYRENT")) = True, "2", dtIpparamDetils.Rows(0).Item("IPN_MINHRFORFULLDAYRENT"))
                ' The grace-hour value ("2" when null) is passed to AddHours in the next-day
                ' check, so it must be numeric.
                copayment_oernflag = IIf(IsDBNull(dtIpparamDetils.Rows(0).Item("IPN_GRACEHOUR")) = True, "2", dtIpparamDetils.Rows(0).Item("IPN_GRACEHOUR"))
            End If

            nodaysCal = ""

            tbRoomRentDetails.Columns.Clear()
            tbRoomRentDetails.Rows.Clear()
            tbRoomRentDetails.Columns.Add("Slno")
            tbRoomRentDetails.Columns.Add("Category")
            tbRoomRentDetails.Columns.Add("CategoryCode")
            tbRoomRentDetails.Columns.Add("RentAmt")
            tbRoomRentDetails.Columns.Add("Days")
            tbRoomRentDetails.Columns.Add("Grossamnt")
            tbRoomRentDetails.Columns.Add("DiscountPerc")
            tbRoomRentDetails.Columns.Add("discount")
            tbRoomRentDetails.Columns.Add("netamnt")
            tbRoomRentDetails.Columns.Add("CoPerc")
            tbRoomRentDetails.Columns.Add("CopercAmt")
            tbRoomRentDetails.Columns.Add("Taxcode")
            tbRoomRentDetails.Columns.Add("Taxper")
            tbRoomRentDetails.Columns.Add("Taxamt")
            tbRoomRentDetails.Columns.Add("Insured")
            tbRoomRentDetails.Columns.Add("RT_CODE")
            tbRoomRentDetails.Columns.Add("RM_SLNO")
            tbRoomRentDetails.Columns.Add("RMC_OCCUPBY")
            tbRoomRentDetails.Columns.Add("RC_CODE")
            Dim ipparamTaxcaluonSlab As Boolean = False
            Dim taxneeded As String = "N"

            ' Slab-based tax runs only when all three conditions hold: the include-tax box is
            ' ticked, hidTaxenabled is not "N" and hidTaxreqd is "Y". Otherwise every row gets an
            ' empty tax code and zero tax.
            If chkIncludeTax.Checked = True And hidTaxenabled.Value <> "N" Then
                If hidTaxreqd.Value = "Y" Then
                    ipparamTaxcaluonSlab = True
                End If
            End If
            Slno = 1
            ' RoomRentDT is a page-level field. It is replaced here on each call, with one row per
            ' rent line of the selected room and occupant.
            RoomRentDT = objdisbil.GET_ROOMRENTDATA(hidipno.Value, hfRtCode.Value, hfRmSlno.Value, hfOccupBy.Value)
            ' These are the admission and discharge dates in day/month/year form. They are used
            ' only by the same-day minimum-one-day rule.
            _genFun.ConvertToDate(txtadmdate.Value, dtAdmitDateT, "dd/MM/yyyy")
            _genFun.ConvertToDate(txtdisdate.Value, dtDateofRelease, "dd/MM/yyyy")
            Dim dtPatientOccupdList As DataTable
            ' Each source row produces one output row, numbered by Slno from 1. Its amounts are
            ' also added to the running totals used for the footer.
            For i As Integer = 0 To RoomRentDT.Rows.Count - 1
                Dim typecalc As String = 0
                Dim finaltx As Double = Nothing
                Dim Transposum As Double
                Dim Taxcode As String
                Dim TaxPer As Double = Nothing
                Dim Taxonnet As String = Nothing
                Dim netamountcalc As Double = Nothing
                Dim taxOnpartamnt As Double = Nothing
                Dim TaxCodePart As String = Nothing
                Dim CoPercPartamnt As Double = Nothing
                Dim Copay As Double = Nothing
                Dim inchour As Double = Nothing
                Dim inchourdd As Decimal = Nothing
                Dim inchourminu As Double
                Dim inchourmod As Double
                Dim inchourcal As Double

                Dim drRoomRent As DataRow
                drRoomRent = tbRoomRentDetails.NewRow
                drRoomRent("Slno") = Slno
                drRoomRent("Category") = RoomRentDT.Rows(i)("PCC_DESC").ToString
                drRoomRent("CategoryCode") = RoomRentDT.Rows(i)("PC_CODE").ToString

                drRoomRent("DiscountPerc") = RoomRentDT.Rows(i)("RDN_DISCOUNTPER").ToString()
                taxneeded = RoomRentDT.Rows(i)("Rmc_Taxneeded").ToString()
                Dim dtRoomOccupied1, dtRoomReleased1 As DataTable
                dtRoomOccupied1 = New DataTable
                dtRoomReleased1 = New DataTable
                dtRoomOccupied1 = Approximat.GetCategoryForRoomRentAmount(hidipno.Value, Session("HoCode").ToString, RoomRentDT.Rows(i)("RM_SLNO").ToString, RoomRentDT.Rows(i)("RMC_OCCUPBY").ToString)
                If dtRoomOccupied1.Rows.Count > 0 Then
                    ' Adds up each room's rdn_amount1. A null value counts as 0.00.
                    RoomTotAmt = RoomTotAmt + IIf(IsDBNull(dtRoomOccupied1.Rows(0).Item("rdn_amount1")) = True, "0.00", dtRoomOccupied1.Rows(0).Item("rdn_amount1").ToString)
                End If
                ' Set your Days here
                Dim noofdays As String
                Dim hoursCall As String
                hoursCall = GetRoomRentCalc(hidipno.Value.Trim, RoomRentDT.Rows(i)("RM_SLNO").ToString, RoomRentDT.Rows(i)("RMC_OCCUPBY").ToString)
                noofdays = "0"
                ' A day count typed into hfDays overrides the computed count for every row.
                ' Otherwise GetRoomDaysCalc supplies the count per room and occupant.
                If hfDays.Value <> "" Then
                    noofdays = Val(hfDays.Value)

                Else
                    noofdays = GetRoomDaysCalc(hidipno.Value.Trim, RoomRentDT.Rows(i)("RM_SLNO").ToString, RoomRentDT.Rows(i)("RMC_OCCUPBY").ToString)

                End If
                ' dtRoomOccupied is passed in and also overwritten below. If no occupancy row is
                ' found, both dates keep the values left by the previous room row (Nothing on the
                ' first pass).
                dtPatientOccupdList = Approximat.GetPatientRommRentDetail(RoomRentDT.Rows(i)("rm_slno"), RoomRentDT.Rows(i)("RMC_OCCUPBY").ToString, hidipno.Value.Trim, Session("HoCode").ToString, dtRoomOccupied, Nothing)
                If dtPatientOccupdList.Rows.Count > 0 Then
                    ' The occupancy and release timestamps are parsed with a 12-hour clock and an
                    ' AM/PM marker.
                    _genFun.ConvertToDate(dtPatientOccupdList.Rows(0)("RMD_OCCUPDATE"), dtRoomOccupied, "dd/MM/yyyy hh:mm:ss tt")
                    _genFun.ConvertToDate(dtPatientOccupdList.Rows(0)("RMD_RELESEDATE"), dtRoomReleased, "dd/MM/yyyy hh:mm:ss tt")
                    nodaysCal = Approximat.GetRommRentBaseHour()
                    If nodaysCal = "" Then
                        nodaysCal = 0
                    End If

                    ' While the room is still occupied there is no release date, so the string
                    ' from GetRommRentBaseHour is parsed as the release timestamp instead.
                    If IsDBNull(dtPatientOccupdList.Rows(0)("RMD_RELESEDATE")) Then
                        dtRoomReleased = Approximat.GetRommRentBaseHour()
                        If nodaysCal <> "" Then
                            _genFun.ConvertToDate(nodaysCal, dtRoomReleased, "dd/MM/yyyy hh:mm:ss tt")
                        End If
                    End If
                    Dim RoomRntBasedHr As String = Approximat.GetRoomRentBaseHr().ToString()
                    Dim isHalf_Rent As String = empIpdis.GetIsHalfDayFromBed(RoomRentDT.Rows(i)("BD_CODE").ToString).ToString

                    ' A next-day charge applies only with half-day rent off, release type "D",
                    ' occupant "P", a bed not marked half-day, different occupy and release dates,
                    ' and a release time later than the occupy time. It is one more day if the
                    ' release hour passes the occupy time plus the grace hours.
                    If half_rent_flag = "N" Then
                        If dtPatientOccupdList.Rows(0)("RMC_RELESETYPE").ToString = "D" And RoomRentDT.Rows(i)("RMC_OCCUPBY").ToString = "P" And isHalf_Rent = "N" Then
                            If dtRoomOccupied.Date <> dtRoomReleased.Date Then
                                If dtRoomOccupied.TimeOfDay < dtRoomReleased.TimeOfDay Then
                                    Dim StayDay As Integer = 0
                                    ' Example: occupied at 10:00 with 2 grace hours gives an hour
                                    ' of 12. A release at 14:30 has hour 14, so one day is added.
                                    ' Note that AddHours wraps past midnight: 23:00 plus 2 gives
                                    ' hour 1.
                                    StayDay = dtRoomOccupied.AddHours(copayment_oernflag).TimeOfDay.Hours()
                                    If StayDay < dtRoomReleased.TimeOfDay.Hours() Then
                                        noofdays = noofdays + 1
                                    End If

                                End If
                            End If
                        End If
                    End If

                    ' A same-day admission and discharge that computed to zero days is charged a
                    ' minimum of one day. This applies only when the release type is "D" and the
                    ' base hour setting is 0.
                    If Val(noofdays) = 0 And dtAdmitDateT.Date = dtDateofRelease.Date And dtPatientOccupdList.Rows(0)("RMC_RELESETYPE").ToString = "D" And Convert.ToDouble(RoomRntBasedHr) = 0 Then
                        noofdays = 1
                    End If

                End If
                inchourdd = Math.Floor(DateDiff(DateInterval.Day, Convert.ToDateTime(dtRoomOccupied).Date, Convert.ToDateTime(dtRoomReleased).Date))
                inchour = Math.Floor(DateDiff(DateInterval.Day, Convert.ToDateTime(dtRoomOccupied), Convert.ToDateTime(dtRoomReleased)) * 24 * 60 * 60 / 3600)
                ' The whole-day DateDiff is scaled to hours and then reduced Mod 1, because Mod
                ' binds after * and /. The result is the value the half-day check below parses.
                inchourmod = DateDiff(DateInterval.Day, Convert.ToDateTime(dtRoomOccupied), Convert.ToDateTime(dtRoomReleased)) * 24 * 60 * 60 / 3600 Mod 1
                inchourcal = Math.Round(DateDiff(DateInterval.Day, Convert.ToDateTime(dtRoomOccupied), Convert.ToDateTime(dtRoomReleased)) * 24 * 60 * 60 / 3600 / 24)
                ' Room types flagged "Y" may add half a day. They are also excluded from
                ' slab-based tax lookup further down.
                typecalc = Approximat.GetRoomTypeCalc(RoomRentDT.Rows(i)("bd_code"))
                If typecalc = "Y" Then
                    ' Half a day is added when the parsed span has non-zero minutes and no more
                    ' than 12 hours.
                    If TimeSpan.Parse(CStr(inchourmod)).Hours <= 12 And Not TimeSpan.Parse(CStr(inchourmod)).Minutes = 0 Then
                        inchourminu = 0.5
                        noofdays = Convert.ToDouble(noofdays) + inchourminu
                    End If
                End If
                ' With half-day rent on, a stay that still counts as zero or fewer days is charged
                ' half a day. Example: 0 becomes 0.5.
                If half_rent_flag = "Y" And Convert.ToDouble(noofdays) <= 0 Then
                    noofdays = Convert.ToDouble(noofdays) + 0.5
                End If
                drRoomRent("RentAmt") = FormatNumber(Convert.ToDouble(RoomRentDT.Rows(i)("RDN_AMOUNT").ToString), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)

                ' The manual day count is applied again here, so it wins over any half-day or
                ' next-day adjustment made above.
                If hfDays.Value <> "" Then
                    drRoomRent("Days") = Val(hfDays.Value)
                    noofdays = Val(hfDays.Value)

                Else
                    drRoomRent("Days") = noofdays

                End If


                ' Gross = days × daily rent. Example: 3 days at 1500 gives 4500.
                drRoomRent("Grossamnt") = FormatNumber(Convert.ToDouble(noofdays) * Convert.ToDouble(RoomRentDT.Rows(i)("RDN_AMOUNT").ToString), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                drRoomRent("DiscountPerc") = RoomRentDT.Rows(i)("RDN_DISCOUNTPER").ToString()
                ' Discount = gross × discount percent / 100, and net = gross − discount. Example:
                ' 10% of 4500 is 450, giving a net of 4050.
                drRoomRent("discount") = FormatNumber((Convert.ToDouble(noofdays) * Convert.ToDouble(RoomRentDT.Rows(i)("RDN_AMOUNT").ToString)) * Convert.ToDouble(RoomRentDT.Rows(i)("RDN_DISCOUNTPER").ToString) / 100, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                drRoomRent("netamnt") = FormatNumber(Convert.ToDouble(drRoomRent("Grossamnt")) - Convert.ToDouble(drRoomRent("discount")), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                drRoomRent("CoPerc") = IIf(IsDBNull(RoomRentDT.Rows(i)("IP_COPAYMENTOER")) = True, "0.00", RoomRentDT.Rows(i)("IP_COPAYMENTOER"))
                Copay = IIf(IsDBNull(RoomRentDT.Rows(i)("IP_COPAYMENTOER")) = True, "0.00", RoomRentDT.Rows(i)("IP_COPAYMENTOER"))

                ' The co-payment base depends on hfcopabased. With "G" it is taken on gross. With
                ' "D" it is taken on gross, and the discount is then recomputed on gross minus
                ' co-payment. Any other value takes it on net. Example for "D": 20% of 4500 is
                ' 900, the discount becomes 10% of 3600 = 360, and net becomes 4140.
                If hfcopabased.Value = "G" Then
                    CoPercPartamnt = Convert.ToDouble(drRoomRent("Grossamnt")) * Convert.ToDouble(Copay) / 100
                ElseIf hfcopabased.Value = "D" Then
                    CoPercPartamnt = Convert.ToDouble(drRoomRent("Grossamnt")) * Convert.ToDouble(Copay) / 100
                    drRoomRent("discount") = Convert.ToDouble(drRoomRent("Grossamnt") - CoPercPartamnt) * Convert.ToDouble(RoomRentDT.Rows(i)("RDN_DISCOUNTPER").ToString) / 100
                    drRoomRent("netamnt") = FormatNumber(Convert.ToDouble(drRoomRent("Grossamnt")) - Convert.ToDouble(drRoomRent("discount")), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)

                Else
                    CoPercPartamnt = Convert.ToDouble(drRoomRent("netamnt")) * Convert.ToDouble(Copay) / 100
                End If

                ' RPC_SCHEME "N" marks the line as not insured. Anything else marks it insured
                ' ("Y"), and that flag drives the co-payment share of the tax below.
                If RoomRentDT.Rows(i)("RPC_SCHEME").ToString = "N" Then
                    drRoomRent("Insured") = "N"
                    RomtTotaltx = drRoomRent("netamnt")
                    Totaltaxamt = Totaltaxamt + RomtTotaltx
                Else
                    drRoomRent("Insured") = "Y"
                End If
                ' These defaults apply when the room's own tax settings are null. Tax is then
                ' charged on net unless Rmc_Taxonnet says otherwise.
                TaxPer = IIf(IsDBNull(RoomRentDT.Rows(i)("Taxper")) = True, "0.00", RoomRentDT.Rows(i)("Taxper"))
                TaxCode = IIf(IsDBNull(RoomRentDT.Rows(i)("Rmc_Taxcode")) = True, "0.00", RoomRentDT.Rows(i)("Rmc_Taxcode"))
                Taxonnet = IIf(IsDBNull(RoomRentDT.Rows(i)("Rmc_Taxonnet")) = True, "Y", RoomRentDT.Rows(i)("Rmc_Taxonnet"))
                ' Taxonnet "Y" taxes the net after discount. Any other value taxes the gross.
                If ipparamTaxcaluonSlab = True Then
                    If Taxonnet = "Y" Then
                        netamountcalc = Convert.ToDouble(drRoomRent("netamnt"))
                    Else
                        netamountcalc = Convert.ToDouble(drRoomRent("Grossamnt"))
                    End If
                    Dim dtTaxDetils As New DataTable
                    ' The slab table overrides the room's tax code and rate only when slab tax is
                    ' on, the room type is not half-day ("Y") and the room needs tax. The slab is
                    ' chosen by the formatted daily rent.
                    If hidTaxwithslab.Value = "Y" And typecalc <> "Y" And taxneeded = "Y" Then
                        dtTaxDetils = objdisbil.GetSlabDetails(drRoomRent("RentAmt"))
                        If dtTaxDetils.Rows.Count > 0 Then
                            TaxCode = IIf(IsDBNull(dtTaxDetils.Rows(0).Item("Rsc_Txcode")) = True, "", dtTaxDetils.Rows(0).Item("Rsc_Txcode"))
                            TaxCodePart = IIf(IsDBNull(dtTaxDetils.Rows(0).Item("Rsn_Taxsplitper")) = True, "", dtTaxDetils.Rows(0).Item("Rsn_Taxsplitper"))
                            TaxPer = Convert.ToDouble(IIf(IsDBNull(dtTaxDetils.Rows(0).Item("Txn_Salper")) = True, "", dtTaxDetils.Rows(0).Item("Txn_Salper")))
                        End If
                    End If
                    ' Tax = base × rate / 100. Example: a net of 4050 at 12% gives 486.
                    taxOnpartamnt = FormatNumber(netamountcalc * Convert.ToDouble(TaxPer) / 100, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                    ' For insured lines the tax is split by the co-payment percent into a patient
                    ' part and a remainder. For uninsured lines the full tax stays with the
                    ' patient.
                    If RoomRentDT.Rows(i)("RPC_SCHEME").ToString = "Y" Then
                        finaltx = FormatNumber(taxOnpartamnt * Convert.ToDouble(Copay) / 100, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        Transposum = FormatNumber(taxOnpartamnt - finaltx, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                    Else
                        finaltx = FormatNumber(taxOnpartamnt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        Transposum = 0
                    End If
                    drRoomRent("Taxcode") = TaxCode
                    ' The tax percent is always shown with two decimals, whatever decimalcount is.
                    drRoomRent("Taxper") = FormatNumber(TaxPer, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    drRoomRent("Taxamt") = FormatNumber(taxOnpartamnt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                Else
                    drRoomRent("Taxcode") = ""
                    drRoomRent("Taxper") = 0
                    drRoomRent("Taxamt") = 0
                End If

                drRoomRent("CopercAmt") = FormatNumber(CoPercPartamnt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                drRoomRent("RT_CODE") = RoomRentDT.Rows(i)("RT_CODE").ToString
                drRoomRent("RC_CODE") = RoomRentDT.Rows(i)("RC_CODE").ToString
                drRoomRent("RM_SLNO") = RoomRentDT.Rows(i)("RM_SLNO").ToString
                drRoomRent("RMC_OCCUPBY") = RoomRentDT.Rows(i)("RMC_OCCUPBY").ToString
                tbRoomRentDetails.Rows.Add(drRoomRent)
                Slno = Slno + 1
                ' The running totals are read back from the formatted row text, so each total is
                ' the sum of the rounded per-row values.
                Grossamnt = Grossamnt + Convert.ToDouble(drRoomRent("Grossamnt"))
                netamount = netamount + Convert.ToDouble(drRoomRent("netamnt"))
                Discount = Discount + Convert.ToDouble(drRoomRent("discount"))
                Rptcopaymentamt = Rptcopaymentamt + Convert.ToDouble(drRoomRent("CopercAmt"))
                Totalamount = Totalamount + Convert.ToDouble(drRoomRent("Taxamt"))
            Next

            ' Binding creates one item per output row. The totals that follow are written into the
            ' footer, which is the last control in the repeater's Controls collection.
            rptRoomRentDetl.DataSource = tbRoomRentDetails
            rptRoomRentDetl.DataBind()
            ' The Insured checkbox can be edited only when either scheme-code hidden field is
            ' non-empty.
            For j As Integer = 0 To rptRoomRentDetl.Items.Count - 1
                If hidsccode.Value <> "" Or hdnsccode.Value <> "" Then
                    CType(rptRoomRentDetl.Items(j).FindControl("chkInsured"), HtmlInputCheckBox).Disabled = False
                Else
                    CType(rptRoomRentDetl.Items(j).FindControl("chkInsured"), HtmlInputCheckBox).Disabled = True
                End If
            Next

            Dim totalnet As Decimal = Nothing
            Dim Discountamt As Decimal = Nothing
            ' These totals are re-summed from the other repeater's text boxes, with commas
            ' removed. They reflect each row's text before the hfDays block below rewrites the
            ' edited row.
            For i As Integer = 0 To rptPtRoomSearch.Items.Count - 1
                totalnet = totalnet + Val(CType(rptPtRoomSearch.Items(i).FindControl("txtTotalNet"), TextBox).Text.Replace(",", ""))
                Discountamt = Discountamt + Val(CType(rptPtRoomSearch.Items(i).FindControl("txtDiscount"), TextBox).Text.Replace(",", ""))
            Next
            'add total to the LAbel
            CType(rptRoomRentDetl.Controls(rptRoomRentDetl.Controls.Count - 1).Controls(0).FindControl("lblGrossAmount"), TextBox).Text = FormatNumber(Grossamnt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)

            ' Each footer box is found through the footer's first child. The FindControl calls
            ' depend on the footer template containing these IDs as TextBoxes; the other
            ' repeater's footer uses Labels.
            CType(rptRoomRentDetl.Controls(rptRoomRentDetl.Controls.Count - 1).Controls(0).FindControl("lblnetItem"), TextBox).Text = FormatNumber(netamount, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
            CType(rptRoomRentDetl.Controls(rptRoomRentDetl.Controls.Count - 1).Controls(0).FindControl("lblCocession"), TextBox).Text = FormatNumber(Discount, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
            CType(rptRoomRentDetl.Controls(rptRoomRentDetl.Controls.Count - 1).Controls(0).FindControl("lblCoapymentamt"), TextBox).Text = FormatNumber(Rptcopaymentamt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
            CType(rptRoomRentDetl.Controls(rptRoomRentDetl.Controls.Count - 1).Controls(0).FindControl("txtTottax"), TextBox).Text = FormatNumber(Totalamount, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
            CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblTotDiscount"), Label).Text = FormatNumber(Discountamt, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
            CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblnetItem"), Label).Text = FormatNumber(totalnet, decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
            ' Only after a manual day entry are the days, the hidden day field, the total tax and
            ' the discount copied back to the row at hfIndex, formatted to two decimals.
            If hfDays.Value <> "" Then
                CType(rptPtRoomSearch.Items(hfIndex.Value).FindControl("lblDays"), TextBox).Text = FormatNumber(hfDays.Value, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                CType(rptPtRoomSearch.Items(hfIndex.Value).FindControl("hfRmDays"), HtmlInputHidden).Value = FormatNumber(hfDays.Value, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                CType(rptPtRoomSearch.Items(hfIndex.Value).FindControl("txtTotalTax"), TextBox).Text = FormatNumber(Totalamount, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                CType(rptPtRoomSearch.Items(hfIndex.Value).FindControl("txtDiscount"), TextBox).Text = FormatNumber(Discount, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            End If
        Catch ex As Exception
            ' The exception is logged with the method name and request URL and then swallowed. Any
            ' controls already updated keep their new values.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub
#End Region

End Class
