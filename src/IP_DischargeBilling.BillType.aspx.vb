' Handles the bill-type dropdown on the inpatient discharge billing page and fills the room-rent
' repeater when a bill is edited. A type change reruns advance display, advance recalculation and
' amount calculation in that order. It then sets the approval checkbox, the unsettled flag and
' whether the type list stays editable. The PreRender handler carries that enabled state into a
' disabled attribute.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.IO
Imports _Default
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core.Domain
Imports Cylaza.Mediware.CAS.Core
Imports DSEnum
Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page
    Protected Sub cmbtype_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbtype.SelectedIndexChanged
        AdvanceView()
        AdvanceRecalculation()
        CalculateAmount("C")
        ' "U", or "R" while hidAllowMultiCredit is "A", marks the bill unsettled and hides
        ' keep-advance; only the "R" case leaves send-approval enabled and checked.
        If cmbtype.SelectedValue = "U" Or (cmbtype.SelectedValue = "R" And hidAllowMultiCredit.Value = "A") Then
            If cmbtype.SelectedValue = "R" And hidAllowMultiCredit.Value = "A" Then
                chkSendApproval.Disabled = False
                chkSendApproval.Checked = True
            Else
                chkSendApproval.Visible = False
                lblSendApproval.Visible = False
                chkSendApproval.Disabled = True
                chkSendApproval.Checked = False
            End If

            hidUnsettled.Value = "Y"
            chkKeepAdvance.Visible = False
            RunScript("$('#lblForKeepAdvance').attr('style','display:none');", False)
        Else
            chkSendApproval.Visible = False
            lblSendApproval.Visible = False
            hidUnsettled.Value = ""
        End If
        ' Edit mode "E" always locks the type; "R" or "U" also locks it once hidinslno or
        ' hidsccode holds a value; otherwise it stays selectable.
        If hidmode.Value = "E" Then
            cmbtype.Enabled = False
        ElseIf (cmbtype.SelectedValue = "R" Or cmbtype.SelectedValue = "U") And (hidinslno.Value <> "" Or hidsccode.Value <> "") Then
            cmbtype.Enabled = False
        Else
            cmbtype.Enabled = True
        End If
    End Sub
    ' Mono marks a disabled list only with the class aspNetDisabled; the disabled attribute locks it in the browser.
    Protected Sub cmbtype_PreRender(ByVal sender As Object, ByVal e As EventArgs) Handles cmbtype.PreRender
        ' This runs on each render, so the attribute follows whatever Enabled value the change
        ' handler last left.
        If cmbtype.Enabled Then cmbtype.Attributes.Remove("disabled") Else cmbtype.Attributes("disabled") = "disabled"
    End Sub
    Private Sub GetRoomRentDetailsOnEdit()
        Try
            Dim ds As DataTable
            ds = objdisbil.GetRoomRentDetailsOnEdit(hddmcslnoforprint.Value)
            If ds.Rows.Count > 0 Then
                rptPtRoomSearch.Visible = True
                rptPtRoomSearch.DataSource = ds
                rptPtRoomSearch.DataBind()
                ' An empty filter sums all rows; if a column holds only nulls, the sum is DBNull
                ' and the Double conversion throws into the Catch below.
                Dim txn As Double = ds.Compute("sum(Totalnet)", "")
                Dim tax As Double = ds.Compute("sum(TotalTax)", "")
                Dim Disc As Double = ds.Compute("sum(Discount)", "")
                ' The repeater's last control is taken as the footer. With TriState.False, 0.5 at
                ' two decimals shows as .50.
                CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblnetItem"), Label).Text = FormatNumber(txn, decimalcount, , , TriState.False)
                CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblTottax"), Label).Text = FormatNumber(tax, decimalcount, , , TriState.False)
                CType(rptPtRoomSearch.Controls(rptPtRoomSearch.Controls.Count - 1).Controls(0).FindControl("lblTotDiscount"), Label).Text = FormatNumber(Disc, decimalcount, , , TriState.False)
                ' Positive tax forces include-tax on; otherwise TaxSettingCalculation runs only if
                ' the box is already checked.
                If tax > 0 Then
                    chkIncludeTax.Checked = True
                Else
                    If chkIncludeTax.Checked = True Then
                        TaxSettingCalculation()
                    End If
                End If

            End If
        Catch ex As Exception
            ' The error is logged, not rethrown, so the page continues with whatever was already
            ' bound.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub
End Class
