<%@ Page Language="VB" MasterPageFile="~/Site.master" AutoEventWireup="false" CodeFile="~/IP/DischargeBilling.aspx.vb"
    Inherits="IP_DischargeBilling" EnableEventValidation="false" Culture="auto" meta:resourcekey="PageResource1"
    UICulture="auto" %>

<%@ Register Src="~/Controls/PatientSearch.ascx" TagName="PatientSearch" TagPrefix="PS" %>
<%@ Register Src="~/Controls/ListSearch.ascx" TagName="ListSearch" TagPrefix="LS" %>
<%@ Register Src="~/Controls/DateSelector.ascx" TagName="DateSelector" TagPrefix="DS" %>
<%@ Register Src="~/Controls/ServiceSearch.ascx" TagName="ServiceSearch" TagPrefix="SS" %>
<%@ Register Src="~/Controls/FaceSheet.ascx" TagName="FaceSheet" TagPrefix="FS" %>
<%@ Register Src="~/Controls/Navigator.ascx" TagName="Navigator" TagPrefix="NV" %>
<%@ Register Src="~/Controls/StaticMessages.ascx" TagName="StaticMessages" TagPrefix="uc1" %>
<%@ Register TagPrefix="rsweb" Namespace="Microsoft.Reporting.WebForms" Assembly="Microsoft.ReportViewer.WebForms, Version=11.0.0.0, Culture=neutral, PublicKeyToken=89845DCD8080CC91" %>
<asp:Content ID="Content" ContentPlaceHolderID="ContentPlaceHolder" runat="Server">

    <link href="../style/PatientSearch.css?v=<%=ResolveClientUrl(ViewState("StaticFileVersion"))%>" rel="stylesheet"
        type="text/css" />
    <link href="../style/ServiceSearch.css?v=<%=ResolveClientUrl(ViewState("StaticFileVersion"))%>" rel="stylesheet"
        type="text/css" />
    <link href="../style/modalpopup.css?v=<%=ResolveClientUrl(ViewState("StaticFileVersion"))%>" rel="stylesheet"
        type="text/css" />
    <link href="../style/PreAuth.css?v=<%=ResolveClientUrl(ViewState("StaticFileVersion"))%>" rel="stylesheet"
        type="text/css" />
    <link href="../Style/Discharge.css?v=<%=ResolveClientUrl(ViewState("StaticFileVersion"))%>" rel="stylesheet"
        type="text/css" />
    <link href="../Style/DischargeBilling.css?v=<%=ResolveClientUrl(ViewState("StaticFileVersion"))%>" rel="stylesheet" type="text/css" />

    <script src="../js/ipdischargeservice.js?v=<%=ResolveClientUrl(ViewState("StaticFileVersion"))%>" type="text/javascript"></script>

    <link href="../Style/QuotationBillingES.css?v=<%=ResolveClientUrl(ViewState("StaticFileVersion"))%>" rel="stylesheet"
        type="text/css" />

    <script type="text/javascript" language="javascript">
    </script>

    <script type="text/javascript" language="javascript">
        
    </script>

    <div class="SearchHide">
        <Script language="javascript">
            function Hide() {
                document.getElementById('Bill').innerHTML = "";
            }

            function ChangeAlert() {
                if (document.getElementById("rbnmultiSearch").checked == 1) {
                    popupsearch();
                }
                else {

                    if (document.getElementById('<%=rbnSInvSearch.ClientID%>') != null) {
                        if (document.getElementById('<%=rbnSInvSearch.ClientID%>').checked == 1) {

                            popupsearch();
                        }

                    }
                    if (document.getElementById('<%=RbnSCNSearch.ClientID%>') != null) {
                        if (document.getElementById('<%=RbnSCNSearch.ClientID%>').checked == 1)
                            if (document.getElementById('<%=RbnSCNSearch.ClientID%>').disabled == false) {
                                popupsearch();
                            }
                    }
                }
            }
         
        </Script>
        <PS:PatientSearch ID="UcPatientSearch" runat="server" />
    </div>
    <asp:HiddenField ID="hid_menumode" Value="0" runat="server" />
    <div class="divcontent">
        <div id="divtotalPage">
            <asp:HiddenField runat="server" ID="hid_DefaultOU" Value="0" />
            
         
            <asp:HiddenField runat="server" ID="hid_PrintFormat" Value="" />
            <asp:HiddenField runat="server" ID="HidModuleName" Value="DischargeBilling.aspx" />
            <asp:HiddenField runat="server" ID="Hidnmscheme" Value="N" />
            <asp:HiddenField runat="server" ID="HidHdcbilling" Value="0" />
            <asp:HiddenField ID="hidTaxenabled" runat="server" />
            <asp:HiddenField ID="hidWebmailurl" runat="server" />
            <asp:HiddenField runat="server" ID="hidSchemeDetails_BillingOnInsurance" Value="" />

            <div id="divSearch" style="display:none">
                <div>
                    <span id="span6" class="DateSelectorSpnTagWrap" style="display: inline">
                        <asp:RadioButton ID="rbnmultiSearch" runat="server" meta:resourcekey="rbnmultiSearchResource1" />
                        <label meta:resourcekey="rbnmultiSearchResource1">
                            <asp:Literal runat="server" meta:resourcekey="AdResource1" Text="Discharge"></asp:Literal>
                        </label>
                    </span>&nbsp;

                       
                    <asp:RadioButton ID="rbnSInvSearch" runat="server" meta:resourcekey="rbnSInvSearchResource1" />
                    <label meta:resourcekey="rbnSInvSearchResource1">
                        <asp:Literal runat="server" meta:resourcekey="AdResource2" Text="Invoice"></asp:Literal>
                    </label>&nbsp;
                   
                    <asp:RadioButton ID="RbnSCNSearch" runat="server" meta:resourcekey="RbnSCNSearchResource1" />
                    <label meta:resourcekey="RbnSCNSearchResource1">
                        <asp:Literal runat="server" meta:resourcekey="AdResource3" Text="Credit Note"></asp:Literal>
                    </label>
                    </div>
                       
                </div>
             


          <div class="ShowHide">
                <LS:ListSearch ID="UcListSearch" runat="server" />

                <SS:ServiceSearch ID="UcServiceSearch" runat="server" />
                <FS:FaceSheet ID="UcFaceSheet" runat="server" />
             

                <div class="Clear">
                </div>

                <asp:HiddenField ID="hid_BillingPatient_NMDR" runat="server" Value="0" />
                <asp:HiddenField ID="hid_BillingPatient_Newborn" runat="server" Value="0" />
                <asp:HiddenField ID="hid_Mode" runat="server" Value="Edit" />

            </div>
            <div class="Clear">
            </div>
            <div id="div32">
                <div id="divbillAdvance" style="margin-left: 15px;">
                    <div id="DischargeBillBasic" style="float: left; width: 30%;">
                        <table width="100%" class="GridHeader">
                            <tbody>
                                <tr>
                                    <td>
                                        <asp:Literal ID="Literal3" runat="server" meta:resourcekey="Literal3Resource1"></asp:Literal>
                                    </td>
                                </tr>
                            </tbody>
                        </table>
                    </div>
                </div>
                <div class="Clear">
                </div>
                <div id="MIMBillTabNew" class="vertical-menu" style="font-size:34px;margin-left: 15px;">
                    <asp:LinkButton meta:resourcekey="LnkBsummResource1" Enabled="true" CssClass="menuitem"
                        ID="lnkBSumm" OnClick="lnkBSumm_Click" runat="server">                                    
                                    <asp:Literal ID="Literal4" runat="server" meta:resourcekey="Literal4Resource1"></asp:Literal></asp:LinkButton>
                    <asp:LinkButton meta:resourcekey="lnkdetReasResource1" CssClass="menuitem" ID="lnkdetReas"
                        runat="server" OnClick="lnkdetReas_Click">                                     
                                    <asp:Literal ID="Literal5" runat="server" meta:resourcekey="Literal5Resource1"></asp:Literal></asp:LinkButton>
                    <asp:LinkButton meta:resourcekey="lnkDetBillResource1" CssClass="menuitem" OnClick="lnkDetBill_Click"
                        ID="lnkDetBill" runat="server">                                   
                                    <asp:Literal ID="Literal6" runat="server" meta:resourcekey="Literal6Resource1"></asp:Literal></asp:LinkButton>
                    <asp:HiddenField ID="HidTabMode" runat="server" Value="Final Bill" />
                </div>
                <div id="Mimbilltabcontent">
                    <div id="divBillSummary" class="TabbedPannel" style="float: left; width: 100%; height: auto; margin-left: 15px;">
                        <asp:UpdatePanel ID="UpdatePanel1" runat="server" UpdateMode="Conditional" meta:resourcekey="UpdatePanel1Resource1">
                            <ContentTemplate>
                                           <div id="dvStaticMessages" style="display:none">
                                                 <uc1:StaticMessages runat="server" ID="UcStaticMessages" />
                                            </div>
                                <fieldset>
                                    <legend>
                                        <asp:Literal ID="Literal7" runat="server" meta:resourcekey="Literal7Resource1"></asp:Literal></legend>
                                    <table width="100%" class="CommonTable" id="tblIPConsulBottom" style="display: none;">
                                        <thead>
                                            <tr>
                                                <th style="width: 20%; text-align: left;">
                                                    <asp:Literal ID="Literal8" runat="server" meta:resourcekey="Literal8Resource1"></asp:Literal>
                                                </th>
                                            </tr>
                                        </thead>
                                    </table>
                                    <div id="IPConsultationBill_Bottom">
                                    </div>
                                    <div class="Clear">
                                    </div>
                                    <asp:UpdatePanel ID="UpdatePanel4" runat="server" meta:resourcekey="UpdatePanel3Resource1">
                                        <ContentTemplate>
                                            <div id="divProcedureBill" runat="server">
                                            </div>
                                            <div id="LabBill_Bottom">
                                                <input type="hidden" id="HidRptLabBottomEdit" runat="server" />
                                                <asp:Repeater meta:resourcekey="rptLabBillBottomResource1" ID="rptLabBillBottom"
                                                    runat="server">
                                                    <FooterTemplate>
                                <tr id="footer">
                                    <td></td>
                                    <td>
                                        <asp:Label ID="lblFooterDesc" runat="server" Text=""></asp:Label>
                                        <input type="hidden" id="hidFootSlNo" runat="server" />
                                        <input type="hidden" id="hidFootBmcSlno" runat="server" />
                                    </td>
                                    <td>
                                        
                                        <asp:TextBox ID="txtFooterQty" runat="server" disabled="true"></asp:TextBox>
                                    </td>
                                    <td style="text-align: right;">
                                        
                                        <asp:TextBox ID="txtFooterRate" runat="server" Style="text-align: right;" disabled="true"></asp:TextBox>
                                    </td>
                                    <td style="text-align: right;">
                                        <asp:TextBox ID="txtFooterDis" runat="server" Style="text-align: right;"></asp:TextBox>
                                    </td>
                                    <td style="text-align: right;">
                                        
                                        <asp:TextBox ID="txtFooterDisAmnt" runat="server" Style="text-align: right;" disabled="true"></asp:TextBox>
                                    </td>
                                    <td style="text-align: right;">
                                        
                                        <asp:TextBox ID="txtFooterAmount" runat="server" disabled="true" Style="text-align: right;"></asp:TextBox>
                                    </td>
                                    <td style="text-align: right;">
                                        
                                        <asp:TextBox ID="txtFooterCoPercent" runat="server" Style="text-align: right;"></asp:TextBox>
                                    </td>
                                    <td style="text-align: right;">
                                        
                                        <asp:TextBox ID="txtFooterCoPaymnt" runat="server" disabled="true" Style="text-align: right;"></asp:TextBox>
                                    </td>
                                    <td>
                                        <asp:CheckBox ID="cbFooterScheme" runat="server" />
                                        <input type="hidden" id="HidFooterScheme" runat="server" />
                                    </td>
                                    <td>
                                        <asp:CheckBox ID="cbFooterPackage" runat="server" />
                                    </td>
                                    <td>
                                        <asp:ImageButton ImageUrl="../Img/OK.png" Style="padding: 2px" CommandName="AddRow" TabIndex="8"
                                            CssClass="NewButton" ID="imgAdd" runat="server" ToolTip="Add Item" />
                                    </td>
                                    <td>
                                        <asp:ImageButton ImageUrl="../Img/Clear.png" Style="padding: 2px; cursor: pointer;" CommandName="ClearItem"
                                            CssClass="NewButton" ID="imgclear" runat="server" ToolTip="Clear Item" />
                                    </td>
                                </tr>
                                </table>
                                                    </FooterTemplate>
                                                </asp:Repeater>
                                            </div>
                                            <div class="Clear">
                                            </div>
                                            <div id="DivLabOpt" style="text-align: right;">
                                                <asp:Button meta:resourcekey="btnLabSaveResource1" ID="btnLabSave" class="NewButton"
                                                    Text="Save" runat="server" Style="width: 100px;" Visible="False" />                                              
                                            </div>
                                        </ContentTemplate>
                                        <Triggers>
                                            <asp:AsyncPostBackTrigger ControlID="rptLabBillBottom" EventName="ItemCommand" />
                                        </Triggers>
                                    </asp:UpdatePanel>
                                    <div id="ProcedureBill_Bottom">
                                    </div>
                                </fieldset>
                            </ContentTemplate>
                        </asp:UpdatePanel>
                    </div>
                    <div id="DivFinalBill">
                    <div id="divBEditControls">
                                            
                </div>
                    </div>
                         <div class="Clear">
                            </div>
                   
                    <div id="divBillDetReasnMim" class="TabbedPannel" style="float: left; width: 100%;
                        height: auto;">
                        <div class="Clear">
                            <br />
                        </div>

                         <div style="float:right;padding-right:4%">
                <asp:Button meta:resourcekey="btnMultiBillResource1" CssClass="NewButton" ID="btnMultiBill"
                    runat="server" Text="Display Bill" Visible="False" OnClick="btnMultiBill_Click"
                    Style="width: 100px;" />
                <br/>
                  <asp:Button meta:resourcekey="BtnShowCreditNoteResource1" CssClass="NewButton"
                                        ID="BtnShowCreditNote" runat="server" Text="Display Refund" Visible="False" OnClick="BtnShowCreditNote_Click"
                                         Style="width: 100px;" />
                <br/>
                <asp:UpdatePanel ID="UpdDBtnGo" runat="server" UpdateMode="Conditional" meta:resourcekey="UpdDBtnGoResource1">
                    <ContentTemplate>
                        <asp:Button meta:resourcekey="btnGoResource1" ID="btnGo" runat="server" Text="Go" 
                            ClientIDMode="Static" UseSubmitBehavior="false" Visible="False" OnClick="btnGo_Click"
                            Style="width: 100px;" />
                        
                    </ContentTemplate>
                </asp:UpdatePanel>
                <asp:UpdatePanel runat="server" ID="gridbill2" UpdateMode="Conditional" meta:resourcekey="gridbill2Resource1">
                    <ContentTemplate>
                        <div align="right" style="width: auto;">
                            <asp:Button meta:resourcekey="btnaddtoGridResource1" ID="btnaddtoGrid" CssClass="NewButton"
                                runat="server" Text="Prov.Discharge" OnClientClick="return Modelpopupforbilling();"
                                Width="200px" Visible="False" />
                        </div>
                    </ContentTemplate>
                </asp:UpdatePanel>
            </div>

                    </div>
                    <div class="Clear">
                    </div>

                 
                           <div>
                               <div>
                                    <asp:Label meta:resourcekey="lblSearchErrMsgResource1" ID="lblSearchErrMsg" runat="server"
                                Style="color: Red; font-family: Verdana; font-size: larger;" Font-Bold="True"></asp:Label>
                    <rsweb:ReportViewer ID="ReportViewer1" runat="server" Width="100%" Height="100%" meta:resourcekey="ReportViewer1Resource1">
                    </rsweb:ReportViewer>
                               </div>
                                <div class="Clear">
                    </div>
                    
            </div>
                </div>
               
              
                <div class="Clear">
                </div>
                   <div id="LabSavedDiv" style="visibility: hidden;">
                </div>
               
            </div>
        </div>
    </div>
    <div id="divModelforOnsurance" style="display: none;" class="Commoncontent">
        <div id="ModelMessageDiv1">
            <table width="100%">
                <tr>
                    <td>
                        <asp:Literal ID="Literal11" runat="server" meta:resourcekey="Literal11Resource1"></asp:Literal>
                    </td>
                </tr>
            </table>
        </div>
    </div>

    <div>
        <div id="EmailFeedbackModel" class="UserFeedback">
        <div id="EmailleftSection">
            <p id="EmailfeedbackStyle">
                
            </p>
        </div>

        <div id="nofullfill">
            <div id="EmailRightSection">
                <textarea id="EmailErrorText" style="width: 100%; height: 70px;" autocomplete="off" ></textarea>
            </div>
            <div class="Clear">
                <br />
            </div>
            <div id="EmailButtonsection">
                <button id="EmailErrorSend" class="Command">
                    Send
                </button>
                <button id="EmailErrorCancel" class="Command">
                    Cancel
                </button>
            </div>

        </div>
    </div>
    </div>

    <style type="text/css">
        .ddl {
            width: 150px;
        }

        .style1 {
            width: 22%;
        }

        .tableTr {
            width: 10%;
        }

        .name {
            width: 16%;
        }
    </style>

    <script type="text/javascript">
        function Billlistsearchesrslt(response) {

            $('#divBill1').dialog('close');
                     
            if (response.BlgDate == "") {
                $("[id$=billListContent]").html("<div id='BillErrorId' style='font-family: Verdana,Arial,Helvetica,sans-serif;font-size: smaller;font-weight: bold;text-align: right;color: red;'></div>").html("<div style='text-align: right; padding-left: 14px; padding-top: 6px;' class='BillErrClass'><b>" + response.BlgreasonCode + "</b></div>");
                $find("ModalPopupExtenderBill").show();

            }
            else {
                $("#hid_Billing_ID").val(response.BSNo);
                $("#hid_Billing_PTID").val(response.Ptid);
                $("#hid_Billing_Pat_Type").val(response.Ptype);
                $("#hid_Billing_Ad_No").val(response.AdNo);
                $("#hid_Billing_Pat_Type_Code").val(response.PtypeCode)
                $("#hid_Billing_Scheme").val(response.schemeCode);
                $('#hid_Billing_patientCategory').val(response.patientCategory);
                billingSchemes(response.schemeCode);
                show_tableItemsIPDischargeBilling();
                
                if (response.schemeEdit == "1" && ((BtnAddTovisit != undefined)? BtnAddTovisit.value!="Add To Visit":true)==true) {
                    $('[id$=ddlSearchType]').val("1");
                    Button_SchemeButtIPdischarBil();
                }
                PatientDischargeStatus();
            }
            IpuserRolebasedprivileges();
            
            OnLoadbilling();

            EnableApproveButton();
        }
    </script>

</asp:Content>
