' Builds part of the inpatient discharge billing page's control tree: a hidden dialog div that
' wraps the surgery update panel, and the header, footer and row pieces of a pharmacy bills table
' shown through a Repeater. Each builder method creates one control and sets its ID, attributes
' and skin. It then either stores the control in a page field or returns it to a parent builder,
' which appends it with AddParsedSubObject, so the parent's call order fixes the HTML order.
' Static markup is split into strings with data-bound gaps that are filled only during DataBind.
' At that point the hidTaxenabled value decides whether the two tax columns show, and each row
' reads its serial number, date, bill number and several hidden codes and tax amounts from its
' bound data item.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class ip_dischargebilling_aspx
        Inherits Global.IP_DischargeBilling

        <DebuggerNonUserCode()>
        Private Function __BuildControlupSurgery() As UpdatePanel
            Dim panel As UpdatePanel = New UpdatePanel()
            ' Storing the panel in the upSurgery field before returning it is what lets page code
            ' reach the panel by field; if this builder is not run, the field stays Nothing.
            upSurgery = panel
            ' Nothing is built inside the panel yet: CompiledTemplateBuilder calls
            ' __BuildControl__control206 each time the panel instantiates its content template, so
            ' the panel's children exist only from that point on.
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control206))
            panel.ID = "upSurgery"
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivPatientSurgery() As HtmlGenericControl
            Dim div As HtmlGenericControl = New HtmlGenericControl("div")
            ' The div is stored in the divPatientSurgery field for the same reason as upSurgery,
            ' so page code can reach it directly.
            divPatientSurgery = div
            div.ID = "divPatientSurgery"
            DirectCast(div, IAttributeAccessor).SetAttribute("title", "Suregry Details")
            ' The inline display: none means the div and its update panel are out of view when
            ' first rendered, even though they are part of the control tree and post back
            ' normally.
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "display: none")
            Dim panel As UpdatePanel
            ' Children are appended through IParserAccessor in the same order markup would be
            ' parsed. The two whitespace literals only reproduce line breaks and indentation
            ' around the panel.
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            panel = __BuildControlupSurgery()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control230() As DataBoundLiteralControl
            ' Three static strings alternate with two data-bound strings at render time: static 0,
            ' bound 0, static 1, bound 1, static 2. Static 0 and static 1 each end inside a
            ' style=' attribute, so bound 0 becomes the Tax-Cash header style and bound 1 becomes
            ' the Tax-Credit header style.
            Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(3, 2)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                <table id=""tblpharm"" style=""width: 100%;"" class=""CommonTable"" cellpadding=""0"" cellspacing=""0"">" & vbCrLf &
                "                                    <thead>" & vbCrLf &
                "                                        <tr>" & vbCrLf &
                "                                            <th>Sl#" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""width: "">Date" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th>Bill#" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th>Doctor" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"">Gross" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"">Discount" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"">Net Amount" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"">Co-Payment" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            " & vbCrLf &
                "                                            <th style='")
            literal.SetStaticString(1, "'>Tax-Cash" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style='")
            ' The last static part finishes the header row. It then opens the tfoot row with three
            ' empty cells and leaves a fourth cell open, and the footer labels appended after this
            ' literal fill that cell and the ones after it.
            literal.SetStaticString(2, "'>Tax-Credit" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"">Patient Payable" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"">Credit" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right; width: 5%;"">Refund" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: left; padding-left: 20px;"">Pharmacy" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: left;"">User" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th></th>" & vbCrLf &
                "                                        </tr>" & vbCrLf &
                "                                    </thead>" & vbCrLf &
                "                                    <tfoot>" & vbCrLf &
                "                                        <tr style=""font-weight: 500; color: black; font-size: medium;"" class=""foot"">" & vbCrLf &
                "                                            <td></td>" & vbCrLf &
                "                                            <td></td>" & vbCrLf &
                "                                            <td></td>" & vbCrLf &
                "                                            <td>" & vbCrLf &
                "                                                ")
            ' The bound strings stay empty until DataBinding fires, so the tax column styles are
            ' set only when the containing Repeater item is data-bound, not when the template is
            ' built.
            AddHandler literal.DataBinding, AddressOf __DataBind__control230
            Return literal
        End Function

        ''' <summary>
        ''' Both tax header styles follow the same rule. If hidTaxenabled holds N, both get
        ''' Display:none and the columns vanish. Any other value, including an empty one, gives
        ''' right alignment. Example: with N the header renders &lt;th
        ''' style='Display:none'&gt;Tax-Cash.
        ''' </summary>
        Public Sub __DataBind__control230(sender As Object, e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' This cast requires the literal to sit inside a RepeaterItem; any other binding
            ' container throws InvalidCastException when binding runs.
            container = CType(target.BindingContainer, RepeaterItem)
            ' Convert.ToString on the already-string IIf result just returns the chosen style
            ' text. IIf evaluates both branches, which is harmless here because both are
            ' constants.
            target.SetDataBoundString(0, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control231() As Label
            Dim totalLabel As Label = New Label()
            totalLabel.TemplateControl = Me
            ' The page theme's skin is applied first, and the ID and inline style set afterwards
            ' then apply on top of it.
            totalLabel.ApplyStyleSheetSkin(Me)
            ' The ID is unique only within the Repeater item, which is a naming container, so code
            ' must look these labels up with FindControl on the item that holds them rather than
            ' on the page.
            totalLabel.ID = "lbltotalPhBill"
            DirectCast(totalLabel, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-weight: bold; font-size: 14px; text-align: right;")
            ' Total is the only footer label given fixed text. It lands in the fourth footer cell,
            ' under the Doctor heading.
            totalLabel.Text = "Total"
            Return totalLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control232() As Label
            Dim grossLabel As Label = New Label()
            grossLabel.TemplateControl = Me
            grossLabel.ApplyStyleSheetSkin(Me)
            grossLabel.ID = "lblGross"
            DirectCast(grossLabel, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right;")
            ' No Text is set, so the cell renders empty unless the label's Text is assigned after
            ' the template is built. The same holds for every total label below except Total.
            Return grossLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control233() As Label
            Dim discountLabel As Label = New Label()
            discountLabel.TemplateControl = Me
            discountLabel.ApplyStyleSheetSkin(Me)
            discountLabel.ID = "lblDiscount"
            DirectCast(discountLabel, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right;")
            Return discountLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control234() As Label
            Dim amountLabel As Label = New Label()
            amountLabel.TemplateControl = Me
            amountLabel.ApplyStyleSheetSkin(Me)
            ' lblAmount sits under the Net Amount heading, not under a column named Amount.
            amountLabel.ID = "lblAmount"
            DirectCast(amountLabel, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right;")
            Return amountLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control235() As Label
            Dim copayLabel As Label = New Label()
            copayLabel.TemplateControl = Me
            copayLabel.ApplyStyleSheetSkin(Me)
            copayLabel.ID = "lblCopay"
            DirectCast(copayLabel, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right;")
            Return copayLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control236() As DataBoundLiteralControl
            ' Two static strings surround one bound string. The first closes the Co-Payment footer
            ' cell and opens the Tax-Cash cell up to its style attribute, and the second closes
            ' that attribute and the opening tag.
            Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                            </td>" & vbCrLf &
                "                                            " & vbCrLf &
                "                                            <td style='")
            literal.SetStaticString(1, "'>" & vbCrLf & "                                                ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control236
            Return literal
        End Function

        ''' <summary>
        ''' This uses the same hidTaxenabled rule as the header, so the Tax-Cash footer cell is
        ''' hidden exactly when its header cell is. If the two rules diverged, the footer would
        ''' shift one column against the header.
        ''' </summary>
        Public Sub __DataBind__control236(sender As Object, e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control237() As Label
            Dim taxCashLabel As Label = New Label()
            taxCashLabel.TemplateControl = Me
            taxCashLabel.ApplyStyleSheetSkin(Me)
            taxCashLabel.ID = "lblTaxcash"
            ' The label sits inside the cell opened by the preceding data-bound literal, so hiding
            ' that cell also hides this total.
            DirectCast(taxCashLabel, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right;")
            Return taxCashLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control238() As DataBoundLiteralControl
            ' This literal closes the Tax-Cash footer cell and opens the Tax-Credit cell, whose
            ' style is likewise filled at binding time.
            Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                            </td>" & vbCrLf &
                "                                            <td style='")
            literal.SetStaticString(1, "'>" & vbCrLf & "                                                ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control238
            Return literal
        End Function

        Public Sub __DataBind__control238(sender As Object, e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Same rule again, keeping the Tax-Credit footer cell aligned with its header. With
            ' any value other than N it renders as a right-aligned cell.
            target.SetDataBoundString(0, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control239() As Label
            Dim taxCreditLabel As Label = New Label()
            taxCreditLabel.TemplateControl = Me
            taxCreditLabel.ApplyStyleSheetSkin(Me)
            taxCreditLabel.ID = "lblTaxcredit"
            DirectCast(taxCreditLabel, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right;")
            ' The Tax-Credit total sits in the cell opened by the preceding data-bound literal and
            ' is hidden along with that cell.
            Return taxCreditLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control240() As Label
            Dim patientPayLabel As Label = New Label()
            patientPayLabel.TemplateControl = Me
            patientPayLabel.ApplyStyleSheetSkin(Me)
            ' The patient payable total goes under the Patient Payable heading, in a plain
            ' right-aligned cell that is always shown.
            patientPayLabel.ID = "lblPtpay"
            DirectCast(patientPayLabel, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right;")
            Return patientPayLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control241() As Label
            Dim creditLabel As Label = New Label()
            creditLabel.TemplateControl = Me
            creditLabel.ApplyStyleSheetSkin(Me)
            creditLabel.ID = "lblCredit"
            DirectCast(creditLabel, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right;")
            Return creditLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control242() As Label
            Dim refundLabel As Label = New Label()
            refundLabel.TemplateControl = Me
            refundLabel.ApplyStyleSheetSkin(Me)
            refundLabel.ID = "lblRefund"
            DirectCast(refundLabel, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right;")
            ' Refund is the last total cell. The Pharmacy, User and blank header columns get no
            ' footer label here.
            Return refundLabel
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control229(__ctrl As Control)
            ' The container is filled with the whole header row plus the footer totals row.
            ' Because each AddParsedSubObject call appends, the calls must stay in this order for
            ' every label to land under its matching header column.
            Dim headerLiteral As DataBoundLiteralControl = __BuildControl__control230()
            Dim taxCreditLabel, patientPayLabel, creditLabel, refundLabel, totalLabel, grossLabel, discountLabel, amountLabel, copayLabel As Label
            Dim taxCashLiteral As DataBoundLiteralControl
            Dim taxCashLabel As Label
            Dim taxCreditLiteral As DataBoundLiteralControl
            ' __ctrl is the template's container. The literals and labels become its direct
            ' children, so FindControl on it finds them by ID.
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(headerLiteral)
            ' Total sits in the fourth footer cell, after the three empty cells that the header
            ' literal opened.
            totalLabel = __BuildControl__control231()
            parser.AddParsedSubObject(totalLabel)
            ' Each plain literal closes the previous cell and opens a right-aligned one for the
            ' next total. Gross goes under Gross, Discount under Discount, and the amount and
            ' copay labels under Net Amount and Co-Payment.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))
            grossLabel = __BuildControl__control232()
            parser.AddParsedSubObject(grossLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))
            discountLabel = __BuildControl__control233()
            parser.AddParsedSubObject(discountLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))
            amountLabel = __BuildControl__control234()
            parser.AddParsedSubObject(amountLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))
            copayLabel = __BuildControl__control235()
            parser.AddParsedSubObject(copayLabel)
            ' The Co-Payment cell is closed by a data-bound literal rather than a plain one
            ' because the tax cells that follow need a style decided at binding time.
            taxCashLiteral = __BuildControl__control236()
            parser.AddParsedSubObject(taxCashLiteral)
            taxCashLabel = __BuildControl__control237()
            parser.AddParsedSubObject(taxCashLabel)
            taxCreditLiteral = __BuildControl__control238()
            parser.AddParsedSubObject(taxCreditLiteral)
            taxCreditLabel = __BuildControl__control239()
            parser.AddParsedSubObject(taxCreditLabel)
            ' After the tax credit label the cells are plain right-aligned again, for patient
            ' payable, credit and refund.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))
            patientPayLabel = __BuildControl__control240()
            parser.AddParsedSubObject(patientPayLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))
            creditLabel = __BuildControl__control241()
            parser.AddParsedSubObject(creditLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))
            refundLabel = __BuildControl__control242()
            parser.AddParsedSubObject(refundLabel)
            ' The row is finished with a literal the page builds from its string resource rather
            ' than from an inline string.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(267618, 339, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control244() As DataBoundLiteralControl
            ' Five static parts surround four bound parts, rendered as static 0, bound 0, static
            ' 1, bound 1 and so on. Bound 0 completes the txtForFocus_ id, bound 1 is the Sl#
            ' text, bound 2 fills the date cell and bound 3 the bill number cell.
            Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(5, 4)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                <tr class='ClsPharmPageRow'>" & vbCrLf &
                "                                    <td style=""text-align: left; width: 1%;"">" & vbCrLf &
                "                                    <input type=""text"" class=""Orangeview"" style=""cursor: pointer; width: 1px; border: 0px none; text-indent: -9999em;"" id='txtForFocus_")
            literal.SetStaticString(1, "' />" & vbCrLf & "                                        ")
            literal.SetStaticString(2, vbCrLf & "                                    </td>" & vbCrLf &
                "                                    <td>" & vbCrLf &
                "                                        ")
            literal.SetStaticString(3, vbCrLf & "                                    </td>" & vbCrLf &
                "                                    <td>" & vbCrLf &
                "                                        ")
            literal.SetStaticString(4, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control244
            Return literal
        End Function

        ''' <summary>
        ''' Serial numbers are one-based. ItemIndex 0 gives id txtForFocus_1 and Sl# 1, and
        ''' ItemIndex 4 gives txtForFocus_5 and Sl# 5, so the client ids stay distinct per row.
        ''' </summary>
        Public Sub __DataBind__control244(sender As Object, e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
            ' DataBinder.Eval formats BMD_DATE with the day/month/year pattern dd/MM/yyyy. A null
            ' or DBNull date yields an empty cell rather than an error.
            target.SetDataBoundString(2, Convert.ToString(DataBinder.Eval(container.DataItem, "BMD_DATE", "{0:dd/MM/yyyy}"), CultureInfo.CurrentCulture))
            ' DataItem("BM_NO") is a late-bound default-member lookup, so the row object must
            ' support lookup by column name. A DBNull bill number converts to an empty string.
            target.SetDataBoundString(3, Convert.ToString(container.DataItem("BM_NO"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control245() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The same ID repeats in every row. The Repeater item's naming-container prefix keeps
            ' each rendered name distinct, so the posted values can be told apart per row.
            hidden.ID = "hidbmcslno"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control245
            Return hidden
        End Function

        Public Sub __DataBinding__control245(sender As Object, e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            ' BMC_SLNO from the row is copied into the input's value so it travels with the form
            ' on postback. A DBNull value becomes an empty string.
            target.Value = Convert.ToString(container.DataItem("BMC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control246() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidcncode"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control246
            Return hidden
        End Function

        Public Sub __DataBinding__control246(sender As Object, e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            ' PC_CNTRCODE is bound the same way, giving each row its own posted value.
            target.Value = Convert.ToString(container.DataItem("PC_CNTRCODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control247() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidoucode"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control247
            Return hidden
        End Function

        Public Sub __DataBinding__control247(sender As Object, e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            ' OU_CODE is copied as text using the current culture, so a numeric value is written
            ' in that culture's number format.
            target.Value = Convert.ToString(container.DataItem("OU_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control248() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidnoninstax"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control248
            Return hidden
        End Function

        Public Sub __DataBinding__control248(sender As Object, e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            ' NONINSTAX is stored as text. Whatever reads it back must parse it in the same
            ' current culture that wrote it.
            target.Value = Convert.ToString(container.DataItem("NONINSTAX"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control249() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidnoninscess"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control249
            Return hidden
        End Function

        Public Sub __DataBinding__control249(sender As Object, e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            ' NONINSCESS follows the same pattern. An empty value means the column held DBNull.
            target.Value = Convert.ToString(container.DataItem("NONINSCESS"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control250() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidnoninscessrt"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control250
            Return hidden
        End Function

        Public Sub __DataBinding__control250(sender As Object, e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            ' NONINSCESSRET is bound as text with the current culture, like the other hidden
            ' values.
            target.Value = Convert.ToString(container.DataItem("NONINSCESSRET"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control251() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidnoninstaxrt"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control251
            Return hidden
        End Function

        Public Sub __DataBinding__control251(sender As Object, e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            ' NONINSTAXRET is bound like the other hidden values, so its format depends on the
            ' current culture.
            target.Value = Convert.ToString(container.DataItem("NONINSTAXRET"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control252() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidinstax"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control252
            Return hidden
        End Function

        Public Sub __DataBinding__control252(sender As Object, e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            ' INSTAX is the last of the eight per-row values carried in hidden inputs. Each is
            ' read from the bound row only when the item is data-bound, so an item created without
            ' DataBind posts empty values.
            target.Value = Convert.ToString(container.DataItem("INSTAX"), CultureInfo.CurrentCulture)
        End Sub

    End Class
End Namespace
