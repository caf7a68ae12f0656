' Decides whether an inpatient discharge bill may be edited or cancelled, sets the page state that
' follows, and manages the lock rows that keep two sessions off the same bill. CheckOnDeleteOrEdit
' runs payment, readmission, posting, credit-note, claim, lock and allocation checks in a fixed
' order, and stops at the first failure. CheckDetailMaster recomputes room rent and patient share
' and compares them with stored master and detail totals. It reports a mismatch through lblbtsts,
' hidChanged and a client dialog. InsertBlockDischargeBill writes the "DBED" lock that
' CheckOnDeleteOrEdit reads back. ReleaseLock is a static web method, so client script can ask the
' business layer to release it. The hidden fields hddmcslnoforprint, hidipno and the bill type in
' cmbtype are shared inputs to all of these.
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.Services
Imports System.Web.HttpContext
Imports Cylaza.Mediware.CAS.SqlDataLayer
Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page

    Private Function CheckOnDeleteOrEdit(ByVal mode As String, ByVal detModifed As String) As Boolean
        Try

            Dim sStatus As String : Dim tblNoLock As DataTable
            Dim tblNoLock2 As DataTable
            Dim tblNoLock3 As DataTable
            Dim tblNoLock4 As DataTable
            Dim CheckForDuplicateIPNO As String
            Dim CheckForDuplicateBill As Integer

            ' The cancelled state is read from the label text, so it depends on the label having
            ' been filled when the bill was loaded.
            If lblcancel.InnerText = "Cancelled" Then
                _genFun.RunScript(Me, "ShowError('Warning','Bill already cancelled.');", False)
                txtPatientID.Focus()
                Return False
            End If
            Dim sIPbills As String = ""
            ' The receipt amount is always fetched but only blocks Cash bills. Credit bills are
            ' checked against the separate credit receipt amount below.
            sIPbills = objdisbil.GetReceiptAmount(hddmcslnoforprint.Value, Session("HoCode").ToString)
            Dim creditsIPbills As String = ""
            If cmbtype.SelectedValue = "C" Then

                If Convert.ToDouble(sIPbills) > 0 Then
                    _genFun.RunScript(Me, "ShowError('Warning','Cannot " & mode & ".Already payment made');", False)
                    txtPatientID.Focus()
                    Return False
                End If
            End If
            ' For Credit bills, any credit receipt amount above zero blocks the action, just as
            ' any cash receipt does for Cash bills.
            creditsIPbills = objdisbil.CreditGetReceiptAmount(hddmcslnoforprint.Value, Session("HoCode").ToString)
            If cmbtype.SelectedValue = "R" Then

                If Convert.ToDouble(creditsIPbills) > 0 Then
                    _genFun.RunScript(Me, "ShowError('Warning','Cannot " & mode & ".Already payment made');", False)
                    txtPatientID.Focus()
                    Return False
                End If
            End If
            ' A result of "N" leads to the re-admitted message. In edit mode the bill stays
            ' blocked only when CheckBackdaysEditing returns a non-empty text, which is put in
            ' front of the warning. An empty result lets editing go on. Every other mode is
            ' refused outright.
            CheckForDuplicateIPNO = objdisbil.CheckDuplicateIpNo(txtPatientID.Value.Trim, Session("HoCode").ToString)
            If CheckForDuplicateIPNO = "N" Then


                If mode = "edit" Then
                    Dim CheckForBackDayEditing As String
                    CheckForBackDayEditing = ""
                    CheckForBackDayEditing = objdisbil.CheckBackdaysEditing(hddmcslnoforprint.Value)
                    If CheckForBackDayEditing <> "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','" & CheckForBackDayEditing & ",Patient Already Re-Admitted.');", False)
                        txtPatientID.Focus()
                        Return False
                    End If
                Else
                    _genFun.RunScript(Me, "ShowError('Warning','Patient Already Re-Admitted.Cannot " & mode & "');", False)
                    txtPatientID.Focus()
                    Return False

                End If
            End If
            Dim CheckFAPosted As String
            ' Only the exact value "1" blocks. Any other result, including empty, lets the checks
            ' continue.
            CheckFAPosted = objdisbil.CheckPostingOfIP(hddmcslnoforprint.Value.Trim)
            If CheckFAPosted = "1" Then
                _genFun.RunScript(Me, "ShowError('Warning','Cannot " & mode & " this bill.FA posting had done');", False)
                txtPatientID.Focus()
                Return False

            End If

            ' Any positive count of other bills for this patient and admission follows the same
            ' rule as readmission: edit defers to CheckBackdaysEditing, and other modes are
            ' refused.
            CheckForDuplicateBill = objdisbil.CheckDuplicateBill(txtPatientID.Value.Trim, hidipno.Value)
            If Convert.ToDouble(CheckForDuplicateBill) > 0 Then

                If mode = "edit" Then
                    Dim CheckForBackDayEditing As String
                    CheckForBackDayEditing = ""
                    CheckForBackDayEditing = objdisbil.CheckBackdaysEditing(hddmcslnoforprint.Value)
                    If CheckForBackDayEditing <> "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','" & CheckForBackDayEditing & ",Already another bill is raised.');", False)
                        txtPatientID.Focus()
                        Return False
                    End If
                Else
                    _genFun.RunScript(Me, "ShowError('Warning','Cannot " & mode & " this bill, Already another bill is raised.');", False)
                    txtPatientID.Focus()
                    Return False
                End If
            End If
            Dim sCreditnote As String
            ' A credit note value above zero blocks both edit and cancel. There is no back-days
            ' exception here.
            sCreditnote = objdisbil.CheckCreditnotetatus(hddmcslnoforprint.Value.Trim)
            If Convert.ToDouble(sCreditnote) > 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Cannot " & mode & " Credit Note Given.');", False)
                txtPatientID.Focus()
                Return False
            End If

            ' Only a status of exactly "N" passes. Any other value, empty included, is treated as
            ' claim submission having started.
            sStatus = objdisbil.GetSubmissionStatus(hddmcslnoforprint.Value.Trim)
            If sStatus <> "N" Then
                _genFun.RunScript(Me, "ShowError('Warning','Cannot " & mode & " this bill.Claim submission had started');", False)
                txtPatientID.Focus()
                Return False
            End If

            ' Looks up the lock written by InsertBlockDischargeBill under screen code "DBED". Only
            ' the first returned row is examined.
            tblNoLock4 = New DataTable
            tblNoLock4 = objdisbil.SelectBlockListForEditing(hddmcslnoforprint.Value, "DBED")
            If tblNoLock4.Rows.Count > 0 Then
                ' The lock blocks when either the stored machine differs from this client's IP or
                ' the stored web session differs from the current one. A lock held by this same
                ' machine and session therefore passes. Both comparisons are parsed as (a <> b) =
                ' True.
                If tblNoLock4.Rows(0)("Trc_Machine").ToString <> _genFun.GetClientIPAddress = True Or tblNoLock4.Rows(0)("Trc_Websessionid").ToString <> Current.Session.SessionID = True Then
                    If detModifed = "Y" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Bill modification found also Bill is already taken for editing by " & tblNoLock4.Rows(0)("Usc_Name").ToString & " Machine : " & tblNoLock4.Rows(0)("Trc_Machine").ToString & "');", False)
                    Else
                        _genFun.RunScript(Me, "ShowError('Warning','Bill is already taken for editing by " & tblNoLock4.Rows(0)("Usc_Name").ToString & " Machine : " & tblNoLock4.Rows(0)("Trc_Machine").ToString & "');", False)
                    End If
                    txtPatientID.Focus()
                    Return False
                End If
            End If

            tblNoLock = New DataTable
            ' Same holder test, applied to the lock row whose warning names Cash Close.
            tblNoLock = objdisbil.SelectBlockListForEditing(hddmcslnoforprint.Value, "CACL")
            If tblNoLock.Rows.Count > 0 Then
                If tblNoLock.Rows(0)("Trc_Machine").ToString <> _genFun.GetClientIPAddress = True Or tblNoLock.Rows(0)("Trc_Websessionid").ToString <> Current.Session.SessionID = True Then
                    If detModifed = "Y" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Bill modification found also This bill is already taken for Cash Close by " & tblNoLock.Rows(0)("Usc_Name").ToString & " Machine : " & tblNoLock.Rows(0)("Trc_Machine").ToString & "');", False)
                    Else
                        _genFun.RunScript(Me, "ShowError('Warning','This bill is already taken for Cash Close by " & tblNoLock.Rows(0)("Usc_Name").ToString & " Machine : " & tblNoLock.Rows(0)("Trc_Machine").ToString & "');", False)
                    End If
                    txtPatientID.Focus()
                    Return False
                End If
            End If
            tblNoLock2 = New DataTable
            ' Same holder test, applied to the lock row whose warning names the IP credit note
            ' refund.
            tblNoLock2 = objdisbil.SelectBlockListForEditing(hddmcslnoforprint.Value, "CNGN")
            If tblNoLock2.Rows.Count > 0 Then
                If tblNoLock2.Rows(0)("Trc_Machine").ToString <> _genFun.GetClientIPAddress = True Or tblNoLock2.Rows(0)("Trc_Websessionid").ToString <> Current.Session.SessionID = True Then
                    If detModifed = "Y" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Bill modification found also This bill is already taken for Ip credit note Refund by " & tblNoLock2.Rows(0)("Usc_Name").ToString & " Machine : " & tblNoLock2.Rows(0)("Trc_Machine").ToString & "');", False)
                    Else
                        _genFun.RunScript(Me, "ShowError('Warning','This bill is already taken for Ip credit note Refund by " & tblNoLock2.Rows(0)("Usc_Name").ToString & " Machine : " & tblNoLock2.Rows(0)("Trc_Machine").ToString & "');", False)
                    End If
                    txtPatientID.Focus()
                    Return False
                End If
            End If
            tblNoLock3 = New DataTable
            ' Same holder test, applied to the lock row whose warning names IP receipt entry. It
            ' is the last lock check before allocation.
            tblNoLock3 = objdisbil.SelectBlockListForEditing(hddmcslnoforprint.Value, "IPRD")
            If tblNoLock3.Rows.Count > 0 Then
                If tblNoLock3.Rows(0)("Trc_Machine").ToString <> _genFun.GetClientIPAddress = True Or tblNoLock3.Rows(0)("Trc_Websessionid").ToString <> Current.Session.SessionID = True Then
                    If detModifed = "Y" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Bill modification found also This bill is already taken for Ipreceipt Entry by " & tblNoLock3.Rows(0)("Usc_Name").ToString & " Machine : " & tblNoLock3.Rows(0)("Trc_Machine").ToString & "');", False)
                    Else
                        _genFun.RunScript(Me, "ShowError('Warning','This bill is already taken for Ipreceipt Entry by " & tblNoLock3.Rows(0)("Usc_Name").ToString & " Machine : " & tblNoLock3.Rows(0)("Trc_Machine").ToString & "');", False)
                    End If
                    txtPatientID.Focus()
                    Return False
                End If
            End If
            Dim sAlloc As String
            ' Only "N" counts as unallocated. Any other value refuses the action.
            sAlloc = objdisbil.GetAllocationDetails(hddmcslnoforprint.Value.Trim)
            If sAlloc <> "N" Then
                _genFun.RunScript(Me, "ShowError('Warning','Cannot " & mode & " this bill.Allocated Bill');", False)
                txtPatientID.Focus()
                Return False
            End If

            ' Reached only after every check above has passed.
            Return True

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' For any mode other than "P", disables the eight charge-entry buttons. "P" leaves them as
    ''' they are and instead marks the page view-only through hidViewOnly. In both cases the mode is
    ''' stored in lblbtsts, which CheckDetailMaster also overwrites with "DM".
    ''' </summary>
    Private Sub DisableButton(ByVal mode As String)
        If mode <> "P" Then
            rrbtn.Disabled = True
            serbtn.Disabled = True
            visbtn.Disabled = True
            surbtn.Disabled = True
            advbtn.Disabled = True
            phybtn.Disabled = True
            prcbtn.Disabled = True
            chgbtn.Disabled = True

        ElseIf mode = "P" Then
            hidViewOnly.Value = "Y"
        End If
        lblbtsts.Text = mode
    End Sub
    ''' <summary>
    ''' Re-enables the same eight buttons that DisableButton turns off. It leaves hidViewOnly and
    ''' lblbtsts unchanged.
    ''' </summary>
    Private Sub EnableButton()
        rrbtn.Disabled = False
        serbtn.Disabled = False
        visbtn.Disabled = False
        surbtn.Disabled = False
        advbtn.Disabled = False
        phybtn.Disabled = False
        prcbtn.Disabled = False
        chgbtn.Disabled = False
    End Sub
    ''' <summary>
    ''' Unbinds the search results repeater and returns focus to the bill number search box.
    ''' </summary>
    Protected Sub btnSearchClear_ServerClick(sender As Object, e As EventArgs) Handles btnSearchClear.ServerClick
        Try
            rptsearch.DataSource = Nothing
            rptsearch.DataBind()
            Srchbillno.Focus()
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the detail side of the bill and compares it with the stored master. An empty
    ''' sFrom shows the recalculate dialog on mismatch. "U" and "S" compare the on-screen net amount
    ''' instead. Any other value only sets hidChanged to 1 and shows nothing.
    ''' </summary>
    Public Sub CheckDetailMaster(Optional ByVal sFrom As String = "")
        Try
            ' The room grid must be filled before room rent can be summed, so it is loaded here
            ' when empty.
            If rptPtRoomSearch.Items.Count = 0 Then
                GetRoomRentDetailsOnEdit()
            End If
            Dim objap As New ApproximateBLL
            Dim tblRDomain As DataTable
            tblRDomain = New DataTable
            Dim nextdayrent As String = "N" : Dim halfdayrent As String = "N", minHalfdayrenthr As String = "N" : Dim minfulldayrenthr As String = "N"
            Dim ipdbill As New IpDischargeBillBLL
            Dim grace As String = "0"
            ' When a parameter column is DBNull, defaults apply: next-day rent "Y", half-day rent
            ' "N", minimum half-day hours "0", minimum full-day hours "2" and grace hours "2".
            tblRDomain = objap.GetIPParamDetails(Session("HoCode").ToString)
            If tblRDomain.Rows.Count > 0 Then
                nextdayrent = IIf(IsDBNull(tblRDomain.Rows(0)("ipc_nextdayrent_inapprox")) = True, "Y", tblRDomain.Rows(0)("ipc_nextdayrent_inapprox"))
                halfdayrent = IIf(IsDBNull(tblRDomain.Rows(0)("IPC_HALFDAYROOMRENT")) = True, "N", tblRDomain.Rows(0)("IPC_HALFDAYROOMRENT"))
                minHalfdayrenthr = IIf(IsDBNull(tblRDomain.Rows(0)("IPN_MINHRFORHALFDAYRENT")) = True, "0", tblRDomain.Rows(0)("IPN_MINHRFORHALFDAYRENT"))
                minfulldayrenthr = IIf(IsDBNull(tblRDomain.Rows(0)("IPN_MINHRFORFULLDAYRENT")) = True, "2", tblRDomain.Rows(0)("IPN_MINHRFORFULLDAYRENT"))
                grace = IIf(IsDBNull(tblRDomain.Rows(0)("IPN_GRACEHOUR")) = True, "2", tblRDomain.Rows(0)("IPN_GRACEHOUR"))
            End If

            Dim Totnextrentamt As Decimal = 0
            Dim ds1copay As Decimal = 0, ds1discount As Decimal = 0
            Dim totalroomrenttax As Decimal = 0

            Dim occupiedBy As String
            Dim Qty As String = ""

            If rptPtRoomSearch.Items.Count > 0 Then

                For i As Integer = 0 To rptPtRoomSearch.Items.Count - 1

                    ' Each room row supplies its type code, serial, occupancy and day count from
                    ' hidden fields. Rows with a non-empty hidPkCode are skipped, so package rooms
                    ' add nothing to the room rent totals.
                    Dim rtcode As String = CType(rptPtRoomSearch.Items(i).FindControl("hfRtCode"), HtmlInputHidden).Value
                    Dim rmslno As String = CType(rptPtRoomSearch.Items(i).FindControl("hidrmslno"), HtmlInputHidden).Value
                    occupiedBy = CType(rptPtRoomSearch.Items(i).FindControl("hFoccupBy"), HtmlInputHidden).Value
                    Qty = CType(rptPtRoomSearch.Items(i).FindControl("hfRmDays"), HtmlInputHidden).Value
                    Dim RmRentEqcopay As String = CType(rptPtRoomSearch.Items(i).FindControl("hidPkCode"), HtmlInputHidden).Value
                    If RmRentEqcopay = "" Then
                        RoomRentDT = objdisbil.GET_ROOMRENTDATA(hidipno.Value, rtcode, rmslno, occupiedBy)

                        For j As Integer = 0 To RoomRentDT.Rows.Count - 1

                            Dim d2amount As Decimal, tot As Decimal, copayamt As Decimal
                            Dim copay As Object
                            Dim rmdayoccupied As Double

                            ' Worked example: 3 days at 1000 with 10% discount and 20% copay gives
                            ' tot 3000 and d2amount 300. Basis "G" gives copay 600 and keeps
                            ' discount 300. Basis "D" gives copay 600 and discount (3000-600)*10%
                            ' = 240. Any other basis gives copay (3000-300)*20% = 540. Only tot is
                            ' rounded, to decimalcount places.
                            rmdayoccupied = Val(CType(rptPtRoomSearch.Items(i).FindControl("lblDays"), TextBox).Text)
                            tot = FormatNumber(rmdayoccupied * Convert.ToDouble(RoomRentDT.Rows(j)("RDN_AMOUNT").ToString), decimalcount, , , TriState.False)
                            d2amount = rmdayoccupied * Convert.ToDouble(RoomRentDT.Rows(j)("RDN_AMOUNT").ToString) * Convert.ToDouble(RoomRentDT.Rows(j)("RDN_DISCOUNTPER").ToString) / 100
                            copay = IIf(IsDBNull(RoomRentDT.Rows(j)("IP_COPAYMENTOER")) = True, "0.00", RoomRentDT.Rows(j)("IP_COPAYMENTOER"))
                            If hfcopabased.Value = "G" Then
                                copayamt = tot * Convert.ToDouble(copay) / 100
                            ElseIf hfcopabased.Value = "D" Then

                                copayamt = tot * Convert.ToDouble(copay) / 100

                                d2amount = (CDbl(tot) - CDbl(copayamt)) * Convert.ToDouble(RoomRentDT.Rows(j)("RDN_DISCOUNTPER").ToString) / 100

                            Else
                                copayamt = (CDbl(tot) - CDbl(d2amount)) * Convert.ToDouble(copay) / 100
                            End If
                            ' The running net room rent is gross minus discount. The copay amount
                            ' does not reduce it.
                            Totnextrentamt = CDbl(Totnextrentamt) + CDbl(tot) - CDbl(d2amount)
                            ' For a non-scheme rate ("N"), the whole net goes to the patient
                            ' share. Otherwise only the copay goes there, and the rest of the net
                            ' (tot - d2amount - copayamt) is gathered in ds1discount.
                            If RoomRentDT.Rows(j)("RPC_SCHEME").ToString = "N" Then
                                ds1copay = CDbl(ds1copay) + CDbl(tot) - CDbl(d2amount)
                            Else
                                ds1copay = ds1copay + copayamt
                                ds1discount = CDbl(ds1discount) + (CDbl(tot) - CDbl(d2amount) - CDbl(copayamt))
                            End If
                            ' Room rent tax counts toward the detail tax only while the
                            ' include-tax box is ticked. Unticking it can therefore cause a tax
                            ' mismatch against the master.
                            If chkIncludeTax.Checked Then
                                totalroomrenttax = CDbl(totalroomrenttax) + Convert.ToDouble(RoomRentDT.Rows(j)("Tottax").ToString)
                            End If
                        Next
                    End If
                Next
            End If

            '******************Master***************
            Dim mastnet As Decimal = 0, mastptpay As Decimal = 0, mastcredit As Decimal = 0, mastTax As Decimal = 0
            Dim detnet As Decimal = 0, detptpay As Decimal = 0, detcredit As Decimal = 0, dettax As Decimal = 0
            Dim detpack As Decimal = 0
            Dim tblDomain1 As DataTable
            tblDomain1 = New DataTable
            ' A single row holds the stored master totals next to the summed detail figures. Val
            ' turns empty or non-numeric text into 0, and an empty result leaves every figure at
            ' 0.
            tblDomain1 = objdisbil.GetMasterDetailDifference(hddmcslnoforprint.Value, hidipno.Value, hidTopInsslno.Value)
            If tblDomain1.Rows.Count > 0 Then
                mastnet = Val(tblDomain1.Rows(0)("MastNet").ToString)
                mastptpay = Val(tblDomain1.Rows(0)("MastPtpay").ToString)
                mastcredit = Val(tblDomain1.Rows(0)("MastCredit").ToString)
                mastTax = Val(tblDomain1.Rows(0)("MastTax").ToString)
                detnet = Val(tblDomain1.Rows(0)("DetNet").ToString)
                detptpay = Val(tblDomain1.Rows(0)("DetPtpay").ToString)
                detcredit = Val(tblDomain1.Rows(0)("DetCredit").ToString)
                dettax = Val(tblDomain1.Rows(0)("DetTax").ToString)
                detpack = Val(tblDomain1.Rows(0)("DetPack").ToString)
            End If

            ' The detail net gains the room rent computed above plus the package amount. The
            ' detail tax gains the room rent tax.
            detnet = detnet + Totnextrentamt + detpack
            dettax = dettax + totalroomrenttax
            ' With a sponsor code in either hidden field, a Cash bill's patient share takes the
            ' copay, credit, scheme remainder and package. Any other type takes only the copay.
            If hdnsccode.Value <> "" Then
                If cmbtype.SelectedValue = "C" Then
                    detptpay = detptpay + ds1copay + detcredit + ds1discount + detpack
                Else
                    detptpay = detptpay + ds1copay

                End If
            ElseIf hidsccode.Value <> "" Then
                If cmbtype.SelectedValue = "C" Then
                    detptpay = detptpay + ds1copay + detcredit + ds1discount + detpack
                Else
                    detptpay = detptpay + ds1copay

                End If
            Else
                ' Without a sponsor, Cash adds copay and package. Credit adds copay and also
                ' replaces the master patient-pay figure with the master credit figure, so the two
                ' sides are compared like for like.
                If cmbtype.SelectedValue = "C" Then
                    detptpay = detptpay + ds1copay + detpack
                ElseIf cmbtype.SelectedValue = "R" Then
                    mastptpay = mastcredit
                    detptpay = detptpay + ds1copay
                End If
            End If
            ' An Unsettled bill is expected to have no patient share on the detail side.
            If cmbtype.SelectedValue = "U" Then


                detptpay = 0
            End If


            ' For Complimentary bills the master patient-pay is set equal to the detail value, so
            ' that comparison can never trip.
            If cmbtype.SelectedValue = "M" Then
                mastptpay = detptpay
            End If
            ' Differences up to 1 unit are tolerated. For example, a net of 1000.50 against
            ' 1001.20 passes, while against 1002.00 it fails.
            If sFrom = "U" Or sFrom = "S" Then
                If Math.Abs(Val(txtnetamount.Value) - detnet) > 1 Then

                    ' On mismatch the dialog is shown, hidChanged is reset to 0 and lblbtsts
                    ' becomes "DM", then the method exits.
                    RunScript("$('#divconfirmation').text('Bill details modification found..'); ShowRecalculateDialog();", False)
                    hidChanged.Value = 0
                    lblbtsts.Text = "DM"
                    Exit Sub
                End If
            Else
                ' Net, patient share and tax are each checked against the same 1-unit tolerance. A
                ' failure in any one of them counts as a modification.
                If Math.Abs(mastnet - detnet) > 1 Or Math.Abs(mastptpay - detptpay) > 1 Or Math.Abs(mastTax - dettax) > 1 Then
                    If sFrom = "" Then
                        RunScript("$('#divconfirmation').text('Bill details modification found..'); ShowRecalculateDialog();", False)
                        lblbtsts.Text = "DM"
                        Exit Sub
                    Else
                        hidChanged.Value = 1
                    End If

                End If
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Builds the bill-type dropdown from the parameter flags. Cash is added when its flag is "Y".
    ''' When multi-credit is not allowed, Credit and Complimentary follow their own flags. When it
    ''' is allowed, only Unsettled ("U") is added in their place. An empty parameter table leaves
    ''' the dropdown untouched.
    ''' </summary>
    Private Sub LoadBillType()
        Dim tbl As DataTable
        tbl = _ipAdmissionBLL.GetIPParamVariable(Session("HoCode"))
        If tbl.Rows.Count > 0 Then
            Dim tblBillGroup As New DataTable
            tblBillGroup.Columns.Add("desc")
            tblBillGroup.Columns.Add("value")
            If tbl.Rows(0)("IPC_CASHTYPE").ToString = "Y" Then
                Dim dr As DataRow
                dr = tblBillGroup.NewRow()
                dr("value") = "C"
                dr("desc") = "Cash"
                tblBillGroup.Rows.Add(dr)
            End If
            If hidAllowMultiCredit.Value <> "Y" Then
                If tbl.Rows(0)("IPC_CREDITTYPE").ToString = "Y" Then
                    Dim dr As DataRow
                    dr = tblBillGroup.NewRow()
                    dr("value") = "R"
                    dr("desc") = "Credit"
                    tblBillGroup.Rows.Add(dr)
                End If
                If tbl.Rows(0)("IPC_COMPLITYPE").ToString = "Y" Then
                    Dim dr As DataRow
                    dr = tblBillGroup.NewRow()
                    dr("value") = "M"
                    dr("desc") = "Complimentary"
                    tblBillGroup.Rows.Add(dr)
                End If
            Else
                Dim dr1 As DataRow
                dr1 = tblBillGroup.NewRow()
                dr1("value") = "U"
                dr1("desc") = "Unsettled"
                tblBillGroup.Rows.Add(dr1)
            End If
            ' The desc column supplies the display text and the value column supplies the codes
            ' ("C", "R", "M", "U") tested elsewhere through cmbtype.SelectedValue.
            cmbtype.DataSource = tblBillGroup
            cmbtype.DataTextField = tblBillGroup.Columns("desc").ToString
            cmbtype.DataValueField = tblBillGroup.Columns("value").ToString
            cmbtype.DataBind()

        End If
    End Sub

    ''' <summary>
    ''' Fills the page's shared DTO with the lock identity that the "DBED" check in
    ''' CheckOnDeleteOrEdit reads back: screen code, bill serial, client IP and current user. It
    ''' also records the process account from Environment.UserName and the database session SID and
    ''' serial from the first row of GetSessionDetails. An empty session table makes the Rows(0)
    ''' access throw. The mode is passed through unchanged.
    ''' </summary>
    Private Sub InsertBlockDischargeBill(ByVal mode As String)
        Dim tblSession As DataTable
        tblSession = objdisbil.GetSessionDetails()
        disbillDto.Trc_Module = "IP"
        disbillDto.Trc_Screen = "DBED"
        disbillDto.Trc_Pkslno = hddmcslnoforprint.Value
        disbillDto.Trc_Machine = _genFun.GetClientIPAddress
        disbillDto.Trc_Osuser = Environment.UserName
        disbillDto.Trc_Eduscode = Current.Session("UserCode").ToString
        disbillDto.Trn_Orasid = tblSession.Rows(0).Item("SID").ToString
        disbillDto.Trc_Oraserial = tblSession.Rows(0).Item("Serial#").ToString
        disbillDto.IP_NO = hidipno.Value
        objdisbil.InsertBlockDischargeBill(disbillDto, mode)
    End Sub
    ''' <summary>
    ''' Shared, so it runs without a page instance or its controls. It builds its own business
    ''' object and GenFunction, and reads the client IP from the current request context. It reads
    ''' the "Ipno", "Slno" and "Mode" keys, and a missing key raises an exception. The result map
    ''' always holds a single "success" entry of "1" or "0".
    ''' </summary>
    <WebMethod()> _
    Public Shared Function ReleaseLock(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim objDischargeBillBLL As New IpDischargeBillBLL
        Dim resData_map As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Dim resultout As Boolean = False

        Dim _genfun As New GenFunction
        Dim objdisbill As New DischargebillDto
        objdisbill.IP_NO = paramData("Ipno").ToString
        objdisbill.DMC_SLNO = paramData("Slno").ToString
        objdisbill.Trc_Machine = _genfun.GetClientIPAddress
        ' And binds tighter than Or here. The release is attempted when an IP number is given, or
        ' when a bill serial is given with mode "E". Otherwise nothing is called and success is
        ' still reported as "1".
        If objdisbill.DMC_SLNO <> "" And paramData("Mode") = "E" Or objdisbill.IP_NO <> "" Then

            resultout = objDischargeBillBLL.ReleaseLock(objdisbill, paramData("Mode").ToString)
            If resultout = True Then
                resData_map.Add("success", "1")
            Else

                resData_map.Add("success", "0")
            End If
        Else
            resData_map.Add("success", "1")


        End If
        Return resData_map

    End Function
End Class
