<%@ Page Language="VB" AutoEventWireup="false" EnableEventValidation="false" MasterPageFile="~/Site.master" CodeFile="IP_DischargeBilling.aspx.vb" Inherits="IP_DischargeBilling" %>

<%@ Register Src="~/UserControl/IPBillViews.ascx" TagPrefix="dmc" TagName="IPBilllViews" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
    <style type="text/css">
        .stickyTotal {
            position: fixed;
            bottom: 0%;
            width: 83.5%;
        }

        .stickyRevInfo {
            position: fixed;
            bottom: 0%;
            width: 70%;
        }

        .amtStyle label {
            float: right;
            font-size: 14px;
            font-weight: bold;
            padding-right: 4px;
        }

        .amtLable label {
            font-weight: bold;
            font-size: 14px;
            float: right;
            padding-left: 5px;
        }

        .icm-down-arrow {
            background: url(Images/down.png);
            height: 16px;
            width: 16px;
        }

        .icm-up-arrow {
            background: url(Images/up.png);
            height: 16px;
            width: 16px;
        }

        .pagerstyle td {
            width: 2%;
            text-align: center;
        }

        .box {
            margin-left: -10px;
        }

            .box fieldset {
                background-color: #244D81;
                border: 0;
                border-width: 1px;
                border-color: #e5e5e5;
                border-style: solid;
            }

        .truncate {
            width: 200px;
            white-space: nowrap;
            overflow: hidden;
            text-overflow: ellipsis;
        }

        .box legend {
            background-color: #244D81;
            color: #e5e5e5;
            -moz-border-radius: 4px;
            -webkit-border-radius: 4px;
            border-radius: 4px;
            border: none;
            padding: 0.3em 1em;
            margin-bottom: 10px;
            margin-left: 8px;
        }

        .box-warning fieldset {
            background-color: #244D81;
            border-color: #FCAF3E;
        }

        .box-warning legend {
            background-color: #244D81;
        }

        .ipLeftSideWrapper > p {
            margin: 0px;
        }

        textarea {
            resize: none;
            outline: none;
        }

        input[type="checkbox"] {
            width: 16px;
            height: 16px;
            text-align: center;
        }

        .table thead th {
            padding: 5px;
        }

        .table td {
            border: none;
        }

        .table tbody td {
            border-top: none;
        }

        #DgPtApprovedList tr td:nth-child(4) input {
            width: 80%;
            text-align: right;
        }
         select#ddlservicename{
            width: 7.4%;
        }
        @media only screen and (max-width: 1280px) {
            .box , .table{
                width:100% !important;
            }
            factsheet{
                 width:98% !important;
            }
             select#ddlservicename{
            width: 3.5%;
        }
         }

         @media only screen and (min-width: 1400px) {
            .box > legend {
                left: 2.3%;
                auto
            }
        }
        @media only screen and (min-width: 1920px) { .icm-down-arrow, .icm-up-arrow{ margin-left:2px; margin-bottom:4px; } }
    </style>
    <div>
        <asp:ScriptManager ID="ScriptManager1" runat="server">
            <Services>
                <asp:ServiceReference Path="~/HIS_Service.asmx" />
                <asp:ServiceReference Path="~/Diets_Service.asmx" />
                <asp:ServiceReference Path="CommonPopUpService.asmx" />
                <asp:ServiceReference Path="Pharmacy/PharmaPopupWebService.asmx" />
                <asp:ServiceReference Path="Vitals_Opt_Service.asmx" />
                <asp:ServiceReference Path="lnkWeb.asmx" />
            </Services>
        </asp:ScriptManager>
    </div>
    <div class="icm-headpnl clearfix">
        <span style="font-size: 28px; margin-left: 14px; float: left;"></span>
        <div class="text">IP Billing</div>
        <div class="icons-wrapper">
            <div class="icm-icon" title="Rule(s)" id="divDisconOPglobrefer">
                $
                <sup>
                    <asp:Label ID="lblDisconOPnofrefer" class="curr" runat="server"></asp:Label></sup>
            </div>
            <div class="icm-icon" title="Fav(s)" id="divfav">
                ★
                <sup>
                    <asp:Label ID="lblfavcount" class="curr" runat="server"></asp:Label></sup>
            </div>
            <div class="icm-icon" title="Bank" id="divreleasepaynow">
                <img src="../App_Themes/MainTheme/Images/rupee-icon.png" />
                <sup>
                    <asp:Label ID="lblreleasepaynow" class="curr" runat="server"></asp:Label></sup>
            </div>
            <div class="icm-icon" title="Boucher" id="div1">
                <img src="../App_Themes/MainTheme/Images/icon-exclaimation.png" />
                <sup>
                    <asp:Label ID="lblcriticallabel" class="curr" runat="server"></asp:Label></sup>
            </div>
        </div>
    </div>

    <div class="clearfix" cellpadding="0" cellspacing="0">
        <div class="toolbar">
            <asp:Button ID="btndendRTServices" ToolTip="Dr. Charges" runat="server" Text="DR" OnClick="btndendRTServices_Click" />
            <asp:Button ID="btnCompServices" ToolTip="Compression(Lab)" runat="server" Text="LP" OnClick="btnCompServices_Click" />
            <asp:Button ID="btnRmServices" ToolTip="Room Services" runat="server" Text="RS" OnClick="btnRmServices_Click" />
            <asp:Button ID="btnLab" ToolTip="Lab Services" Visible="false" runat="server" Text="Lab" OnClick="btnLab_Click" />
            <asp:Button ID="btnRadiology" ToolTip="Radiology Services" Visible="false" runat="server" Text="Radio" OnClick="btnRadiology_Click" />
            <asp:Button ID="btnNewCategory" ToolTip="New" runat="server" Text="New" />
            <asp:Button ID="btnPharma" ToolTip="Pharmacy" runat="server" Text="Phar" OnClick="btnPharma_Click" />
            <asp:Button ID="btnOT" ToolTip="Special Procedures" runat="server" Text="OT" OnClick="btnOT_Click" />
            <asp:Button ID="ButRegRtCode" Visible="false" ToolTip="Registration" runat="server" Text="Reg" OnClick="ButRegRtCode_Click" />
            <asp:Button ID="btnEntSave" runat="server" CssClass="fabtns" CausesValidation="False" Text="Payment Collection" OnClick="btnEntSave_Click" />
        </div>
        <div class="ipWrapper clearfix">
            <div class="ipLeftSideWrapper normal">
            </div>
            <div id="divIpBillDetailsWrapper" runat="server" style="display: none; float: right; width: 100%;">
                <div class="ipRightWrapper feesShortcutInfo clearfix">
                    <dmc:IPBilllViews ID="IPBilllViews1" runat="server" />
                    <div class="vsplitter"></div>
                    <div class="feesD">
                        <div id="divMRDInsuranceDetails" runat="server" visible="False" class="box box-warning" style="width: 100%; margin-left: 0px; overflow: auto; margin-top: 0px;">
                            <fieldset>
                            <legend style="width:auto;left: 0%; top: -35%">Insurance Material Receipt</legend>
                                <table id="tbl_MRD_Material_Receipt" runat="server" class="table" style="width: 100%">
                                    <thead>
                                        <tr>
                                            <th style="text-align: left;">Insurance
                                            </th>
                                            <th style="text-align: left;">Receipt No
                                            </th>
                                            <th style="text-align: left;"></th>
                                        </tr>
                                    </thead>
                                    <tbody>
                                    </tbody>
                                </table>
                            </fieldset>
                        </div>
                        <div id="tab" class="tabber">
                            <div class="tabbertab" title="OP Services Info">
                                    <div id="DIV. 1" style="width: 100%">
                                        <div class="feesL">
                                            <a href="#" class="ft btnBold">
                                                <asp:Label ID="lblreferemp" runat="server" Text="Discount" Visible="False"></asp:Label></a>
                                            <div id="globdocexclu" visible="false" style="width: 100%" clientidmode="Static" runat="server"></div>
                                            <a href="#" class="ft btnBold">
                                                <asp:Label ID="lblruemp" runat="server" Text="Pharmacy" Visible="False"></asp:Label></a>
                                            <div id="glopharmacollection" visible="false" runat="server" clientidmode="Static" style="width: 100%"></div>

                                            <div style="color: red; font-weight: bold; padding-left: 2px; padding-top: 5px">
                                                <asp:Label ID="lblMessage" runat="server"></asp:Label>
                                            </div>
                                            <div style="margin-bottom: 5px">
                                                <div style="float: left; width: 78%">
                                                    <asp:TextBox ID="txtsearchings" Text="--Type any word like 'Discharges' and Press F3 to Key-in Favorites--"
                                                        runat="server" Width="100%" Font-Bold="True" ForeColor="#0066FF" Font-Italic="True"></asp:TextBox>

                                                    <asp:HiddenField ID="hfinsurexist" runat="server" ClientIDMode="Static" />
                                                </div>
                                                <input type="checkbox" name="ewinsur" class="ewinsur" style="display: none" id="ewinsur" />
                                                <asp:HiddenField runat="server" ID="hfdetClsCode" />
                                                <div visible="false" id="divouterfav" style="width: 22%; float: right; margin-top: -4px;" runat="server">
                                                    <div style="display: none" id="ewinsurtxt" class="ewinsurtxt">Exclude Co-pay</div>
                                                    <select id="ddlfavourites" style="width: 100%; display: none;">
                                                        <option>Select</option>
                                                    </select>
                                                </div>
                                            </div>
                                            <div style="margin-bottom: 5px">
                                                <div>
                                                    <asp:TextBox ID="txtDisChO" ToolTip="Discharge Order" runat="server" Style="padding: 5px" Width="15%" Font-Bold="True" ForeColor="#0066FF" Font-Italic="True"
                                                        Text="--Type any word like 'Discharges' and Press F3 to Key-in Favorites--" MaxLength="11"></asp:TextBox>
                                                </div>
                                                <div>
                                                    <asp:TextBox ID="TxtDisPharmacy" Font-Bold="True" ForeColor="#0066FF" Font-Italic="True"
                                                        runat="server" Width="15%" Text="--Press F3 to Key-in Favorites--" ToolTip="Pharmacy" MaxLength="11"></asp:TextBox>
                                                </div>
                                                <div>
                                                    <asp:TextBox ID="TxtDisMisc" runat="server" Width="15%" Text="--IPMISC--" Font-Bold="True" ForeColor="#0066FF" Font-Italic="True"
                                                        ToolTip="Misc" MaxLength="11"></asp:TextBox>
                                                </div>        
                                                 <div>
                                                    <asp:TextBox ID="TxtDocCharges" runat="server" Width="15%" Text="--DR--" Font-Bold="True" ForeColor="#0066FF" Font-Italic="True"
                                                        ToolTip="DR Charges" MaxLength="11"></asp:TextBox>
                                                </div>                                
                                                <div style="width: 100%" id="treatcatlookupdiv" visible="false" clientidmode="Static" runat="server">
                                                </div>
                                            </div>
                                        </div>
                                        <div class="feefav">
                                            <div style="float: right; text-align: right;">
                                                <asp:HiddenField ID="hfopefav" Value="Y" ClientIDMode="Static" runat="server" />
                                                <asp:HiddenField runat="server" ClientIDMode="Static" ID="hfbillexit" Value="N" />
                                                <asp:HiddenField ID="hfdgopno" ClientIDMode="Static" runat="server" Value="0" />
                                                <asp:HiddenField ID="hfdisClCode" ClientIDMode="Static" runat="server" />
                                                <asp:HiddenField ID="hfdetsname" ClientIDMode="Static" runat="server" />
                                                <asp:HiddenField ID="hfOphd" ClientIDMode="Static" Value="" runat="server" />
                                                <asp:HiddenField ID="hfOpbillFavchk" ClientIDMode="Static" Value="N" runat="server" />
                                                <asp:HiddenField ID="hfemployeeview" runat="server" />
                                                <asp:HiddenField ID="isFav" Visible="false" ClientIDMode="Static" runat="server" />
                                                <asp:HiddenField ID="hdfServClCode" ClientIDMode="Static" runat="server" />
                                                <asp:HiddenField ID="hfCovered" runat="server" ClientIDMode="Static" />
                                                <asp:HiddenField ID="hflastbillflag" runat="server" ClientIDMode="Static" />
                                                <asp:HiddenField ID="hfbillmod" runat="server" ClientIDMode="Static" Value="N"/>
                                                <asp:HiddenField ID="hfIpdisflag" runat="server" />
                                                <asp:HiddenField ID="hfpost" runat="server" ClientIDMode="Static" />
                                                <asp:HiddenField ID="hfInscatlookup" runat="server" ClientIDMode="Static" />
                                                <asp:CheckBox ID="chkdisinsurcopay" Visible="false" ClientIDMode="Static" runat="server" />
                                                <asp:HiddenField ID="hfInsucatBased" runat="server" ClientIDMode="Static" />
                                            </div>
                                        </div>
                                        <div class="codeNamerigth" style="padding-bottom:25px;padding-left:6px">
                                            <label id="lbllosreason" style="float: left; display: none">
                                                (Only LOS consumption Category)
                                            </label>
                                             <asp:DropDownList ID="ddlservicename" runat="server" Width="7.4%" ClientIDMode="Static" />
                                            <label id="checkdisum" style="">
                                                Check
                                            </label>
                                            <asp:DropDownList ID="ddlchecklist" runat="server" ClientIDMode="Static" Width="100px">
                                               
                                            </asp:DropDownList>
                                            <label id="lbllosdoc" style="display: none">
                                                Approved By
                                            </label>
                                            <asp:DropDownList ID="ddllositdoc" runat="server" ClientIDMode="Static" Width="100px"
                                                Style="display: none">
                                            </asp:DropDownList>
                                            <asp:Label ID="lblCatAmt" runat="server" Text=""></asp:Label>&nbsp;&nbsp;
                                                <asp:Label ID="lblCatAmtname" runat="server" Text=""></asp:Label>
                                            <input type="text" class="" id="txtstadate" disabled style="width:7.9%;text-align:center" />
                                            <input type="text" class="" id="txtendate" disabled style="width:7%;text-align:center" />
                                            <input type="text" class="" id="txtdays" style="width:4%;text-align:center" />

                                            <asp:CheckBox ID="ChkHold" Text="Bill Hold" ClientIDMode="Static" runat="server" />
                                            <asp:CheckBox ID="ChkLosShow" Text="LOS Show" ClientIDMode="Static" runat="server" />
                                            <div style="display: none;">
                                                <asp:DropDownList ID="ddlInsTreatreferal" ClientIDMode="Static" Width="115px" runat="server">
                                                </asp:DropDownList>
                                            </div>
                                        </div>
                                    </div>

                             
                                <div id="Div2" runat="server" style="width: 100%">
                                    <div id="ipbillviews" class="feeditwrap">
                                        <div id="patientroomsearchview" style="padding-top: 20px;">
                                            <div id="divRoomRent" runat="server" style="overflow: auto; height: 50%; padding-bottom: 10px; padding: 10px; margin-top: -10px;">
                                                <asp:Repeater ID="rptPtRoomSearch" Visible="false" runat="server">
                                                    <HeaderTemplate>
                                                        <table id="tblPtRmSearch" width="100%" border="0" class="CommonTable" cellspacing="0"
                                                            cellpadding="5">
                                                            <tr>
                                                                <th style="width: 1%; display: none;"></th>
                                                                <th style="width: 5%;">
                                                                    <input type="checkbox" id="chkRoomAll" disabled="disabled" onclick="if(!this._havechanged) return false;" />
                                                                </th>
                                                                <th style="width: 7%;">ROOM
                                                                </th>
                                                                <th style="width: 7%;">Ward
                                                                </th>
                                                                <th style="width: 8%;">Bed
                                                                </th>
                                                                <th style="width: 9%;">AdmnDate
                                                                </th>
                                                                <th style="width: 20%;">Room Category
                                                                </th>
                                                                <th style="width: 9%; text-align: right;">ROOM RENT /DAY
                                                                </th>
                                                                <th style="width: 6%; text-align: right;">UOM
                                                                </th>
                                                                <th style="width: 7%; text-align: right;">DEPOSIT
                                                                </th>
                                                                <th style="width: 9%; text-align: right;">Cash Limit
                                                                </th>
                                                                <th style="width: 9%; text-align: right;">Panel
                                                                </th>
                                                                <th style="width: 6%; text-align: right;">Approval Reqd.
                                                                </th>
                                                            </tr>
                                                    </HeaderTemplate>
                                                    <ItemTemplate>
                                                        <tr id="trRoom_<%# Eval("RM_SLNO")%>" data-tmoddate="<%# Eval("SYSTEMDATE")%>">
                                                            <td style="width: 1%; display: none;"><%#Eval("BloodGroup")%></td>
                                                            <td style="width: 5%;">
                                                                <%# IIf(Eval("SCH_PAYMENT") = "Y", "<input type='checkbox' id='chkRoomSearch' name='chkRoomSearch' checked='checked'   onclick='if(!this._havechanged) return false;' />", "<input type='checkbox' id='chkRoomSearch' name='chkRoomSearch'  onclick='if(!this._havechanged) return false;' disabled=disabled />")%>

                                                            </td>
                                                            <td style="width: 7%;">
                                                                <%#Eval("PR_NAME")%>
                                                            </td>
                                                            <td style="width: 7%;">
                                                                <%#Eval("M_WARD_DESC")%>
                                                              
                                                            </td>
                                                            <td style="width: 8%;">
                                                                <%#Eval("M_BED_NAME")%>
                                                            </td>
                                                            <td style="width: 9%;">
                                                                <%#Eval("Admndate")%>
                                                            </td>
                                                            <td style="width: 20%;">
                                                                <%#Eval("RC_DESC")%>
                                                               
                                                            </td>
                                                            <td style="width: 9%; text-align: right;">
                                                                <%# IIf(String.Format("{0:N}", Eval("RC_BASERATE")) = "0.00", "<input type='hidden' dara-slno = "+Eval("BloodGroup")+"  data-roomcode = "+Eval("RC_CODE")+" data-rmcode = "+Eval("RM_code")+" data-roomrent="+Eval("RC_BASERATE")+" id='RCBaseAMt' style='width:57px; text-align:right;'  onkeypress='return NumbersOnly(event);' />", "<input type='hidden' id='RCBaseAMtfixed' data-roomcode = "+Eval("RC_CODE")+" data-roomrent = "+Eval("RC_BASERATE")+" style='width:57px; text-align:right;' value= '" + String.Format("{0:N}", Eval("RC_BASERATE")) & "'   /> ") %>
                                                                  
                                                            </td>
                                                            <td style="width: 6%; text-align: right;">
                                                                <%#Eval("RC_UOM")%>
                                                            </td>
                                                            <td style="width: 7%; text-align: right;">
                                                                <%#Eval("DEPOSIT_AMT")%>
                                                            </td>
                                                            <td style="width: 9%; text-align: right;">
                                                                <%# 
    String.Format("{0:N}", CInt(IIf(IsDBNull(Eval("RC_CASHLIMIT")), 0, 0)))
                                                                %>
                                                            </td>
                                                            <td style="width: 9%; text-align: right;">
                                                                <%# 
    String.Format("{0:N}", CInt(IIf(IsDBNull(Eval("RC_PANELLIMIT")), 0, 0)))
                                                                %>
                                                            </td>
                                                            <td id='tdAreqd_<%# Eval("RC_CODE")%>' style="width: 6%; text-align: right;">
                                                                <%# IIf(Eval("RC_AUTHREQD") = "Y", "<input type='checkbox' id='chkAreqd' name='chkAreqd'  disabled=disabled />", "<input type='checkbox' id='chkAreqd' name='chkAreqd'   disabled=disabled />")%>
                                                            </td>
                                                        </tr>
                                                    </ItemTemplate>
                                                    <FooterTemplate>
                                                        </table> 
                                     
                                    </tr>               
                                        </table>
                                    </tr>
                                    </tr>      
                                </table>
                                    <td style="width: 1%;"></td>
                                    <td id="tdBalance" runat="server" style="width: 8%; font-weight: bold; font-size: 14px;" align="right">
                                        <asp:Label ID="Label5" runat="server" Text="0.00" Style="width: 93%; text-align: right;">
                                        </asp:Label>
                                        <input type="hidden" id="hfdiscount" runat="server" />
                                    </td>
                                    <td align="right">
                                        <asp:Label ID="lblTotDiscount" runat="server" Style="width: 93%; font-weight: bold; font-size: 14px; text-align: right;"
                                            Text="0.00"></asp:Label>
                                    </td>
                                    <td id="tdTax" runat="server" align="right" style='<%# IIf(hidTaxenabled.Value = "N", "Display:none", "width: 8%;") %>'>
                                        <asp:Label ID="lblTottax" runat="server" Style="width: 93%; text-align: right; font-weight: bold; font-size: 14px;"
                                            Text="0.00"></asp:Label>
                                    </td>
                                </tr>
                                </table>
                            </FooterTemplate>
                            </asp:Repeater>
                    </div>
                                        <input type="button" id="ButRoomLoad" runat="server" style="display: none" />
                                        <input type="hidden" id="hftotRoomRent" runat="server" />
                                        <input type="text" id="txtcaldate" runat="server" readonly="readonly" placeholder="DD/MM/YYYY" maxlength="10" style="display: none" />
                                        <td style="width: 8%; font-weight: bold; font-size: 14px;">
                                            <asp:Label ID="lblTot" runat="server" Text="0.00" Style="width: 93%; text-align: right;">
                                            </asp:Label>
                                           
                                        </td>
                                    </tr>
                                    <tr>
                                        <td style="width: 1%; font-weight: bold; font-size: 14px;"></td>
                                        <td style="width: 8%; font-weight: bold; font-size: 14px;display:none">
                                                                        <asp:Label ID="lblTotRept" runat="server" Style="width: 93%; font-weight: bold; font-size: 14px; text-align: right;"
                                                                            Text="0.00"></asp:Label>
                                                                    </td>
                                                                    </tr>
                                                                    </table>
                                                        </div> 
                                                        </div>
                        </div>
                    </div>
                    </div> 
                    </div>
                    </div>
                    <input type="hidden" value="0.00" id="TRuleVal" name="TRuleVal" />
                    <div class="bottomwrapper clearfix">
                        <div class="dvdotline">
                        </div>
                        <div>
                            <asp:Button ID="ButSettlClear" runat="server" Text="Clear" CssClass="orange" /></div>
                        <div style="margin-left: 25px; margin-top: 26px; height: 32px;">
                            <asp:CheckBox ID="chkdisot" Visible="false" runat="server" />
                        </div>
                    </div>

                    <input type="checkbox" checked="checked" value="" style="display: none" class="dgfchk"
                        id="dgdishocc" name="dgdishocc" />
                    <asp:HiddenField ID="hfEditNetId" ClientIDMode="Static" runat="server" />
                    <asp:HiddenField ID="hfFavChk" ClientIDMode="Static" runat="server" />
                    <div class="bottomwrapper clearfix">
                        <div>
                            <asp:Button ID="btnEntSave1" runat="server" CssClass="save" CausesValidation="False"
                                Text="Save" OnClick="btnEntSave1_Click" Width="80px" />
                            <asp:HiddenField ID="IsApprovalCoPay" runat="server" ClientIDMode="Static" />
                        </div>
                        <div style="display: none">
                            <asp:Button ID="ButClear" runat="server" Text="Clear" CssClass="orange" OnClick="ButClear_Click" />
                        </div>
                    </div>
                    <asp:HiddenField ID="hidOPNO" runat="server" Visible="False" Value="0" />
                    <asp:HiddenField ID="hidBILLNO" runat="server" Visible="False" Value="" />
                    <asp:HiddenField ID="hidOPbillNo" runat="server" Visible="False" Value="" />
                    <asp:HiddenField ID="ResultIpBillNo" runat="server" Visible="False" Value="0" />
                    <asp:HiddenField ID="hidIPbillNo" runat="server" Visible="False" Value="0" />
                    <asp:HiddenField ID="hfCat" runat="server" Value="0" ClientIDMode="Static" Visible="False" />
                    <asp:HiddenField ID="hfuomcode" runat="server" ClientIDMode="Static" Visible="False" />
                    <asp:HiddenField ID="hfvalue" runat="server" ClientIDMode="Static" Visible="False" />
                    <asp:HiddenField ID="hidBILLNOChanged" runat="server" Visible="False" Value="" />
                    <asp:HiddenField ID="hidBILLNOtoView" runat="server" Visible="False" Value="" />
                    <asp:HiddenField ID="hidBILLNOtoLast" runat="server" Visible="False" Value="" />
                    <asp:HiddenField ID="hidOPbillNoChanged" runat="server" Visible="False" Value="" />
                    <asp:HiddenField ID="hidOPbillNoRefund" runat="server" Visible="False" Value="0" />
                    <asp:HiddenField ID="hidpaystatus" runat="server" Value="" />
                    <asp:HiddenField ID="hidopbpstatus" runat="server" Value="" />
                    <asp:HiddenField ID="hidcouponoprefund" runat="server" Value="0" />
                    <asp:HiddenField ID="checkVoidstatus" runat="server" />
                    <asp:HiddenField ID="hidOPbillNoChangedRef" runat="server" Visible="False" Value="" />
                    <asp:HiddenField ID="hidPtType" runat="server" Value="0" />
                    <asp:HiddenField ID="hidPtTypeApmt" runat="server" Value="0" />
                    <asp:HiddenField ID="hotcheck" runat="server" Value="0" />
                    <asp:HiddenField ID="hdntabFromSmart" runat="server" Value="0" />
    </div>
    <div>
        <input type="text" class="" id="txtBookingRooms" style="display: none" clientidmode="Static"
            runat="server" />
        <input type="text" class="" id="txtArrivaldate" clientidmode="Static" style="display: none"
            runat="server" />
        <input type="text" class="" id="txtDepartDate" style="display: none" clientidmode="Static"
            runat="server" />
        <asp:TextBox runat="server" ID="hfadult" Style="display: none" ClientIDMode="Static"></asp:TextBox>
        <asp:TextBox runat="server" ID="hfchild" Style="display: none" ClientIDMode="Static"></asp:TextBox>
        <asp:TextBox runat="server" ID="hfroomcount" Style="display: none" ClientIDMode="Static"></asp:TextBox>
        <asp:TextBox runat="server" ID="hfroombooktyp" Style="display: none" ClientIDMode="Static"></asp:TextBox>
        <asp:TextBox runat="server" ID="hdnresetvar" ClientIDMode="Static" Style="display: none"></asp:TextBox>
        <asp:TextBox runat="server" ID="hidUpdateCount" Style="display: none" ClientIDMode="Static"></asp:TextBox>
        <asp:HiddenField ID="IPSTAYtax" Value="0" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hiddenvalue" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hidROUNDVALUE" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="Hidden1" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="tax_percentvalue" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hotamt" runat="server" Value="0" ClientIDMode="Static" />
        <asp:HiddenField ID="hidOpcollectafterbill" Value="N" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hidBedroomtaxrefund" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hidServtaxrefund" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hidBedroomstaxrefund" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hidBillspliteitem" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hidBillToken" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hfpaystatus" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hfpayOP_IP" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hfpayPT_TYPE" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hidPostFlagToken" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hidDgBillRefreshtoken" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hidIpbbrefund" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hidMedicoPvtLtd" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hidcoverdtls" runat="server" ClientIDMode="Static" />
        <asp:HiddenField ID="hidServTaxAmountdis" runat="server" ClientIDMode="Static" />
    </div>
</asp:Content>
