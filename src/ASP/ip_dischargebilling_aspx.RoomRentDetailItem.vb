' Builds the per-row controls of a billing repeater, fills them from each row's data, and builds a
' few cells for a totals row. Most __BuildControl__ functions create one control, give it an ID,
' skin and inline style, and attach a matching data-binding handler. __BuildControl__control141
' then adds those controls to a container, separated by literal HTML fragments, in render order,
' so the order of its calls fixes the table's column order. When the repeater binds an item, each
' handler casts its control's BindingContainer to a RepeaterItem and copies one column of the
' item's DataItem into Text, Value or Checked. Two literal controls read the page's hidTaxenabled
' field at binding time to show or hide the tax cells.
Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class ip_dischargebilling_aspx
        Inherits Global.IP_DischargeBilling

        ''' <summary>
        ''' Handles DataBinding for the gross-amount TextBox of one repeater row, copying the row's
        ''' Grossamnt column into its Text. dataItem is typed Object, so the column lookup is
        ''' late-bound and a misspelled column name fails only at run time, not at compile time.
        ''' </summary>
        Public Sub __DataBinding__control153(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As TextBox = CType(sender, TextBox)
            ' BindingContainer is a RepeaterItem only while this box sits in a repeater item
            ' template; placed anywhere else, this CType throws InvalidCastException.
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            ' Convert.ToString turns Nothing or DBNull into an empty string, and formats numbers
            ' by the request thread's culture: 1234.5 shows as "1234.5" under en-US but "1234,5"
            ' under de-DE, so any code that parses this text back must use the same culture.
            target.Text = Convert.ToString(dataItem("Grossamnt"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the editable discount-percent box of a row and attaches the handler that fills
        ''' it when the item binds.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control154() As TextBox
            Dim result As TextBox
            Dim target As TextBox = New TextBox()
            ' Ties the box to this page so relative URLs and template-relative paths resolve
            ' against the page.
            target.TemplateControl = Me
            ' The skin is applied before ID and style are set, so the explicit settings below
            ' override anything the theme's skin sets for TextBox.
            target.ApplyStyleSheetSkin(Me)
            ' The same ID is reused in every row; RepeaterItem is a naming container, so each
            ' row's rendered client ID stays distinct.
            target.ID = "txtDiscountPerc"
            ' Sets the inline style through IAttributeAccessor, so it renders as the element's
            ' style attribute on top of any skin styling.
            CType(target, IAttributeAccessor).SetAttribute("Style", "width: 91%; text-align: right;")
            AddHandler target.DataBinding, AddressOf __DataBinding__control154
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Copies the row's DiscountPerc column into the visible, editable discount-percent box.
        ''' </summary>
        Public Sub __DataBinding__control154(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As TextBox = CType(sender, TextBox)
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            target.Text = Convert.ToString(dataItem("DiscountPerc"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the hidden field that travels with the discount-percent box in each row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control155() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim target As HtmlInputHidden = New HtmlInputHidden()
            target.TemplateControl = Me
            ' Keeps the rendered input's type as hidden, so the value is posted with the form but
            ' not shown.
            CType(target, IAttributeAccessor).SetAttribute("type", "hidden")
            target.ID = "hfDiscountPerc"
            AddHandler target.DataBinding, AddressOf __DataBinding__control155
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Gives the hidden field the same DiscountPerc value that txtDiscountPerc receives. The
        ''' form post then carries the bound value alongside whatever the user types into the
        ''' visible box.
        ''' </summary>
        Public Sub __DataBinding__control155(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            target.Value = Convert.ToString(dataItem("DiscountPerc"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the editable discount-amount box, styled and skinned the same way as the
        ''' discount-percent box.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control156() As TextBox
            Dim result As TextBox
            Dim target As TextBox = New TextBox()
            target.TemplateControl = Me
            target.ApplyStyleSheetSkin(Me)
            target.ID = "txtDiscount"
            CType(target, IAttributeAccessor).SetAttribute("Style", "width: 91%; text-align: right;")
            AddHandler target.DataBinding, AddressOf __DataBinding__control156
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Copies the row's discount column into the discount-amount box. Nothing or DBNull renders
        ''' as an empty box.
        ''' </summary>
        Public Sub __DataBinding__control156(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As TextBox = CType(sender, TextBox)
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            target.Text = Convert.ToString(dataItem("discount"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the hidden companion field for the discount-amount box.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control157() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim target As HtmlInputHidden = New HtmlInputHidden()
            target.TemplateControl = Me
            CType(target, IAttributeAccessor).SetAttribute("type", "hidden")
            target.ID = "hfDiscount"
            AddHandler target.DataBinding, AddressOf __DataBinding__control157
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Stores the bound discount value in the hidden field, so it is posted even after the
        ''' visible box has been edited.
        ''' </summary>
        Public Sub __DataBinding__control157(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            target.Value = Convert.ToString(dataItem("discount"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the net-amount display box. Despite its ID it is a TextBox, not a Label, so it
        ''' keeps the input look of the other cells.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control158() As TextBox
            Dim result As TextBox
            Dim target As TextBox = New TextBox()
            target.TemplateControl = Me
            target.ApplyStyleSheetSkin(Me)
            target.ID = "lblNet"
            CType(target, IAttributeAccessor).SetAttribute("Style", "width: 91%; text-align: right;")
            ' A disabled input renders greyed out and browsers leave it out of the form post, so
            ' the net amount is display-only in the row.
            target.Enabled = False
            AddHandler target.DataBinding, AddressOf __DataBinding__control158
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Copies the row's netamnt column into the disabled net-amount box.
        ''' </summary>
        Public Sub __DataBinding__control158(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As TextBox = CType(sender, TextBox)
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            target.Text = Convert.ToString(dataItem("netamnt"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the disabled co-percent box. Its value reaches the server only through the
        ''' paired hidCoperc field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control159() As TextBox
            Dim result As TextBox
            Dim target As TextBox = New TextBox()
            target.TemplateControl = Me
            target.ApplyStyleSheetSkin(Me)
            target.ID = "txtCoperc"
            CType(target, IAttributeAccessor).SetAttribute("Style", "width: 91%; text-align: right;")
            ' Disabled inputs are not submitted, which is why the same CoPerc value is also bound
            ' into a hidden field.
            target.Enabled = False
            AddHandler target.DataBinding, AddressOf __DataBinding__control159
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Copies the row's CoPerc column into the read-only co-percent box.
        ''' </summary>
        Public Sub __DataBinding__control159(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As TextBox = CType(sender, TextBox)
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            target.Text = Convert.ToString(dataItem("CoPerc"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the hidden field that carries the co-percent value in the form post.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control160() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim target As HtmlInputHidden = New HtmlInputHidden()
            target.TemplateControl = Me
            CType(target, IAttributeAccessor).SetAttribute("type", "hidden")
            target.ID = "hidCoperc"
            AddHandler target.DataBinding, AddressOf __DataBinding__control160
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Binds the same CoPerc value as the visible box. This hidden copy is the one a postback
        ''' actually sends.
        ''' </summary>
        Public Sub __DataBinding__control160(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            target.Value = Convert.ToString(dataItem("CoPerc"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the disabled box that shows a row's co-percent amount.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control161() As TextBox
            Dim result As TextBox
            Dim target As TextBox = New TextBox()
            target.TemplateControl = Me
            target.ApplyStyleSheetSkin(Me)
            target.ID = "lblCopercAmt"
            CType(target, IAttributeAccessor).SetAttribute("Style", "width: 91%; text-align: right;")
            target.Enabled = False
            AddHandler target.DataBinding, AddressOf __DataBinding__control161
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Copies the row's CopercAmt column into the read-only amount box.
        ''' </summary>
        Public Sub __DataBinding__control161(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As TextBox = CType(sender, TextBox)
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            target.Text = Convert.ToString(dataItem("CopercAmt"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the markup that closes the co-percent-amount cell and opens the tax-percent cell
        ''' with a style chosen at binding time.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control162() As DataBoundLiteralControl
            Dim result As DataBoundLiteralControl
            ' Two static strings and one bound string render interleaved as static 0, bound 0,
            ' static 1, producing "</td><td style='" + style + "'>".
            Dim target As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            target.TemplateControl = Me
            ' Static part 0 closes the previous cell and leaves the new cell's style attribute
            ' open, ready for the bound value.
            target.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style='")
            ' Static part 1 closes the style attribute and the opening td tag.
            target.SetStaticString(1, "'>" & vbCrLf & "                                            ")
            AddHandler target.DataBinding, AddressOf __DataBind__control162
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Picks the tax-percent cell's style from the page-level hidTaxenabled field, not from the
        ''' row's data, so every row gets the same choice.
        ''' </summary>
        Public Sub __DataBind__control162(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(target.BindingContainer, RepeaterItem)
            ' Example: with hidTaxenabled.Value = "N" the cell renders as <td
            ' style='Display:none'> and is hidden. Any other value renders it 10% wide and
            ' right-aligned.
            target.SetDataBoundString(0, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width: 10%; text-align: right;"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Creates the disabled tax-percent box that sits in the cell whose visibility is decided
        ''' above.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control163() As TextBox
            Dim result As TextBox
            Dim target As TextBox = New TextBox()
            target.TemplateControl = Me
            target.ApplyStyleSheetSkin(Me)
            target.ID = "txtTaxper"
            CType(target, IAttributeAccessor).SetAttribute("Style", "width: 91%; text-align: right;")
            ' Read-only like the other computed columns, so the tax percent is not posted back
            ' from this box.
            target.Enabled = False
            AddHandler target.DataBinding, AddressOf __DataBinding__control163
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Copies the row's Taxper column into the tax-percent box.
        ''' </summary>
        Public Sub __DataBinding__control163(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As TextBox = CType(sender, TextBox)
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            target.Text = Convert.ToString(dataItem("Taxper"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the hidden field for a row's tax code. The tax code has no visible control in
        ''' the row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control164() As HtmlInputHidden
            Dim result As HtmlInputHidden
            Dim target As HtmlInputHidden = New HtmlInputHidden()
            target.TemplateControl = Me
            CType(target, IAttributeAccessor).SetAttribute("type", "hidden")
            target.ID = "hidTaxcode"
            AddHandler target.DataBinding, AddressOf __DataBinding__control164
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Stores the row's Taxcode column so the code is posted with the form for this row.
        ''' </summary>
        Public Sub __DataBinding__control164(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            target.Value = Convert.ToString(dataItem("Taxcode"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the same conditional cell break as the tax-percent literal, this time opening
        ''' the tax-amount cell.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control165() As DataBoundLiteralControl
            Dim result As DataBoundLiteralControl
            Dim target As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            target.TemplateControl = Me
            target.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style='")
            ' As with the tax-percent cell, static part 1 ends the style attribute that the bound
            ' string fills.
            target.SetStaticString(1, "'>" & vbCrLf & "                                            ")
            AddHandler target.DataBinding, AddressOf __DataBind__control165
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Applies the hidTaxenabled test to the tax-amount cell, so it is hidden or shown together
        ''' with the tax-percent cell.
        ''' </summary>
        Public Sub __DataBind__control165(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            item = CType(target.BindingContainer, RepeaterItem)
            ' Example: "N" yields style='Display:none'; any other value yields 'width: 10%;
            ' text-align: right;'.
            target.SetDataBoundString(0, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width: 10%; text-align: right;"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Creates the disabled tax-amount box for the row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control166() As TextBox
            Dim result As TextBox
            Dim target As TextBox = New TextBox()
            target.TemplateControl = Me
            target.ApplyStyleSheetSkin(Me)
            target.ID = "txtTaxAmt"
            CType(target, IAttributeAccessor).SetAttribute("Style", "width: 91%; text-align: right;")
            ' Disabled, so the amount is display-only and is not included in the form post.
            target.Enabled = False
            AddHandler target.DataBinding, AddressOf __DataBinding__control166
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Copies the row's Taxamt column into the tax-amount box.
        ''' </summary>
        Public Sub __DataBinding__control166(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As TextBox = CType(sender, TextBox)
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            target.Text = Convert.ToString(dataItem("Taxamt"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Creates the insured indicator as a plain HTML checkbox rather than a web-control
        ''' CheckBox.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control167() As HtmlInputCheckBox
            Dim result As HtmlInputCheckBox
            Dim target As HtmlInputCheckBox = New HtmlInputCheckBox()
            target.TemplateControl = Me
            CType(target, IAttributeAccessor).SetAttribute("type", "checkbox")
            target.ID = "chkInsured"
            ' A disabled checkbox cannot be toggled and is not submitted, so it only shows the
            ' bound state.
            target.Disabled = True
            AddHandler target.DataBinding, AddressOf __DataBinding__control167
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Sets the insured checkbox from the row's Insured column.
        ''' </summary>
        Public Sub __DataBinding__control167(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As RepeaterItem
            Dim target As HtmlInputCheckBox = CType(sender, HtmlInputCheckBox)
            item = CType(target.BindingContainer, RepeaterItem)
            Dim dataItem As Object = item.DataItem
            ' The comparison is late-bound on the column value. For example, Insured = "Y" checks
            ' the box and "N" leaves it unchecked. IIf returns Object, so CBool unboxes the chosen
            ' Boolean.
            target.Checked = CBool(IIf(dataItem("Insured") = "Y", True, False))
        End Sub

        ''' <summary>
        ''' Fills the given container with one repeater row's controls and the literal HTML between
        ''' them. Each AddParsedSubObject appends to the container's Controls, so the call order is
        ''' the render order and the column order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control141(ByVal container As Control)
            Dim headLiteral As DataBoundLiteralControl = __BuildControl__control142()
            Dim secondBox As TextBox
            Dim hidden7 As HtmlInputHidden
            Dim grossBox, discountPercBox As TextBox
            Dim discountPercHidden As HtmlInputHidden
            Dim discountBox As TextBox
            Dim discountHidden As HtmlInputHidden
            Dim netBox, copercBox As TextBox
            Dim copercHidden As HtmlInputHidden
            Dim firstBox, copercAmtBox As TextBox
            Dim taxPercLiteral As DataBoundLiteralControl
            Dim taxPercBox As TextBox
            Dim taxCodeHidden As HtmlInputHidden
            Dim taxAmtLiteral As DataBoundLiteralControl
            Dim taxAmtBox As TextBox
            Dim insuredBox As HtmlInputCheckBox
            Dim hidden1, hidden2, hidden3, hidden4, hidden5 As HtmlInputHidden
            Dim inputText As HtmlInputText
            Dim hidden6 As HtmlInputHidden
            ' Parsed sub-objects are added through the container's IParserAccessor, the same path
            ' the page parser uses for template content.
            Dim parser As IParserAccessor = container
            ' The bound head literal goes first and opens the row before the first cell's
            ' controls.
            parser.AddParsedSubObject(headLiteral)
            firstBox = __BuildControl__control143()
            parser.AddParsedSubObject(firstBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden1 = __BuildControl__control144()
            parser.AddParsedSubObject(hidden1)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden2 = __BuildControl__control145()
            parser.AddParsedSubObject(hidden2)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden3 = __BuildControl__control146()
            parser.AddParsedSubObject(hidden3)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden4 = __BuildControl__control147()
            parser.AddParsedSubObject(hidden4)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden5 = __BuildControl__control148()
            parser.AddParsedSubObject(hidden5)
            ' Each literal of this form closes the current cell and opens the next right-aligned
            ' cell, so one such literal sits between columns.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">" & vbCrLf & "                                            "))
            inputText = __BuildControl__control149()
            parser.AddParsedSubObject(inputText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden6 = __BuildControl__control150()
            parser.AddParsedSubObject(hidden6)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">" & vbCrLf & "                                            "))
            secondBox = __BuildControl__control151()
            parser.AddParsedSubObject(secondBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden7 = __BuildControl__control152()
            parser.AddParsedSubObject(hidden7)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">" & vbCrLf & "                                            "))
            ' The gross-amount box occupies a cell on its own, with no hidden companion.
            grossBox = __BuildControl__control153()
            parser.AddParsedSubObject(grossBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">" & vbCrLf & "                                            "))
            discountPercBox = __BuildControl__control154()
            parser.AddParsedSubObject(discountPercBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            ' The hidden discount-percent field shares the visible box's cell, so both render in
            ' the same td.
            discountPercHidden = __BuildControl__control155()
            parser.AddParsedSubObject(discountPercHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">" & vbCrLf & "                                            "))
            discountBox = __BuildControl__control156()
            parser.AddParsedSubObject(discountBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            discountHidden = __BuildControl__control157()
            parser.AddParsedSubObject(discountHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">" & vbCrLf & "                                            "))
            ' The net amount sits alone in its cell, like the gross amount.
            netBox = __BuildControl__control158()
            parser.AddParsedSubObject(netBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">" & vbCrLf & "                                            "))
            copercBox = __BuildControl__control159()
            parser.AddParsedSubObject(copercBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            copercHidden = __BuildControl__control160()
            parser.AddParsedSubObject(copercHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">" & vbCrLf & "                                            "))
            ' No plain literal follows the co-percent amount, because the next bound literal
            ' itself closes this cell and opens the tax cell.
            copercAmtBox = __BuildControl__control161()
            parser.AddParsedSubObject(copercAmtBox)
            ' The tax-percent cell is opened by a bound literal so its style can hide it when tax
            ' is disabled.
            taxPercLiteral = __BuildControl__control162()
            parser.AddParsedSubObject(taxPercLiteral)
            taxPercBox = __BuildControl__control163()
            parser.AddParsedSubObject(taxPercBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            ' The tax code hidden field sits in the tax-percent cell, so it is hidden along with
            ' that cell.
            taxCodeHidden = __BuildControl__control164()
            parser.AddParsedSubObject(taxCodeHidden)
            ' The tax-amount cell is likewise opened by a bound literal and shares the same
            ' show-or-hide rule.
            taxAmtLiteral = __BuildControl__control165()
            parser.AddParsedSubObject(taxAmtLiteral)
            taxAmtBox = __BuildControl__control166()
            parser.AddParsedSubObject(taxAmtBox)
            ' Closes the tax-amount cell and opens a centered cell for the insured checkbox.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: center;"">" & vbCrLf & "                                            "))
            insuredBox = __BuildControl__control167()
            parser.AddParsedSubObject(insuredBox)
            ' Ends the last cell and the table row, so every row's markup finishes here.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </body>" & vbCrLf & "                            "))
        End Sub

        ''' <summary>
        ''' Creates the static "Total" caption label. It has no data-binding handler, so its text
        ''' never changes on binding.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control170() As Label
            Dim result As Label
            Dim target As Label = New Label()
            ' The skin is applied first, so the ID, style and text set afterwards override the
            ' theme's Label skin.
            target.ApplyStyleSheetSkin(Me)
            target.ID = "lblTotal"
            CType(target, IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: left;")
            target.Text = "Total"
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Creates a server-side td named tdAmount that holds the Total caption.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control169() As HtmlTableCell
            Dim result As HtmlTableCell
            ' The tag name passed to HtmlTableCell makes it render as a td element.
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            cell.TemplateControl = Me
            cell.ID = "tdAmount"
            CType(cell, IAttributeAccessor).SetAttribute("style", "")
            ' Align renders as the cell's align attribute, left-aligning the caption.
            cell.Align = "left"
            Dim totalLabel As Label
            Dim parser As IParserAccessor = cell
            ' Whitespace literals around the label only keep the rendered markup indented.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            totalLabel = __BuildControl__control170()
            parser.AddParsedSubObject(totalLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            result = cell
            Return result
        End Function

        ''' <summary>
        ''' Creates the disabled gross-total box. It has no data-binding handler, so it starts empty
        ''' here.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control172() As TextBox
            Dim result As TextBox
            Dim target As TextBox = New TextBox()
            target.ApplyStyleSheetSkin(Me)
            target.ID = "lblGrossAmount"
            CType(target, IAttributeAccessor).SetAttribute("Style", "width: 93%; text-align: right;")
            ' Disabled, so the gross total is display-only and is not posted from the browser.
            target.Enabled = False
            result = target
            Return result
        End Function

        ''' <summary>
        ''' Creates the right-aligned td named td3 that wraps the gross-total box.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control171() As HtmlTableCell
            Dim result As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            cell.TemplateControl = Me
            cell.ID = "td3"
            CType(cell, IAttributeAccessor).SetAttribute("style", "")
            cell.Align = "right"
            Dim grossBox As TextBox
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            ' The gross-total box is built here and added as the cell's only non-whitespace child.
            grossBox = __BuildControl__control172()
            parser.AddParsedSubObject(grossBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            result = cell
            Return result
        End Function

        ''' <summary>
        ''' Creates a disabled TextBox with the ID lblCocession, styled like the gross-total box and
        ''' without a data-binding handler.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control174() As TextBox
            Dim result As TextBox
            Dim target As TextBox = New TextBox()
            target.ApplyStyleSheetSkin(Me)
            target.ID = "lblCocession"
            CType(target, IAttributeAccessor).SetAttribute("Style", "width: 93%; text-align: right;")
            ' Disabled like the other totals boxes, so its value is shown but not included in the
            ' form post.
            target.Enabled = False
            result = target
            Return result
        End Function

    End Class
End Namespace
