' Builds the pharmacy-bills section of the discharge billing page: an UpdatePanel whose content
' template wraps a scrolling div around the rptpharm Repeater. The Repeater's header, item and
' footer templates come from compiled builder methods. Each item row is made of a leading literal,
' eleven hidden inputs and a trailing data-bound literal whose cells are filled from the row's
' data item during DataBind. Two page-level hidden fields drive every bound value: hiddecimalcount
' picks 3 or 2 decimals, and hidTaxenabled = "N" hides the Tax-Cash and Tax-Credit cells in both
' header and rows.
Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class ip_dischargebilling_aspx
        Inherits Global.IP_DischargeBilling

        ''' <summary>
        ''' Creates the per-row hidden input "hidinscess". Its value is set only when the row is
        ''' data-bound, through the handler registered here. Each RepeaterItem is a naming
        ''' container, so the repeated ID still yields a distinct client ID per row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control253() As HtmlInputHidden
            Dim hiddenField As New HtmlInputHidden()
            hiddenField.TemplateControl = Me
            CType(hiddenField, IAttributeAccessor).SetAttribute("type", "hidden")
            hiddenField.ID = "hidinscess"
            AddHandler hiddenField.DataBinding, AddressOf Me.__DataBinding__control253
            Return hiddenField
        End Function

        ''' <summary>
        ''' Copies the row's INSCESS column into the hidden field. Convert.ToString turns a DBNull
        ''' cell into an empty string rather than failing.
        ''' </summary>
        Public Sub __DataBinding__control253(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            ' BindingContainer must be a RepeaterItem, so this control only works inside a
            ' Repeater item template; anywhere else the cast throws InvalidCastException.
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("INSCESS"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control254() As HtmlInputHidden
            Dim hiddenField As New HtmlInputHidden()
            hiddenField.TemplateControl = Me
            CType(hiddenField, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The ID ends in "rt", but the value is bound from INSCESSRET, so client script
            ' reading this field gets that column.
            hiddenField.ID = "hidinscessrt"
            AddHandler hiddenField.DataBinding, AddressOf Me.__DataBinding__control254
            Return hiddenField
        End Function

        Public Sub __DataBinding__control254(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            ' Same pattern as the INSCESS field, reading INSCESSRET from the current row's data
            ' item.
            target.Value = System.Convert.ToString(Container.DataItem("INSCESSRET"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control255() As HtmlInputHidden
            Dim hiddenField As New HtmlInputHidden()
            hiddenField.TemplateControl = Me
            CType(hiddenField, IAttributeAccessor).SetAttribute("type", "hidden")
            hiddenField.ID = "hidinstaxrt"
            ' Per-row hidden input "hidinstaxrt", filled from INSTAXRET when the row binds.
            AddHandler hiddenField.DataBinding, AddressOf Me.__DataBinding__control255
            Return hiddenField
        End Function

        Public Sub __DataBinding__control255(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(Container.DataItem("INSTAXRET"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control256() As DataBoundLiteralControl
            ' (15, 14) means 15 static strings interleaved with 14 bound strings, rendered
            ' static0, bound0, static1, bound1 … static14. Every static string must stay in step
            ' with the bound index that follows it. Bound slots 0–13 are: doctor, gross, discount,
            ' net, co-payment, Tax-Cash style, Tax-Cash value, Tax-Credit style, Tax-Credit value,
            ' patient pay, credit, refund, outlet and user.
            Dim literal As New DataBoundLiteralControl(15, 14)
            literal.TemplateControl = Me
            ' Starts with "</td>", which closes the cell left open by the row-start literal that
            ' holds the hidden inputs. It then opens the doctor cell, so bound slot 0 follows
            ' "Dr.".
            literal.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>Dr." & vbCrLf & "                                    ")
            literal.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""right"">" & vbCrLf & "                                        ")
            literal.SetStaticString(2, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""right"">" & vbCrLf & "                                        ")
            literal.SetStaticString(3, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""right"">" & vbCrLf & "                                        ")
            literal.SetStaticString(4, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""right"">" & vbCrLf & "                                        ")
            ' Ends inside an open style='...' attribute, so bound slot 5 becomes that cell's
            ' inline style, and static 6 closes the attribute and the tag. Static 7 and 8 do the
            ' same for the Tax-Credit cell.
            literal.SetStaticString(5, vbCrLf & "                                    </td>" & vbCrLf & "                                    " & vbCrLf & "                                    <td align=""right"" style='")
            literal.SetStaticString(6, "'>" & vbCrLf & "                                        ")
            literal.SetStaticString(7, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""right"" style='")
            literal.SetStaticString(8, "'>" & vbCrLf & "                                        ")
            literal.SetStaticString(9, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""right"">" & vbCrLf & "                                        ")
            literal.SetStaticString(10, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""right"">" & vbCrLf & "                                        ")
            literal.SetStaticString(11, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right; width: 5%; white-space: initial;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(12, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""left"" style=""padding-left: 20px;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(13, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""left"">" & vbCrLf & "                                        ")
            ' The final static string closes the user cell, adds the view-details icon cell and
            ' closes the row. The bound slots therefore end at index 13.
            literal.SetStaticString(14, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td class=""ViewItem"">" & vbCrLf & "                                        <img src=""../img/view.png"" class=""ImgView NewButton"" style=""padding:1px;width:16px;"" title=""View bill details""/>" & vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control256
            Return literal
        End Function

        Public Sub __DataBind__control256(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("DOC_NAME"), CultureInfo.CurrentCulture))
            ' IIf evaluates both format calls before it chooses one. CDbl throws if
            ' hiddecimalcount is empty or not numeric. Example: Bmn_Gramt 1250.5 gives "1250.500"
            ' when the count is 3 and "1250.50" for any other value. String.Format uses the
            ' current culture, so the decimal separator follows it.
            target.SetDataBoundString(1, System.Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", Container.DataItem("Bmn_Gramt")), String.Format("{0:f2}", Container.DataItem("Bmn_Gramt"))), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, System.Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", Container.DataItem("BMN_DISAMT")), String.Format("{0:f2}", Container.DataItem("BMN_DISAMT"))), CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, System.Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", Container.DataItem("BMN_NETAMT")), String.Format("{0:f2}", Container.DataItem("BMN_NETAMT"))), CultureInfo.CurrentCulture))
            target.SetDataBoundString(4, System.Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", Container.DataItem("Rpn_Totcopayment")), String.Format("{0:f2}", Container.DataItem("Rpn_Totcopayment"))), CultureInfo.CurrentCulture))
            ' Any value other than "N", including an empty string, leaves the Tax-Cash cell
            ' visible and right-aligned. This matches the header's handling, so the columns stay
            ' aligned.
            target.SetDataBoundString(5, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), CultureInfo.CurrentCulture))
            ' Tax-Cash shows the late-bound sum of non-insurance tax and cess. Example: Noninstax
            ' 10.25 + Noninscess 1.5 = 11.75, shown as "11.75" or "11.750".
            target.SetDataBoundString(6, System.Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", Container.DataItem("Noninstax") + Container.DataItem("Noninscess")), String.Format("{0:f2}", Container.DataItem("Noninstax") + Container.DataItem("Noninscess"))), CultureInfo.CurrentCulture))
            target.SetDataBoundString(7, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), CultureInfo.CurrentCulture))
            ' Tax-Credit is the insurance-side tax plus cess, added the same way as the Tax-Cash
            ' cell.
            target.SetDataBoundString(8, System.Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", Container.DataItem("Instax") + Container.DataItem("Inscess")), String.Format("{0:f2}", Container.DataItem("Instax") + Container.DataItem("Inscess"))), CultureInfo.CurrentCulture))
            target.SetDataBoundString(9, System.Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", Container.DataItem("FINALPAY")), String.Format("{0:f2}", Container.DataItem("FINALPAY"))), CultureInfo.CurrentCulture))
            target.SetDataBoundString(10, System.Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", Container.DataItem("BMN_CREDIT") + Container.DataItem("instax") + Container.DataItem("inscess")), String.Format("{0:f2}", Container.DataItem("BMN_CREDIT") + Container.DataItem("instax") + Container.DataItem("inscess"))), CultureInfo.CurrentCulture))
            ' Refund cell value, formatted with the same decimal-count switch as the other
            ' amounts.
            target.SetDataBoundString(11, System.Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", Container.DataItem("BMN_MRETAMTIP")), String.Format("{0:f2}", Container.DataItem("BMN_MRETAMTIP"))), CultureInfo.CurrentCulture))
            ' Outlet and user names are bound as plain text with no formatting.
            target.SetDataBoundString(12, System.Convert.ToString(Container.DataItem("PHC_NAME"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(13, System.Convert.ToString(Container.DataItem("UserName"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control243(ByVal __ctrl As Control)
            ' Item template for rptpharm. Controls are appended in order and render in that order,
            ' so the sequence here is the row's HTML. The row start opens the row and a cell, the
            ' hidden inputs land inside that open cell, and rowEnd closes it. Reordering these
            ' calls would break the table markup.
            Dim rowStart As DataBoundLiteralControl = Me.__BuildControl__control244()
            Dim hidInsCess, hidInsCessRt, hidInsTaxRt As HtmlInputHidden
            Dim rowEnd As DataBoundLiteralControl
            Dim hidden245, hidden246, hidden247, hidden248, hidden249, hidden250, hidden251, hidden252 As HtmlInputHidden
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(rowStart)
            hidden245 = Me.__BuildControl__control245()
            parser.AddParsedSubObject(hidden245)
            ' Whitespace literals between the hidden inputs keep the rendered markup laid out like
            ' the page source. They have no effect on behaviour.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hidden246 = Me.__BuildControl__control246()
            parser.AddParsedSubObject(hidden246)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hidden247 = Me.__BuildControl__control247()
            parser.AddParsedSubObject(hidden247)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hidden248 = Me.__BuildControl__control248()
            parser.AddParsedSubObject(hidden248)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hidden249 = Me.__BuildControl__control249()
            parser.AddParsedSubObject(hidden249)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hidden250 = Me.__BuildControl__control250()
            parser.AddParsedSubObject(hidden250)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hidden251 = Me.__BuildControl__control251()
            parser.AddParsedSubObject(hidden251)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hidden252 = Me.__BuildControl__control252()
            parser.AddParsedSubObject(hidden252)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hidInsCess = Me.__BuildControl__control253()
            parser.AddParsedSubObject(hidInsCess)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hidInsCessRt = Me.__BuildControl__control254()
            parser.AddParsedSubObject(hidInsCessRt)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            hidInsTaxRt = Me.__BuildControl__control255()
            parser.AddParsedSubObject(hidInsTaxRt)
            ' rowEnd's data binding fills the visible cells. The hidden inputs above bind from the
            ' same RepeaterItem.
            rowEnd = Me.__BuildControl__control256()
            parser.AddParsedSubObject(rowEnd)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control257(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The footer template only closes the table that the repeater's header template opens.
            ' Without it the table element would be left unterminated.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </table>" & vbCrLf & "                            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptpharm() As Repeater
            ' Assigning the page field rptpharm lets page code bind this Repeater directly. Each
            ' template builder runs once per header, item or footer when the Repeater creates its
            ' items.
            Dim repeater As New Repeater()
            rptpharm = repeater
            repeater.TemplateControl = Me
            repeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control229))
            repeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control243))
            repeater.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control257))
            repeater.ID = "rptpharm"
            Return repeater
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control228(ByVal __ctrl As Control)
            Dim repeater As Repeater
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Opens a scrollable div (overflow-y auto, 90% height) around the repeater's table, so
            ' long bill lists scroll inside the panel.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""divrptpharm"" align=""center"" style=""height: 90%; overflow-y: auto; width: 100%;"">" & vbCrLf & "                        "))
            repeater = Me.__BuildControlrptpharm()
            parser.AddParsedSubObject(repeater)
            ' The rest of the panel's static markup after the repeater comes from the page's
            ' compiled resource block rather than an inline string.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(267957, 300, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel3() As UpdatePanel
            ' Setting the UpdatePanel3 field lets page code refresh this panel. The content
            ' template runs when the panel builds its content, and that is when the repeater is
            ' created.
            Dim panel As New UpdatePanel()
            UpdatePanel3 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control228))
            panel.ID = "UpdatePanel3"
            Return panel
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control260() As DataBoundLiteralControl
            ' (3, 2) gives three static strings and two bound strings. Static 0 and 1 each end
            ' inside a style='...' attribute, so the two bound values become the styles of the
            ' Tax-Cash and Tax-Credit header cells. The last static string also opens the tfoot
            ' row and leaves a td open.
            Dim literal As New DataBoundLiteralControl(3, 2)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf &
                "                                <table id=""tblLabTop"" cellpadding=""0"" cellspacing=""0"" style=""width: 100%;"" class=""CommonTable"">" & vbCrLf &
                "                                    <thead>" & vbCrLf &
                "                                        <tr>" & vbCrLf &
                "                                            <th style=""width: 5%; text-align: left;"">Sl#" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 10%; text-align: left;"">Bill#" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 10%; text-align: left"">Bill Date" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 10%; text-align: right;"">Gross Amt" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 10%; text-align: right;"">Discount" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 10%; text-align: right;"">Net Amt" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 10%; text-align: right;"">Co-Payment" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style='")
            literal.SetStaticString(1, "'>Tax-Cash" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style='")
            literal.SetStaticString(2, "'>Tax-Credit" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 10%; text-align: right;"">Patient Pay" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 10%; text-align: right;"">Credit Amt" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 10%; text-align: right;"">Refund" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 20%; text-align: left; padding-left: 5px;"">Billing Outlet" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 10%; text-align: left;"">User" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: 10%; text-align: left;""></th>" & vbCrLf &
                "                                            <th></th>" & vbCrLf &
                "                                        </tr>" & vbCrLf &
                "                                    </thead>" & vbCrLf &
                "                                    <tfoot>" & vbCrLf &
                "                                        <tr style=""font-weight: 600; color: black; font-size: medium;"" class=""foot"">" & vbCrLf &
                "                                            <td></td>" & vbCrLf &
                "                                            <td style=""width: 10%""></td>" & vbCrLf &
                "                                            <td>" & vbCrLf &
                "                                                ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control260
            Return literal
        End Function

        ''' <summary>
        ''' Only the page-level hidTaxenabled field is read. Container is never used, but the cast
        ''' still throws if this literal is not inside a RepeaterItem.
        ''' </summary>
        Public Sub __DataBind__control260(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            ' The "N" check matches the row cells, so header and body hide the tax columns
            ' together. Otherwise the header cell gets a 10% width and right alignment.
            target.SetDataBoundString(0, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width: 10%; text-align: right;"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width: 10%; text-align: right;"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control261() As Label
            ' Static "Total" label with no data-binding handler. ApplyStyleSheetSkin applies the
            ' page theme's skin for Label. The inline style is written as a raw "Style" attribute
            ' through IAttributeAccessor rather than through the Style collection.
            Dim totalLabel As New Label()
            totalLabel.TemplateControl = Me
            totalLabel.ApplyStyleSheetSkin(Me)
            totalLabel.ID = "lbltotalProcedreBill"
            CType(totalLabel, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-weight: bold; font-size: 14px; text-align: right;")
            totalLabel.Text = "Total"
            Return totalLabel
        End Function
    End Class
End Namespace
