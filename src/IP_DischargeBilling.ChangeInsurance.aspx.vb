' Changes a patient's insurance for inpatient discharge billing, and sets what the page shows for
' credit limits and the change panels. The shared web method ChangeIns passes five values from the
' client to IpDischargeBillBLL.ReloadProcedureInsurance and returns its True or False result.
' LoadDetails reads hidden fields and adds jQuery scripts through _genFun.RunScript that show or
' hide page sections.
Imports System
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Services
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer



Partial Class IP_DischargeBilling


    Inherits System.Web.UI.Page

#Region "Variable Declaration"

#End Region


#Region "Page Load"
    ''' <summary>
    ''' Change Insurance
    ''' </summary>
    ''' <param name="paramData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks> 

    <WebMethod()> _
    Public Shared Function ChangeIns(ByVal paramData As Dictionary(Of String, String)) As Boolean
        Dim objBS As New IpDischargeBillBLL
        Dim Blvalue As Boolean = False
        ' The keys ipno, ptno, mhcode, sccode and insslno must all be in paramData, or the
        ' Dictionary indexer throws KeyNotFoundException before the business layer is called.
        Blvalue = objBS.ReloadProcedureInsurance(paramData("ipno").ToString(), paramData("ptno").ToString(), paramData("mhcode").ToString(), paramData("sccode").ToString(), paramData("insslno").ToString())

        Return Blvalue
    End Function

    Private Sub LoadDetails()
        ' Val returns 0 for empty or non-numeric text, so a blank or zero maximum limit goes to
        ' the branch that clears and hides the credit label.
        If Val(hidMaxlimit.Value) > 0 Then
            If Val(hidActCredit.Value) > Val(hidMaxlimit.Value) Then
                lblCreditLimit.InnerText = "Credit Limit is " & New OPBillDAL().GetCurrencyNotation() & " " & FormatNumber(Val(hidMaxlimit.Value), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False) & " Exceed the limit."
                _genFun.RunScript(Me, "$('#lblCreditLimit').css('display', 'block');", False)
                _genFun.RunScript(Me, "$('#lblCreditLimit').css('color', 'red');", False)
                _genFun.RunScript(Me, "$('#lblCreditLimit').css('font-size', '14px');", False)
                ' When credit is over the limit, the claim number and approval code fields are
                ' marked Mandatory, and the approval code is made editable.
                _genFun.RunScript(Me, "$('#txtclaimno').attr('class', 'txtwrite Mandatory');$('#txtapprcode').attr('class', 'txtwrite Mandatory');$('#txtapprcode').removeAttr('readonly');", False)
            Else
                ' Remaining is the maximum minus the actual credit, so a limit of 5000 with 1200
                ' used shows Remaining 3800.
                lblCreditLimit.InnerText = "Credit Limit is " & New OPBillDAL().GetCurrencyNotation() & " " & FormatNumber(Val(hidMaxlimit.Value), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False) & " Remaining " & FormatNumber(Val(hidMaxlimit.Value) - Val(hidActCredit.Value), decimalcount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                _genFun.RunScript(Me, "$('#lblCreditLimit').css('display', 'block');", False)
                _genFun.RunScript(Me, "$('#lblCreditLimit').css('color', 'blue');", False)
                _genFun.RunScript(Me, "$('#lblCreditLimit').css('font-size', '12px');", False)
            End If


        Else
            lblCreditLimit.InnerText = ""
            _genFun.RunScript(Me, "$('#lblCreditLimit').css('display', 'none');", False)
        End If


        ' The scheme and insurance panels cannot both be shown by these checks, because this one
        ' needs a non-empty hidmode and the insurance check needs an empty one.
        If Not hidsccode.Value = "" And Not hidmode.Value = "" And hidChangeSch.Value = "Y" Then
            _genFun.RunScript(Me, "$('#divscheme').css('display','block');", False)
            _genFun.RunScript(Me, "$('#divinsurance').css('display','none');", False)
        End If

        If Not hidsccode.Value = "" And Not hidmode.Value = "" And hidCoveredAll.Value = "Y" Then
            _genFun.RunScript(Me, "$('#divCoveredAll').css('display','block');", False)
        End If

        If Not hdinsslno.Value = "" And hidmode.Value = "" And hidChangeIns.Value = "Y" Then
            _genFun.RunScript(Me, "$('#divinsurance').css('display','block');", False)
            _genFun.RunScript(Me, "$('#divscheme').css('display','none');", False)
        End If

        ' Mode E is checked last, so its hide scripts follow any show scripts added above and keep
        ' every change panel hidden.
        If hidmode.Value = "E" Then
            _genFun.RunScript(Me, "$('#divinsurance').css('display','none');", False)
            _genFun.RunScript(Me, "$('#divscheme,#divCoveredAll').css('display','none');", False)
            _genFun.RunScript(Me, "$('#divchangeroom').css('display','none');", False)
        End If

    End Sub

#End Region

End Class
