' Builds the controls of a room-rent billing section: a scrolling div holding a repeater whose
' header, item and footer templates are assembled from literal markup and server controls, plus
' page-level hidden inputs, a hidden button and a hidden date box. Each builder creates one
' control, sets its ID and attributes, and, where it has children, adds them in render order
' through IParserAccessor. Per-row values come from DataBinding handlers that read columns of the
' bound item. Tax column visibility is chosen at bind time from hidTaxenabled, so that field must
' hold its value before DataBind runs.
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class ip_dischargebilling_aspx
        Inherits Global.IP_DischargeBilling

        ''' <summary>
        ''' Builds the hidden discount input for the footer's balance cell. It is not kept in a page
        ''' field, because a template control lives inside its item's naming container and is
        ''' reached through that container.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control135() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfdiscount"
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Builds the right-aligned balance cell of the footer row. Children go in as whitespace,
        ''' the balance label, whitespace, the hidden discount input, then whitespace, and they
        ''' render in exactly that order. Moving an AddParsedSubObject call moves that element in
        ''' the HTML.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control133() As HtmlTableCell
            Dim result As HtmlTableCell
            Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
            ctrl.TemplateControl = Me
            ctrl.ID = "tdBalance"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 8%; font-weight: bold; font-size: 14px;")
            ctrl.Align = "right"
            Dim balanceLabel As Label
            Dim discountField As HtmlInputHidden
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            balanceLabel = __BuildControl__control134()
            parser.AddParsedSubObject(balanceLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            discountField = __BuildControl__control135()
            parser.AddParsedSubObject(discountField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Builds the footer's total discount label, which starts at "0.00" until other code
        ''' replaces its text. ApplyStyleSheetSkin runs before the ID, style and text are set, so
        ''' those explicit values override any theme skin defaults.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control136() As Label
            Dim result As Label
            Dim ctrl As Label = New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTotDiscount"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-weight: bold; font-size: 14px; text-align: right;")
            ctrl.Text = "0.00"
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Builds the total tax label that sits inside the tax cell. Like the discount total, it
        ''' starts at "0.00" and is skinned before its own values are set.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control138() As Label
            Dim result As Label
            Dim ctrl As Label = New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTottax"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 93%; text-align: right; font-weight: bold; font-size: 14px;")
            ctrl.Text = "0.00"
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Builds the footer tax cell. Its style is not fixed here; the DataBinding handler sets
        ''' it, so the cell gets its width or hidden state only when the footer is data-bound.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control137() As HtmlTableCell
            Dim result As HtmlTableCell
            Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
            ctrl.TemplateControl = Me
            ctrl.ID = "tdTax"
            ctrl.Align = "right"
            Dim taxLabel As Label
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            taxLabel = __BuildControl__control138()
            parser.AddParsedSubObject(taxLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control137
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Sets the tax cell's style at bind time from hidTaxenabled. Exactly "N" gives
        ''' "Display:none" and hides the column; any other value, including empty, gives "width:
        ''' 8%;". Casting BindingContainer to RepeaterItem means this handler works only on a
        ''' control inside a Repeater template; anywhere else the cast throws during binding.
        ''' </summary>
        Public Sub __DataBinding__control137(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlTableCell = CType(sender, HtmlTableCell)
            Container = CType(target.BindingContainer, RepeaterItem)
            CType(target, IAttributeAccessor).SetAttribute("style", Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width: 8%;"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Fills the repeater footer in this order: a resource-based literal, the first cell, a 1%
        ''' spacer cell, the balance cell, a discount cell holding the total discount label, the tax
        ''' cell, and finally a literal that closes the row and table. The literals carry the markup
        ''' between the controls, so their text and order must stay matched with the controls around
        ''' them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control130(ByVal __ctrl As Control)
            Dim firstCell As HtmlTableCell, balanceCell As HtmlTableCell
            Dim totalDiscountLabel As Label
            Dim taxCell As HtmlTableCell
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(264253, 485, True))
            firstCell = __BuildControl__control131()
            parser.AddParsedSubObject(firstCell)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <td style=""width: 1%;""></td>" & vbCrLf & "                                    "))
            balanceCell = __BuildControl__control133()
            parser.AddParsedSubObject(balanceCell)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <td align=""right"">" & vbCrLf & "                                        "))
            totalDiscountLabel = __BuildControl__control136()
            parser.AddParsedSubObject(totalDiscountLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    "))
            taxCell = __BuildControl__control137()
            parser.AddParsedSubObject(taxCell)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </tr>" & vbCrLf & "                                </table>" & vbCrLf & "                            "))
        End Sub

        ''' <summary>
        ''' Builds the room repeater and stores it in the rptPtRoomSearch field, so page code can
        ''' reach it. Each template is a builder delegate that the repeater runs when it creates its
        ''' header, its items and its footer during data binding.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptPtRoomSearch() As Repeater
            Dim result As Repeater
            Dim ctrl As Repeater = New Repeater()
            rptPtRoomSearch = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control107))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control109))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control130))
            ctrl.ID = "rptPtRoomSearch"
            ' The repeater starts hidden; nothing from it renders until code sets Visible to True.
            ctrl.Visible = False
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Builds the scrolling div that wraps the repeater and stores it in the divRoomRent field.
        ''' The repeater is the div's only server control and sits between two whitespace literals.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivRoomRent() As HtmlGenericControl
            Dim result As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            divRoomRent = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divRoomRent"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "overflow: auto; height: 50%; padding-bottom: 10px; padding: 10px; margin-top: -10px;")
            Dim roomRepeater As Repeater
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            roomRepeater = __BuildControlrptPtRoomSearch()
            parser.AddParsedSubObject(roomRepeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Builds a plain type="button" input, which does not submit the form by itself. It is
        ''' hidden with a display:none style rather than Visible = False, so it still renders and
        ''' client script can still reach it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlButRoomLoad() As HtmlInputButton
            Dim result As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            ButRoomLoad = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "ButRoomLoad"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Builds a page-level hidden input, kept in the hftotRoomRent field. Its value travels
        ''' with the form on every postback.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhftotRoomRent() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            hftotRoomRent = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hftotRoomRent"
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Builds a read-only date text box with a DD/MM/YYYY placeholder. MaxLength 10 matches
        ''' that pattern: 2 day digits + 2 month digits + 4 year digits + 2 slashes = 10. Readonly
        ''' inputs are still posted, unlike disabled ones.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtcaldate() As HtmlInputText
            Dim result As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            txtcaldate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtcaldate"
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
            ctrl.MaxLength = 10
            ' Hidden through its style rather than Visible, so the box still renders and posts
            ' back while staying out of view.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Builds the table header literal from three static strings and two bound slots. It
        ''' renders static 0, bound 0, static 1, bound 1, static 2, so the bound values land inside
        ''' the single-quoted style attributes of the Tax% and Tax Amount headers.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control140() As DataBoundLiteralControl
            Dim result As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                <table id=""SearchrmDetails"" width=""100%"" border=""0"" class=""CommonTable"" cellspacing=""0"" cellpadding=""5"">" & vbCrLf &
                "                                    <thead>" & vbCrLf &
                "                                        <tr>" & vbCrLf &
                "                                            <th width=""1%"">Sl#" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th width=""20%"">Procedure Category" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"" width=""10%"">Rate" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"" width=""8%"">Days/Hour" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"" width=""10%"">Gross" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"" width=""8%"">Disc%" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"" width=""8%"">Discount" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"" width=""10%"">Net Amount" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"" width=""10%"">Co-Pay%" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: right;"" width=""10%"">Co-Payment" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style='")
            ' Static strings 1 and 2 each begin with the closing quote of the attribute the
            ' previous bound value filled. Any edit must keep these quote pairs balanced.
            ctrl.SetStaticString(1, "'>Tax%" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style='")
            ctrl.SetStaticString(2, "'>Tax Amount" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                            <th style=""text-align: center;"" width=""5%"">Insured" & vbCrLf &
                "                                            </th>" & vbCrLf &
                "                                        </tr>" & vbCrLf &
                "                                    </thead>" & vbCrLf &
                "                            ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control140
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Fills both tax header styles from hidTaxenabled at bind time. With "N", the first header
        ''' renders as &lt;th style='Display:none'&gt;Tax%; with any other value it gets width 10%
        ''' and right alignment. Both headers use the same test, and so does the footer tax cell, so
        ''' all of them show or hide together.
        ''' </summary>
        Public Sub __DataBind__control140(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width: 10%; text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width: 10%; text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Fills a template container with the header literal only. Data binding on that container
        ''' then supplies the tax column styles.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control139(ByVal __ctrl As Control)
            Dim header As DataBoundLiteralControl = __BuildControl__control140()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(header)
        End Sub

        ''' <summary>
        ''' Builds the start of a repeater row: three static strings around two bound slots. The
        ''' first slot sits inside the data-slno attribute and the second is the first cell's text.
        ''' The last static string leaves a second cell open for whatever is added after this
        ''' literal.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control142() As DataBoundLiteralControl
            Dim result As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                <body>" & vbCrLf & "                                    <tr data-slno='")
            ctrl.SetStaticString(1, "'>" & vbCrLf & "                                        <td style="""">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(2, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style="""">" & vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control142
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Numbers the row from 1. ItemIndex is zero-based, so the third item (index 2) renders
        ''' data-slno='3' and also shows 3 in the first cell. Both slots use the same expression,
        ''' which keeps the attribute and the visible number in step.
        ''' </summary>
        Public Sub __DataBind__control142(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Builds the category text box, disabled so it cannot be edited. Browsers do not post
        ''' disabled inputs, so its text does not come back on postback; the hidden hfCategory
        ''' input, bound to CategoryCode, is the one that posts.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control143() As TextBox
            Dim result As TextBox
            Dim ctrl As TextBox = New TextBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtCategory"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 91%;")
            ctrl.Enabled = False
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control143
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Shows the bound item's "Category" value. Container.DataItem is typed Object, so
        ''' ("Category") is a late-bound default-indexer lookup; an item without that entry fails
        ''' during DataBind, not at compile time.
        ''' </summary>
        Public Sub __DataBinding__control143(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As TextBox = CType(sender, TextBox)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(Container.DataItem("Category"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the hidden category-code input. Unlike the disabled category box, its value is
        ''' posted back.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control144() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfCategory"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control144
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Writes CategoryCode as text using the current culture, with the same late-bound lookup
        ''' as the category box.
        ''' </summary>
        Public Sub __DataBinding__control144(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("CategoryCode"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds hidden input hfrtCode, which is filled per row at bind time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control145() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfrtCode"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control145
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Copies RT_CODE into this row's hidden input. Each row gets its own instance, named
        ''' within its RepeaterItem, so the ID repeats across rows without clashing.
        ''' </summary>
        Public Sub __DataBinding__control145(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("RT_CODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds hidden input hfRcCode, which is filled per row at bind time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control146() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfRcCode"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control146
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Copies RC_CODE into this row's hidden input, so the value posts back with the row.
        ''' </summary>
        Public Sub __DataBinding__control146(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("RC_CODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds hidden input hfdetlRmslno, which is filled per row at bind time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control147() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfdetlRmslno"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control147
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Copies RM_SLNO into this row's hidden input. This is the bound item's own column, not
        ''' the display row number set from ItemIndex.
        ''' </summary>
        Public Sub __DataBinding__control147(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("RM_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds hidden input hfOccup, which is filled per row at bind time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control148() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfOccup"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control148
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Copies RMC_OCCUPBY into this row's hidden input.
        ''' </summary>
        Public Sub __DataBinding__control148(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("RMC_OCCUPBY"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the editable rate input. MaxLength 14 caps the typed length in the browser, and
        ''' every key press goes through the client function NumbersOnly; a false return from it
        ''' cancels the key.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control149() As HtmlInputText
            Dim result As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtRate"
            ctrl.MaxLength = 14
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 91%; text-align: right;")
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control149
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Shows RentAmt converted with the current culture. A decimal 1500.5, for example, renders
        ''' as "1500.5" under a culture using a decimal point and as "1500,5" under one using a
        ''' comma.
        ''' </summary>
        Public Sub __DataBinding__control149(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("RentAmt"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds hidRate, bound to the same RentAmt as the rate box. A postback therefore carries
        ''' both the rate as first bound and the rate as the user left it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control150() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidRate"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control150
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Same conversion as the rate box, so the two values match when the row is first rendered.
        ''' </summary>
        Public Sub __DataBinding__control150(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("RentAmt"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the days box. Like the category box, it is disabled, so its text is not posted;
        ''' hidDays carries the same Days value back.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control151() As TextBox
            Dim result As TextBox
            Dim ctrl As TextBox = New TextBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblDays"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 91%; text-align: right;")
            ctrl.Enabled = False
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control151
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Shows the item's Days value, converted with the current culture.
        ''' </summary>
        Public Sub __DataBinding__control151(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As TextBox = CType(sender, TextBox)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(Container.DataItem("Days"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds hidDays, the posted copy of the Days value shown in the disabled days box.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control152() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidDays"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control152
            result = ctrl
            Return result
        End Function

        ''' <summary>
        ''' Binds the same Days column as the days box, so the shown and posted values start out
        ''' equal.
        ''' </summary>
        Public Sub __DataBinding__control152(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(Container.DataItem("Days"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the gross amount box. It is skinned first, then given its ID, right-aligned style
        ''' and disabled state, and its text comes from its DataBinding handler.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control153() As TextBox
            Dim result As TextBox
            Dim ctrl As TextBox = New TextBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblGross"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 91%; text-align: right;")
            ctrl.Enabled = False
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control153
            result = ctrl
            Return result
        End Function
    End Class
End Namespace
