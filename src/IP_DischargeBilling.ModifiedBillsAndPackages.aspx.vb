' Supports discharge billing: rounds amounts to a hospital-level step, lists modified bills in a
' dialog, marks all procedures as covered, and totals a package amount. A modified-bill check
' starts from the button click, which calls CheckModifiedBill to build an SQL filter, bind the
' repeater and choose between opening the dialog and resuming patient entry. GetPackageAmount
' reads the room repeater's hidden fields and fetches rent rows for rooms of one package. It then
' adds the package's billed net and tax. The session's HoCode and UserCode values and the shared
' objdisbil field scope the queries that GetRound and CheckModifiedBill run.
Imports System.Data
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.Web.Services.Protocols
Imports System.Collections.Generic
Imports System.Reflection
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.UI
Imports System.Web.UI.Page
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports System.Web.HttpContext


Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page


#Region " Methods "
    ''' <summary>
    ''' Snaps the amount to a step of ipc_round hundredths: "N" rounds to nearest, "F" rounds up,
    ''' "B" rounds down. For example, with ipc_round 50 the step is 0.50 and 12.34 leaves a
    ''' remainder of 0.34, giving 12.50 under "N" or "F" and 12.00 under "B". With no parameter row
    ''' the input comes back unchanged, and any conversion error returns Nothing.
    ''' </summary>
    Private Function GetRound(ByVal r_amount As String) As String
        Try
            Dim RndVal As String = "0.00"
            Dim ModVal As Decimal
            Dim DecVal As Decimal
            Dim ipparamdetails As New DataTable
            ipparamdetails = objdisbil.GET_IPPARAMDATA(Session("HoCode").ToString())
            If ipparamdetails.Rows.Count > 0 Then
                Dim RndType As String = ipparamdetails.Rows(0).Item("ipc_rndtype").ToString
                DecVal = System.Convert.ToDecimal(ipparamdetails.Rows(0).Item("ipc_round").ToString)
                ' A zero setting becomes 100, so after the scaling below the step is 1.00.
                If Val(DecVal) = 0 Then
                    DecVal = 100
                End If
                ModVal = 0
                ' Lifts any fraction of a cent first, so 12.341 becomes 12.35 before the remainder
                ' is taken.
                r_amount = Math.Ceiling(CDbl(r_amount) * 100) / 100
                DecVal = DecVal * 0.01
                ' A zero amount returns early as the ceiling value. An unknown RndType falls
                ' through the Select and also returns that value.
                If CDbl(r_amount) = 0 Or DecVal = 0 Then
                    Return r_amount
                End If
                ModVal = Math.Round(CDbl(r_amount) Mod DecVal, 2)

                Select Case RndType
                    Case "N"
                        ' Remainders below half the step go down and the rest go up.
                        If ModVal < (DecVal / 2) Then
                            r_amount = CDbl(r_amount) - (ModVal)
                        Else
                            r_amount = CDbl(r_amount) + (DecVal - ModVal)
                        End If
                    Case "F"
                        If Not ModVal = 0 Then
                            r_amount = CDbl(r_amount) + (DecVal - ModVal)
                        End If
                    Case "B"
                        If Not ModVal = DecVal Then
                            r_amount = CDbl(r_amount) - (ModVal)
                        End If
                End Select
            End If
            Return r_amount.ToString
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Protected Sub btnModifiedBills_Click(sender As Object, e As System.EventArgs) Handles btnModifiedBills.Click
        ' A match opens the dialog with the freshly bound rows. Otherwise, text entry re-runs the
        ' patient-ID handler and any other entry mode refocuses the ID box.
        If CheckModifiedBill() = True Then
            _genFun.RunScript(Me, "$('#divModifiedBills').dialog('open');")
        Else
            If hidEntryFrom.Value = "Text" Then
                txtptIDserver_Click(sender, e)
            Else
                txtPatientID.Focus()
            End If
        End If
        ' Pagination and hiding the loader run on both paths.
        _genFun.RunScript(Me, "setPageNation1();")
        _genFun.RunScript(Me, "adjheight();$('#divLoading').css('display', 'none');")
    End Sub

    ''' <summary>
    ''' Returns True only when rows were found and bound to rptModifiedBills. No rows or any
    ''' exception gives False.
    ''' </summary>
    Public Function CheckModifiedBill() As Boolean
        Try
            Dim searchstring As String = ""
            Dim fromDate As String = txtfrom.Text
            Dim toDate As String = txtto.Text
            ' The window is always the last five days up to today. The from and to boxes only
            ' decide whether the date filter is added at all.
            Dim pdateBefore As DateTime = DateTime.Now.AddDays(-5)
            Dim pdateAfter As DateTime = DateTime.Now
            If hidAllowMultiCredit.Value = "Y" Then
                If Not fromDate = "" And Not toDate = "" Then
                    ' With multi-credit allowed, a bill matches on either its prepared date or its
                    ' bill date. The parenthesis opened here closes at the end of the next clause,
                    ' so the Or stays inside the And.
                    searchstring = searchstring + " And (Disbillmast.Dmd_Prepareddt Between To_Date ('" + pdateBefore.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) + " 00:00:00',  'dd/MM/yyyy hh24:mi:ss')  And " _
                     + "To_Date ('" + pdateAfter.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) + " 23:59:59',  'dd/MM/yyyy hh24:mi:ss') "
                    searchstring = searchstring + " Or Disbillmast.Dmd_Date Between To_Date ('" + pdateBefore.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) + " 00:00:00',  'dd/MM/yyyy hh24:mi:ss')  And " _
                     + "To_Date ('" + pdateAfter.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) + " 23:59:59',  'dd/MM/yyyy hh24:mi:ss')) "
                End If
            Else
                If Not fromDate = "" And Not toDate = "" Then
                    searchstring = searchstring + " And Disbillmast.Dmd_Date Between To_Date ('" + pdateBefore.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) + " 00:00:00',  'dd/MM/yyyy hh24:mi:ss')  And " _
                     + "To_Date ('" + pdateAfter.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) + " 23:59:59',  'dd/MM/yyyy hh24:mi:ss') "
                End If
            End If
            ' This filter always applies: the current hospital and user, not cancelled, and a
            ' detail-modified flag of 'Y'. Single quotes in the session values are doubled before
            ' being placed in the SQL.
            searchstring = searchstring + " And Disbillmast.Mh_Code = '" + Replace(CStr(Session("HoCode")), "'", "''") + "' And Nvl(Dmc_Cancel,'N') = 'N' And Disbillmast.Dmc_Detmodified = 'Y'" +
                " And Disbillmast.Us_Code = '" & Replace(Session("UserCode").ToString, "'", "''") & "' "
            Dim dtModifieBill As DataTable = objdisbil.SearchData(searchstring)
            If dtModifieBill.Rows.Count > 0 Then
                rptModifiedBills.DataSource = dtModifieBill
                rptModifiedBills.DataBind()
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' As a shared page method, it cannot touch page controls, so the admission number arrives in
    ''' the dictionary under "ipno".
    ''' </summary>
    <WebMethod()> _
    Public Shared Function CoveredAllProcedures(paramData As Dictionary(Of String, String)) As Boolean
        Dim objBll As New IpDischargeBillBLL()
        Dim result As Boolean = False
        Try
            result = objBll.SaveCoveredAllProcedures(paramData.Item("ipno"))
            Return result
        Catch ex As Exception
            Dim gen As GenFunction = New GenFunction
            gen.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gives the package total: net rent of every room row carrying this package code, plus the
    ''' package's billed net and tax. Any exception gives 0.
    ''' </summary>
    Public Function GetPackageAmount(ByVal spkCode As String) As Decimal

        Try
            ' Loads the room rows when the repeater is empty, because the rent lookup below
            ' depends on them.
            If rptPtRoomSearch.Items.Count = 0 Then
                GetRoomRentDetailsOnEdit()
            End If
            Dim apprBllPk As ApproximateBLL = New ApproximateBLL()
            Dim DiscPK_AMT As Decimal = 0.0
            Dim GrsPk_AMT As Decimal = 0.0, NetPk_AMT As Decimal = 0.0
            Dim ipparamdetails As DataTable = New DataTable()
            Dim chrgdata As DataTable = New DataTable()
            Dim stFulDayRent As String = "N", stHalfDayRent As String = "N"
            Dim stMinHrsHalfDayRent As String = "N", stMinHrsFulDayRent As String = "N"
            Dim objdisbil As IpDischargeBillBLL = New IpDischargeBillBLL()
            Dim nodpass As Decimal = 0
            Dim strFreeDay As String = "0"
            ipparamdetails = apprBllPk.GetIPParamDetails(System.Web.HttpContext.Current.Session("HoCode").ToString())
            If ipparamdetails.Rows.Count > 0 Then
                stFulDayRent = IIf(IsDBNull(ipparamdetails.Rows(0).Item("ipc_nextdayrent_inapprox")), "Y", ipparamdetails.Rows(0).Item("ipc_nextdayrent_inapprox"))
                stHalfDayRent = IIf(IsDBNull(ipparamdetails.Rows(0).Item("IPC_HALFDAYROOMRENT")), "N", ipparamdetails.Rows(0).Item("IPC_HALFDAYROOMRENT"))
                stMinHrsHalfDayRent = IIf(IsDBNull(ipparamdetails.Rows(0).Item("IPN_MINHRFORHALFDAYRENT")), "0", ipparamdetails.Rows(0).Item("IPN_MINHRFORHALFDAYRENT"))
                stMinHrsFulDayRent = IIf(IsDBNull(ipparamdetails.Rows(0).Item("IPN_MINHRFORFULLDAYRENT")), "2", ipparamdetails.Rows(0).Item("IPN_MINHRFORFULLDAYRENT"))
                strFreeDay = IIf(IsDBNull(ipparamdetails.Rows(0).Item("IPN_GRACEHOUR")), "2", ipparamdetails.Rows(0).Item("IPN_GRACEHOUR"))
            End If
            Dim taxSign As String = ""
            Dim IPBillSrlNo As String = ""
            Dim TotGrossRoomRent As Decimal = 0.0, TotDiscRoomRent As Decimal = 0.0, Tottax As Decimal = 0.0
            Dim finalRmAmount As Decimal = 0

            If rptPtRoomSearch.Items.Count > 0 Then
                Dim iRmCount As Integer
                Dim RtCode, rmSlNo, occupBy, pkCode, RmDays As String
                For iRmCount = 0 To rptPtRoomSearch.Items.Count - 1
                    RtCode = CType(rptPtRoomSearch.Items(iRmCount).FindControl("hfRtCode"), HtmlInputHidden).Value
                    rmSlNo = CType(rptPtRoomSearch.Items(iRmCount).FindControl("hidrmslno"), HtmlInputHidden).Value
                    occupBy = CType(rptPtRoomSearch.Items(iRmCount).FindControl("hFoccupBy"), HtmlInputHidden).Value
                    RmDays = CType(rptPtRoomSearch.Items(iRmCount).FindControl("hfRmDays"), HtmlInputHidden).Value
                    pkCode = CType(rptPtRoomSearch.Items(iRmCount).FindControl("hidPkCode"), HtmlInputHidden).Value
                    ' Only rooms tied to the requested package contribute rent.
                    If pkCode = spkCode Then
                        RoomRentDT = objdisbil.GET_ROOMRENTDATA(hidipno.Value, RtCode, rmSlNo, occupBy)
                        Dim j As Integer
                        For j = 0 To RoomRentDT.Rows.Count - 1
                            ' Days come from the row's editable box, and Val yields 0 for
                            ' non-numeric text.
                            Dim freeRmDay As Double = Val(CType(rptPtRoomSearch.Items(iRmCount).FindControl("lblDays"), TextBox).Text)

                            ' Digit grouping is off, so the formatted gross converts back to a
                            ' number without thousands separators.
                            GrsPk_AMT = FormatNumber(freeRmDay * Convert.ToDouble(RoomRentDT.Rows(j).Item("RDN_AMOUNT").ToString()), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                            DiscPK_AMT = freeRmDay * Convert.ToDouble(RoomRentDT.Rows(j).Item("RDN_AMOUNT").ToString()) * Convert.ToDouble(RoomRentDT.Rows(j).Item("RDN_DISCOUNTPER").ToString()) / 100
                            If chkIncludeTax.Checked = True Then
                                Tottax = Convert.ToDouble(RoomRentDT.Rows(j).Item("Tottax").ToString())
                            End If
                            ' Each rent row adds gross minus discount plus tax. For example, 3
                            ' days at 1000 with 10% discount and tax 54 give 3000 - 300 + 54 =
                            ' 2754.
                            TotGrossRoomRent = TotGrossRoomRent + ((Convert.ToDouble(GrsPk_AMT) - DiscPK_AMT) + Tottax)
                        Next

                    End If
                Next
            End If

            Dim dtPackBillDetails As DataTable = New DataTable()
            dtPackBillDetails = objdisbil.GetPackageBillingAmountDetails(hidipno.Value, spkCode)
            If dtPackBillDetails.Rows.Count > 0 Then
                ' Only the first detail row is read, and its Net and Tax are added together.
                NetPk_AMT = Val(dtPackBillDetails.Rows(0).Item("Net").ToString()) + Val(dtPackBillDetails.Rows(0).Item("Tax").ToString())
            End If

            NetPk_AMT = NetPk_AMT + TotGrossRoomRent
            Return NetPk_AMT
        Catch ex As Exception
            Return 0
        End Try
    End Function

#End Region

End Class
