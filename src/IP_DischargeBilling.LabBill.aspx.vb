' Handles the lab bill dialog of the discharge billing page. One button loads the admission's lab
' bills into an upper repeater with column totals, and loads the last bill's item lines into a
' lower repeater; another button rebinds the lower repeater for a chosen bill. The lower
' repeater's commands copy a line into its footer editor (EditItem) and write the footer back
' (AddRow), which renumbers the lines and pushes new totals into the matching upper row and the
' upper totals. Hidden fields carry the selected bill, the selected line and the edit flag between
' postbacks, so EditItem must run before AddRow for a line to be replaced rather than appended.
Imports System.Data
Imports System.Web
Imports Cylaza.Mediware.CAS.Domain
Imports System.Reflection.MethodBase
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Public Class IP_DischargeBilling
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Registers a client script on the page. The key joins the current time to the second with a
    ''' value from Rnd. The script manager registers a given type and key only once, so two calls in
    ''' the same second with a plain timestamp would share a key and the second script would be
    ''' dropped.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        Try
            ' With addScriptTag the script is wrapped in a jQuery ready handler, so it runs after
            ' the page's elements exist.
            If addScriptTag Then
                Script = "$(document).ready(function() {   " & Script & "});"
            End If
            ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
        Catch ex As Exception
            ' Failures are written to the log with the method name and requested URL and are not
            ' rethrown, so the caller carries on as if the script had been registered.
            _genFun.AddToLogFile("Method : " & GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the lab bills of the admission in hidipno up to the date in hdUpToDate. The upper
    ''' query is keyed by the discharge serial of the first lab row, and the lower grid shows the
    ''' lines of the last upper row. dt, DmcSlNo and LabDt are not declared here, so they are page
    ''' members that this handler overwrites.
    ''' </summary>
    Protected Sub btLabBill_Click(sender As Object, e As EventArgs) Handles btLabBill.Click
        Try
            Dim asignby As String
            asignby = ""
            Dim asignname As String
            asignname = ""
            Dim names As String
            names = ""
            Dim striptype As String
            striptype = ""
            Dim schemetype As String
            schemetype = ""
            Dim SchemeAlType As String
            SchemeAlType = ""
            Dim patpayable As Double
            patpayable = 0
            Dim owndrugtot As Double
            owndrugtot = 0
            Dim copaytot As Double
            copaytot = 0
            Dim companytot As Double
            companytot = 0
            Dim doctortot As Double
            doctortot = 0
            Dim credittot As Double
            credittot = 0
            Dim referrername As String
            referrername = ""
            Dim UpToDate As DateTime
            Dim BmcSlno As String
            ' hdUpToDate is written by the patient load handler in the same "dd/MM/yyyy hh:mm:ss
            ' tt" form, so this parse format has to stay in step with it.
            _genFun.ConvertToDate(hdUpToDate.Value, UpToDate, "dd/MM/yyyy hh:mm:ss tt")
            dt = _billEditBll.GetBillEditLabData(hidipno.Value, UpToDate, "")
            If dt.Rows.Count > 0 Then
                ' The discharge serial is read from the first row only, and it keys the query that
                ' fills the upper grid.
                DmcSlNo = dt.Rows(0)("dmc_slno").ToString
                LabDt = _billEditBll.GetBillEditLabTopData(hidipno.Value, DmcSlNo)
                Dim BmNo As DataTable = dt.DefaultView().ToTable(True, "BM_NO")
                rptLabBills.DataSource = LabDt
                rptLabBills.DataBind()
                Dim totBmgrAmt As String = LabDt.Compute("sum(BMN_GROAMT)", "")
                ' The seven total labels are found under the first control of the upper repeater,
                ' the same place the AddRow command later writes its recomputed totals. Compute
                ' sums a column over all rows; for example, three bills with gross 100, 200 and 50
                ' show 350.
                With rptLabBills.Controls(0).Controls(0)
                    CType(.FindControl("FootGrAmt"), Label).Text = LabDt.Compute("sum(BMN_GROAMT)", "")

                    CType(.FindControl("FootrDiscount"), Label).Text = LabDt.Compute("sum(BMN_DISAMT)", "")

                    CType(.FindControl("FootrRefund"), Label).Text = LabDt.Compute("sum(BMN_REFUND)", "")

                    CType(.FindControl("FootrNetAmnt"), Label).Text = LabDt.Compute("sum(BMN_NETAMT)", "")

                    CType(.FindControl("FootrCoPay"), Label).Text = LabDt.Compute("sum(RPN_TOTCOPAYMENT)", "")

                    CType(.FindControl("FootrPatientPay"), Label).Text = LabDt.Compute("sum(RPN_PTPAYABLE)", "")

                    CType(.FindControl("FootrCredit"), Label).Text = LabDt.Compute("sum(BMN_CREDIT)", "")
                End With
                ' The lower grid shows the lines of the last bill in the upper grid. Reading
                ' Rows.Count - 1 requires LabDt to hold at least one row; an empty result raises
                ' an exception that the Catch logs.
                BmcSlno = LabDt.Rows(LabDt.Rows.Count - 1)("BMC_SLNO").ToString
                dt = _billEditBll.GetBillEditLabDetlData(BmcSlno)
                rptLabBillBottom.DataSource = dt
                rptLabBillBottom.DataBind()
                ' The dialog opens only when bills exist; otherwise a warning is shown. Both paths
                ' then run the pagination and height scripts.
                _genFun.RunScript(Me, "$('#labdialog').dialog('open');", False)
            Else
                _genFun.RunScript(Me, "ShowError('Warning','No bills found');", False)
            End If
            _genFun.RunScript(Me, "setPageNation1();", False)
            _genFun.RunScript(Me, "adjheight();", False)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the lower grid to the bill serial in hdBmcSlNo. The upper grid and its totals are
    ''' left as they are.
    ''' </summary>
    Protected Sub btLabBillDetl_Click(sender As Object, e As EventArgs) Handles btLabBillDetl.Click
        Try
            Dim dt As DataTable = New DataTable
            dt = _billEditBll.GetBillEditLabDetlData(hdBmcSlNo.Value)
            rptLabBillBottom.DataSource = dt
            rptLabBillBottom.DataBind()
            _genFun.RunScript(Me, "setPageNation1();", False)
            _genFun.RunScript(Me, "adjheight();", False)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Handles the lower grid's commands. EditItem copies a line into the footer editors and
    ''' records which line and which bill are selected. AddRow rebuilds the lines from each item's
    ''' hidden inputs plus the footer, either replacing the selected line or appending a new one. It
    ''' then recalculates the selected bill's row and the totals of the upper grid. Any other
    ''' command name only reruns the scripts at the end.
    ''' </summary>
    Protected Sub rptLabBillBottom_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles rptLabBillBottom.ItemCommand
        Try
            Dim dt As New DataTable
            Dim dr As DataRow
            Dim Slno, SerialNo, foot, i As Integer
            Dim totAmount, totDisAmount, totNetAmount, preCopay As Double
            Dim totBmnDisAmnt, totBmnNetAmount, totBmnCopay, totCopay, totPtPayable, totCredit As Double
            Dim totRefund As Double
            Dim reduction As Double
            SerialNo = 0
            foot = 0
            Slno = 0
            totAmount = 0
            totDisAmount = 0
            totNetAmount = 0
            preCopay = 0
            totRefund = 0
            totCopay = 0
            totPtPayable = 0
            totCredit = 0

            ' Columns default to text. The three amount columns are switched to Double before any
            ' row exists, so the sums computed after the rebuild add numbers rather than failing
            ' on text columns.
            dt.Columns.Add("Slno")
            dt.Columns.Add("bmc_slno")
            dt.Columns.Add("pdc_desc")
            dt.Columns.Add("pdn_qty")
            dt.Columns.Add("pdn_rate")
            dt.Columns.Add("BMN_DISPER")
            dt.Columns.Add("bmn_disamt")
            dt.Columns.Add("BMN_NETAMT")
            dt.Columns.Add("RPN_COPAYMENTPER")
            dt.Columns.Add("RPN_COPAYMENT")
            dt.Columns.Add("rpc_scheme")
            dt.Columns.Add("ou_code")
            dt.Columns.Add("cn_code")

            dt.Columns("bmn_disamt").DataType = GetType(System.Double)
            dt.Columns("BMN_NETAMT").DataType = GetType(System.Double)
            dt.Columns("RPN_COPAYMENT").DataType = GetType(System.Double)

            If e.CommandName = "AddRow" Then
                With rptLabBillBottom
                    For i = 0 To (rptLabBillBottom.Items.Count - 1)
                        dr = dt.NewRow
                        SerialNo = SerialNo + 1
                        dr("Slno") = SerialNo
                        dr("bmc_slno") = CType(.Items(i).FindControl("hidBmcSlNo"), HtmlInputHidden).Value
                        dr("pdc_desc") = CType(.Items(i).FindControl("hidPdcDesc"), HtmlInputHidden).Value
                        dr("pdn_qty") = CType(.Items(i).FindControl("hidPdnQty"), HtmlInputHidden).Value
                        dr("pdn_rate") = CType(.Items(i).FindControl("hidPdnRate"), HtmlInputHidden).Value
                        dr("BMN_DISPER") = CType(.Items(i).FindControl("hidBmnDisper"), HtmlInputHidden).Value
                        ' Val reads a blank or non-numeric discount as 0, which the Double column
                        ' accepts.
                        dr("bmn_disamt") = Convert.ToDouble(Val(CType(.Items(i).FindControl("hidDisAmnt"), HtmlInputHidden).Value.Trim))
                        dr("BMN_NETAMT") = CType(.Items(i).FindControl("hidNetAmnt"), HtmlInputHidden).Value
                        dr("RPN_COPAYMENTPER") = CType(.Items(i).FindControl("hidCoPaymentPer"), HtmlInputHidden).Value
                        dr("RPN_COPAYMENT") = CType(.Items(i).FindControl("hidCoPayment"), HtmlInputHidden).Value
                        dr("rpc_scheme") = CType(.Items(i).FindControl("hidScheme"), HtmlInputHidden).Value
                        If SerialNo <> CDbl(hdSelectedSlNo.Value) Then
                            If CType(.Items(i).FindControl("hidScheme"), HtmlInputHidden).Value = "Y" Then
                                preCopay += Convert.ToDouble(CType(.Items(i).FindControl("hidCoPayment"), HtmlInputHidden).Value)
                            ElseIf CType(.Items(i).FindControl("hidScheme"), HtmlInputHidden).Value = "N" Then
                                preCopay += Convert.ToDouble(CType(.Items(i).FindControl("hidNetAmnt"), HtmlInputHidden).Value)
                            End If
                        End If
                        dt.Rows.Add(dr)
                    Next
                End With
                With rptLabBillBottom.Controls(rptLabBillBottom.Controls.Count - 1).Controls(0)
                    dr = dt.NewRow
                    SerialNo = SerialNo + 1
                    ' In edit mode ("E") with the footer's serial found among the lines, dr
                    ' becomes that existing line and the footer values overwrite it in place; foot
                    ' = 1 keeps it from being added a second time. Otherwise the footer becomes a
                    ' new line numbered one past the last.
                    If Not (dt.Select("Slno='" & CType(.FindControl("hidFootSlNo"), HtmlInputHidden).Value & "'").Count = 0) And HidRptLabBottomEdit.Value = "E" Then
                        dr = dt.Select("Slno='" & CType(.FindControl("hidFootSlNo"), HtmlInputHidden).Value & "'").FirstOrDefault()
                        foot = 1
                    Else
                        dr("Slno") = SerialNo
                    End If
                    dr("bmc_slno") = CType(.FindControl("hidFootBmcSlno"), HtmlInputHidden).Value
                    dr("pdc_desc") = CType(.FindControl("lblFooterDesc"), Label).Text
                    dr("pdn_qty") = CType(.FindControl("txtFooterQty"), TextBox).Text
                    dr("pdn_rate") = CType(.FindControl("txtFooterRate"), TextBox).Text
                    dr("BMN_DISPER") = CType(.FindControl("txtFooterDis"), TextBox).Text
                    dr("bmn_disamt") = Convert.ToDouble(Val(CType(.FindControl("txtFooterDisAmnt"), TextBox).Text.Trim))
                    dr("BMN_NETAMT") = CType(.FindControl("txtFooterAmount"), TextBox).Text
                    dr("RPN_COPAYMENTPER") = CType(.FindControl("txtFooterCoPercent"), TextBox).Text
                    dr("RPN_COPAYMENT") = CType(.FindControl("txtFooterCoPaymnt"), TextBox).Text
                    dr("rpc_scheme") = CType(.FindControl("HidFooterScheme"), HtmlInputHidden).Value
                    If Not foot = 1 Then
                        dt.Rows.Add(dr)
                    End If

                    dt.AcceptChanges()
                    ' The footer's share is added by the same scheme rule, so preCopay ends as the
                    ' patient share of the whole bill.
                    If CType(.FindControl("HidFooterScheme"), HtmlInputHidden).Value = "Y" Then
                        preCopay += Convert.ToDouble(CType(.FindControl("txtFooterCoPaymnt"), TextBox).Text)
                    ElseIf CType(.FindControl("HidFooterScheme"), HtmlInputHidden).Value = "N" Then
                        preCopay += Convert.ToDouble(CType(.FindControl("txtFooterAmount"), TextBox).Text)
                    End If
                End With
                totBmnDisAmnt = 0
                totBmnNetAmount = 0
                totBmnCopay = 0
                ' These sums cover every line, including the footer line, and become the selected
                ' bill's discount, net and co-payment.
                totBmnDisAmnt = dt.Compute("sum(bmn_disamt)", "")
                totBmnNetAmount = dt.Compute("sum(BMN_NETAMT)", "")
                totBmnCopay = dt.Compute("sum(RPN_COPAYMENT)", "")
                ' Only the upper row whose bill serial matches hdSelectdBmcSlno receives the new
                ' values. Its patient payable is preCopay and its credit is net minus preCopay;
                ' for example, net 500 and preCopay 170 give credit 330. The row is updated before
                ' its labels are read into the running totals, so the upper totals include the new
                ' figures.
                With rptLabBills
                    For i = 0 To (rptLabBills.Items.Count - 1)
                        If CType(.Items(i).FindControl("hdLabBmcSlno"), HtmlInputHidden).Value = hdSelectdBmcSlno.Value Then
                            CType(.Items(i).FindControl("lbDisAmnt"), Label).Text = totBmnDisAmnt
                            CType(.Items(i).FindControl("lbNetAmnt"), Label).Text = totBmnNetAmount
                            CType(.Items(i).FindControl("lbTotCopayment"), Label).Text = totBmnCopay
                            CType(.Items(i).FindControl("lbPtPayable"), Label).Text = preCopay
                            reduction = totBmnNetAmount - preCopay
                            CType(.Items(i).FindControl("lbCredit"), Label).Text = reduction
                        End If
                        totAmount += Convert.ToDouble(CType(.Items(i).FindControl("lbGroAmnt"), Label).Text)
                        totDisAmount += Convert.ToDouble((CType(.Items(i).FindControl("lbDisAmnt"), Label).Text))
                        totRefund += Convert.ToDouble((CType(.Items(i).FindControl("lbRefund"), Label).Text))
                        totNetAmount += Convert.ToDouble(CType(.Items(i).FindControl("lbNetAmnt"), Label).Text)
                        totCopay += Convert.ToDouble(CType(.Items(i).FindControl("lbTotCopayment"), Label).Text)
                        totPtPayable += Convert.ToDouble(CType(.Items(i).FindControl("lbPtPayable"), Label).Text)
                        totCredit += Convert.ToDouble(CType(.Items(i).FindControl("lbCredit"), Label).Text)
                    Next
                End With
                ' The upper totals go back into the labels that btLabBill_Click filled.
                CType(rptLabBills.Controls(0).Controls(0).FindControl("FootGrAmt"), Label).Text = totAmount
                CType(rptLabBills.Controls(0).Controls(0).FindControl("FootrDiscount"), Label).Text = totDisAmount
                CType(rptLabBills.Controls(0).Controls(0).FindControl("FootrRefund"), Label).Text = totRefund
                CType(rptLabBills.Controls(0).Controls(0).FindControl("FootrNetAmnt"), Label).Text = totNetAmount
                CType(rptLabBills.Controls(0).Controls(0).FindControl("FootrCoPay"), Label).Text = totCopay
                CType(rptLabBills.Controls(0).Controls(0).FindControl("FootrPatientPay"), Label).Text = totPtPayable
                CType(rptLabBills.Controls(0).Controls(0).FindControl("FootrCredit"), Label).Text = totCredit
                rptLabBillBottom.DataSource = dt
                rptLabBillBottom.DataBind()
                ' Clearing the edit flag makes the next AddRow append instead of replace. The save
                ' button is shown once a line has been written.
                HidRptLabBottomEdit.Value = " "
                btnLabSave.Visible = True
            End If
            ' EditItem copies the line whose HidSlNo equals the command argument into the footer
            ' editors.
            If e.CommandName = "EditItem" Then
                HidRptLabBottomEdit.Value = "E"
                With rptLabBillBottom
                    For i = 0 To (rptLabBillBottom.Items.Count - 1)
                        If e.CommandArgument = CType(.Items(i).FindControl("HidSlNo"), HtmlInputHidden).Value Then
                            With rptLabBillBottom.Controls(rptLabBillBottom.Controls.Count - 1).Controls(0)
                                CType(.FindControl("hidFootSlNo"), HtmlInputHidden).Value = CType(rptLabBillBottom.Items(i).FindControl("HidSlNo"), HtmlInputHidden).Value
                                CType(.FindControl("hidFootBmcSlno"), HtmlInputHidden).Value = CType(rptLabBillBottom.Items(i).FindControl("hidBmcSlNo"), HtmlInputHidden).Value
                                CType(.FindControl("lblFooterDesc"), Label).Text = CType(rptLabBillBottom.Items(i).FindControl("hidPdcDesc"), HtmlInputHidden).Value
                                CType(.FindControl("txtFooterQty"), TextBox).Text = CType(rptLabBillBottom.Items(i).FindControl("hidPdnQty"), HtmlInputHidden).Value
                                CType(.FindControl("txtFooterRate"), TextBox).Text = CType(rptLabBillBottom.Items(i).FindControl("hidPdnRate"), HtmlInputHidden).Value
                                CType(.FindControl("txtFooterDis"), TextBox).Text = CType(rptLabBillBottom.Items(i).FindControl("hidBmnDisper"), HtmlInputHidden).Value
                                CType(.FindControl("txtFooterDisAmnt"), TextBox).Text = CType(rptLabBillBottom.Items(i).FindControl("hidDisAmnt"), HtmlInputHidden).Value
                                CType(.FindControl("txtFooterAmount"), TextBox).Text = CType(rptLabBillBottom.Items(i).FindControl("hidNetAmnt"), HtmlInputHidden).Value
                                ' The co-pay percent box is editable only when the line already
                                ' has a percent above 0.
                                If Convert.ToDouble(CType(rptLabBillBottom.Items(i).FindControl("hidCoPaymentPer"), HtmlInputHidden).Value) > 0 Then
                                    CType(.FindControl("txtFooterCoPercent"), TextBox).Enabled = True
                                Else
                                    CType(.FindControl("txtFooterCoPercent"), TextBox).Enabled = False
                                End If
                                CType(.FindControl("txtFooterCoPercent"), TextBox).Text = CType(rptLabBillBottom.Items(i).FindControl("hidCoPaymentPer"), HtmlInputHidden).Value
                                CType(.FindControl("txtFooterCoPaymnt"), TextBox).Text = CType(rptLabBillBottom.Items(i).FindControl("hidCoPayment"), HtmlInputHidden).Value
                                ' Only "N" clears the scheme box. Any other value, including an
                                ' empty one, ticks it and stores "Y".
                                If CType(rptLabBillBottom.Items(i).FindControl("hidScheme"), HtmlInputHidden).Value = "N" Then
                                    CType(.FindControl("cbFooterScheme"), CheckBox).Checked = False
                                    CType(.FindControl("HidFooterScheme"), HtmlInputHidden).Value = "N"
                                Else
                                    CType(.FindControl("cbFooterScheme"), CheckBox).Checked = True
                                    CType(.FindControl("HidFooterScheme"), HtmlInputHidden).Value = "Y"
                                End If

                                ' AddRow reads these two values: the line serial keeps the old
                                ' line out of preCopay, and the bill serial picks the upper row to
                                ' update.
                                hdSelectdBmcSlno.Value = CType(rptLabBillBottom.Items(i).FindControl("hidBmcSlNo"), HtmlInputHidden).Value
                                hdSelectedSlNo.Value = CType(rptLabBillBottom.Items(i).FindControl("HidSlNo"), HtmlInputHidden).Value
                            End With
                        End If
                    Next
                End With

            End If

            _genFun.RunScript(Me, "setPageNation1();", False)
            _genFun.RunScript(Me, "adjheight();", False)


        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the footer's discount, net and co-payment from its quantity, rate, discount
    ''' percent and co-pay percent. For example, quantity 2 at rate 150 with 10% gives discount 30
    ''' and net 270.
    ''' </summary>
    Protected Sub btLabBottomRate_Click(sender As Object, e As EventArgs) Handles btLabBottomRate.Click
        Try
            Dim patCopy, bmnNetAmnt, bmnDisAmnt, disAmnt, bmnQty, bmnRate, bmnDiscnt, coperPercnt As Double
            coperPercnt = 0
            bmnDiscnt = 0
            bmnRate = 0
            bmnQty = 0
            bmnNetAmnt = 0
            bmnDisAmnt = 0
            disAmnt = 0
            patCopy = 0
            Dim schemetype As String
            schemetype = ""
            With rptLabBillBottom.Controls(rptLabBillBottom.Controls.Count - 1).Controls(0)
                bmnQty = CType(.FindControl("txtFooterQty"), TextBox).Text
                bmnRate = CType(.FindControl("txtFooterRate"), TextBox).Text
                bmnDiscnt = CType(.FindControl("txtFooterDis"), TextBox).Text
                bmnDisAmnt = CType(.FindControl("txtFooterDisAmnt"), TextBox).Text
                coperPercnt = CType(.FindControl("txtFooterCoPercent"), TextBox).Text
                bmnDisAmnt = bmnRate * bmnQty * bmnDiscnt / 100
                bmnNetAmnt = (bmnRate * bmnQty) - bmnDisAmnt
                disAmnt = bmnRate * bmnQty
                ' A co-pay percent of 0 leaves the co-payment at 0. Otherwise the patient's
                ' insurance setting picks the base: "N" takes the percent of net and "G" takes it
                ' of rate times quantity. With 20%, the example above gives 54 under "N" and 60
                ' under "G"; any other setting leaves 0.
                If coperPercnt > 0 Then
                    schemetype = _billEditBll.GetBillEditInsuraceCopay(txtPatientID.Value)
                    If schemetype = "N" Then
                        patCopy = (bmnNetAmnt * coperPercnt) / 100
                    ElseIf schemetype = "G" Then
                        patCopy = (disAmnt * coperPercnt) / 100
                    End If
                End If
                CType(.FindControl("txtFooterDisAmnt"), TextBox).Text = bmnDisAmnt
                CType(.FindControl("txtFooterAmount"), TextBox).Text = bmnNetAmnt
                CType(.FindControl("txtFooterCoPaymnt"), TextBox).Text = patCopy
            End With
            _genFun.RunScript(Me, "adjheight();", False)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
