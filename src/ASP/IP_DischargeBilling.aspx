<%@ Page Language="VB" MasterPageFile="~/Physical/HospitalMaster.master" Title="Inpatient Billing"
    AutoEventWireup="false" EnableEventValidation="false" Inherits="IP_DischargeBilling"
    CodeFile="IP_DischargeBilling.aspx.vb" %>

<%@ MasterType VirtualPath="~/Physical/HospitalMaster.master" %>
<asp:Content ContentPlaceHolderID="HeaderContent" runat="server">
    <script language="javascript" type="text/javascript">
        var PageName = 'DischargeBilling';
    </script>
    <script language="javascript" type="text/javascript" src="../Include/Scripts/Jquery/SysJq.js?v=<%=Date.Now.ToString("ddmmyyyyhhMMss") %>"></script>
    <script type="text/javascript" src="../Include/Scripts/POPUP/jquery.popup.js?v=<%=Date.Now.ToString("ddmmyyyyhhMMss") %>"></script>
    <script type="text/javascript" language="javascript" src="../Include/Scripts/JqGrid/i18n/grid.locale-en.js?v=<%=Date.Now.ToString("ddmmyyyyhhMMss") %>"></script>
    <script type="text/javascript" src="../Include/Scripts/Page_Js/IP_DischargeBilling.js?v=<%=Date.Now.ToString("ddmmyyyyhhMMss") %>"></script>
    <script type="text/javascript" src="../Include/Scripts/Page_Js/LedgerTooltip.js?v=<%=Date.Now.ToString("ddmmyyyyhhMMss") %>"></script>
    <script language="javascript" type="text/javascript" src="../Include/Scripts/Common.js?v=<%=Date.Now.ToString("ddmmyyyyhhMMss") %>"></script>
    <script language="javascript" type="text/javascript" src="../Include/Scripts/MyJqGrid_DBT.js?v=<%=Date.Now.ToString("ddmmyyyyhhMMss") %>"></script>
    <script language="javascript" type="text/javascript" src="../Include/Scripts/jquery-ui-1.10.4.custom.min.js?v=<%=Date.Now.ToString("ddmmyyyyhhMMss") %>"></script>

    <script language="javascript" type="text/javascript" src="../Include/Scripts/tooltip/moin/jquery.tooltip_mins.js?v=<%=Date.Now.ToString("ddmmyyyyhhMMss") %>"></script>
    <script type="text/javascript" src="../Include/Scripts/Page_Js/DBT_Comman.js?v=<%=Date.Now.ToString("ddmmyyyyhhMMss") %>"></script>
</asp:Content>
<asp:Content ID="PageContent" ContentPlaceHolderID="PageContent" runat="server">
    <div id="Pagediv">
        <div class="srchpagedisp-ip">
            <asp:UpdatePanel runat="server" ID="UpdatePanel1">
                <ContentTemplate>
                    <div class="srchpagedispinside">
                        <table width="99%" border="0" cellspacing="0" cellpadding="0">
                            <tr>
                                <td style="width: 7%;">
                                    <label id="srchbillnoL">
                                        Billno</label>
                                </td>
                                <td style="width: 4%">
                                    :
                                </td>
                                <td>
                                    <input type="text" runat="server" class="txtwrite" id="Srchbillno" onkeypress="return NumbersOnly(event)"
                                        maxlength="6" />
                                </td>
                                <td style="width: 7%">
                                    <label id="srchfrmdateL">
                                        From</label>
                                </td>
                                <td style="width: 2%">
                                    :
                                </td>
                                <td style="width: 15%">
                                    <asp:TextBox runat="server" ID="txtfrom" Style="width: 100px;" />
                                </td>
                                <td style="width: 4%">
                                    <label id="srchtoL">
                                        To</label>
                                </td>
                                <td style="width: 2%">
                                    :
                                </td>
                                <td>
                                    <asp:TextBox runat="server" ID="txtto" Style="width: 100px;" />
                                </td>
                                <td style="width: 13%">
                                </td>
                                <td style="width: 8%">
                                </td>
                            </tr>
                            <tr>
                                <td style="width: 7%;">
                                    <label id="srchptnoL">
                                        PtNo</label>
                                </td>
                                <td style="width: 4%">
                                    :
                                </td>
                                <td>
                                    <input type="text" runat="server" class="txtwrite" id="Srchptno" />
                                </td>
                                <td style="width: 7%">
                                    <label id="srchptnameL">
                                        PtName</label>
                                </td>
                                <td style="width: 2%">
                                    :
                                </td>
                                <td colspan="4">
                                    <input type="text" runat="server" class="txtwrite" id="Srchptname" />
                                </td>
                                <td>
                                    <label id="srchinppanelL">
                                        InsurancePanel</label>
                                </td>
                                <td style="width: 1%">
                                    :
                                </td>
                                <td style="width: 13%">
                                    <select id="cmbinsr" runat="server" style="width: 99.5%">
                                    </select>
                                </td>
                                <td style="width: 8%">
                                </td>
                            </tr>
                            <tr>
                                <td>
                                    <label id="custL">
                                        Customer</label>
                                </td>
                                <td style="width: 4%">
                                    :
                                </td>
                                <td>
                                    <select id="cmbcust" runat="server" style="width: 92%">
                                    </select>
                                </td>
                                <td colspan="9">
                                    <input type="button" id="divsearchbtn" runat="server" style="width: 100px; margin-top: 0px; height: 30px; float: right;"
                                        value="Search[Alt+R]" title="Search Discharge Bill"
                                        accesskey="R" class="NewButton " />
                                    <input runat="server" type="button" class="NewButton" id="btnClear" accesskey="C"
                                        title="Click to clear" value="Clear[Alt+C]" style="height: 30px; margin-top: 0px; margin-left: 3px;" />
                                </td>
                            </tr>
                        </table>
                    </div>
                </ContentTemplate>
                <Triggers>
                    <asp:AsyncPostBackTrigger ControlID="btLabBottomRate" EventName="Click" />
                    <asp:AsyncPostBackTrigger ControlID="btLabBill" EventName="Click" />
                    <asp:AsyncPostBackTrigger ControlID="srchbtnservr" EventName="click" />
                    <asp:AsyncPostBackTrigger ControlID="srchloadbtnserver" EventName="click" />
                </Triggers>
            </asp:UpdatePanel>
        </div>
        <asp:UpdatePanel runat="server" ID="updatepanelpt" UpdateMode="Conditional" RenderMode="Inline">
            <ContentTemplate>
                <div id="Srchpatname" class="ScrollDiv">
                    <div id="Srchreportdiv" class="table1">
                        <asp:Repeater ID="RptDischargebilling" runat="server">
                            <HeaderTemplate>
                                <table width="100%" border="0" cellspacing="0" cellpadding="0" id="DischargeTable">
                                    
                            </HeaderTemplate>
                            <ItemTemplate>
                                <body>
                                    <tr class="Selectedrow" <%# iif(Container.DataItem("DMC_CANCEL").ToString = "C","style='color:Red;font-weight:bold;'","")%>>
                                        <td style="width: 8%;">
                                            <label id="srchdisdate">
                                                <%# Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "DMD_DATE", "{0:dd/MM/yyyy}"))%></label>
                                            <input type="hidden" runat="server" id="srchdisdatehidden" value="<%# Convert.ToString(System.Web.UI.DataBinder.Eval(Container.DataItem, "DMD_DATE", "{0:dd/MM/yyyy}"))%>" />
                                            <input type="hidden" runat="server" id="rpthiddmcslno" value="<%# Container.DataItem("DMC_SLNO")%>" />
                                        </td>
                                        <td style="width: 5%;">
                                            <label id="srchdisno">
                                                <%# Container.DataItem("DM_NO")%></label>
                                            <input type="hidden" runat="server" id="srchdisnohidden" value="<%# Container.DataItem("DM_NO")%>" />
                                        </td>
                                        <td style="width: 5%;">
                                            <label id="srchtype">
                                                <%# Container.DataItem("DMC_CACR")%></label>
                                        </td>
                                        <td style="width: 7%;">
                                            <label id="srchptno">
                                                <%# Container.DataItem("PT_NO")%></label>
                                            <input type="hidden" runat="server" id="rpthidptno" value="<%# Container.DataItem("PT_NO")%>" />
                                        </td>
                                        <td style="width: 7%;">
                                            <label id="Label2">
                                                <%# Container.DataItem("Ip_No")%></label>
                                        </td>
                                        <td style="width: 15%;">
                                            <label class="spnPatientName" id="srchptname">
                                                <%# Container.DataItem("PTC_PTNAME")%></label>
                                        </td>
                                        <td style="width: 10%; text-align: right;">
                                            <label id="Label3">
                                                <%#IIf(hiddecimalcount.Value = 3, String.Format("{0:f3}", Container.DataItem("Dmn_Netamt")), String.Format("{0:f2}", Container.DataItem("Dmn_Netamt")))%></label>
                                        </td>
                                        <td style="width: 10%; text-align: right;">
                                            <label id="Label4">
                                                <%#IIf(hiddecimalcount.Value = 3, String.Format("{0:f3}", Container.DataItem("Dmn_Finalptpayable")), String.Format("{0:f2}", Container.DataItem("Dmn_Finalptpayable")))%></label>
                                        </td>
                                        <td style="width: 10%; text-align: right;">
                                            <label id="Label5">
                                                <%#IIf(hiddecimalcount.Value = 3, String.Format("{0:f3}", Container.DataItem("Dmn_Finalcredit")), String.Format("{0:f2}", Container.DataItem("Dmn_Finalcredit")))%></label>
                                        </td>
                                        <td style="width: 7%; padding-left: 5px;">
                                            <label id="Label6">
                                                <%# Container.DataItem("Usc_name")%></label>
                                        </td>
                                        <td style="width: 7%; padding-left: 5px;">
                                            <label id="Label7">
                                                <%# Container.DataItem("Editusc_name")%></label>
                                        </td>
                                        <td style="width: 10%; padding-left: 5px;">
                                            <label id="srchinsr">
                                                <%# Container.DataItem("insurance")%></label>
                                            <input type="hidden" runat="server" id="hidrptcncl" value="<%#Container.DataItem("DMC_CANCEL")%>" />
                                        </td>
                                    </tr>
                                    <tr id="listrowo4">
                                        <td colspan="2">
                                        </td>
                                    </tr>
                            </ItemTemplate>
                            <FooterTemplate>
                                 
                                    </body>
                                </table>
                            </FooterTemplate>
                        </asp:Repeater>
                    </div>
                </div>
                <asp:Button ID="srchbtnservr" ForeColor="Transparent" accesskey="S" Style="font-size: 0;
                    border-color: Transparent; border: none; background-color: Transparent; width: 0;
                    height: 0;" runat="server" OnClick="btnsrch_Click" TabIndex="10" />
                <asp:Button ID="srchloadbtnserver" Style="background-color: Transparent; width: 0;
                    height: 0; border-color: Transparent; border: none;" ForeColor="Transparent"
                    runat="server" OnClick="btnsrchload_Click" TabIndex="11" />
            </ContentTemplate>
        </asp:UpdatePanel>
    </div>
</asp:Content>
