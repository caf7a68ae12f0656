' Builds part of the page's control tree: a repeater table of billed rows, followed by a run of
' page-level hidden inputs. The section builder (__BuildControl__control206) adds static markup,
' then the repeater, then the hidden inputs, in render order. The repeater's item template
' (control209) and footer template (control221) call the small build functions here; each creates
' one control, sets its ID and, where it shows row data, attaches a DataBinding handler. Those
' handlers run only when the repeater is data-bound. They read columns from the row's DataItem and
' the page inputs hidTaxenabled and hiddecimalcount, so those two inputs must hold their values
' before binding.
Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    '''<summary>
    '''Control __BuildControl__control213.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control213() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ' A new input is created on every call, and the item template calls this once per repeater
        ' row, so each row owns its own copy.
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden

        ' Links the input to this page as its owning template control, so template-relative
        ' lookups resolve against the page rather than the repeater.
        ctrl.TemplateControl = Me
        ' Goes through IAttributeAccessor so type="hidden" lands in the attribute collection and
        ' is written out as markup.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' The same ID is given to every row's copy. RepeaterItem is a naming container, so each
        ' copy still gets a distinct UniqueID and ClientID, and FindControl("hdfsurgerybillamt")
        ' on a given RepeaterItem returns that row's copy.
        ctrl.ID = "hdfsurgerybillamt"

        ' The value is filled in by this handler at data-binding time, not here. Without the
        ' handler the input would render with an empty value.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control213

        Return ctrl

    End Function

    ''' <summary>
    ''' Runs once per row when the repeater binds and copies the row's AMOUNT column into the hidden
    ''' input.
    ''' </summary>
    Sub __DataBinding__control213(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim BindingContainer As System.Web.UI.WebControls.RepeaterItem

        Target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        ' The cast holds only while this input sits directly in the repeater's templates. Placed
        ' inside another naming container, BindingContainer would no longer be a RepeaterItem and
        ' the cast would fail.
        BindingContainer = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' DataItem is indexed by column name through late binding, so the bound source must expose
        ' a string-keyed default member. Convert.ToString with CurrentCulture makes the text
        ' culture-dependent: 1500.75 renders as "1500.75" under a dot-decimal culture and
        ' "1500,75" under a comma-decimal one. A Nothing or DBNull value gives an empty string.
        Target.Value = Convert.ToString(BindingContainer.DataItem("AMOUNT"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    '''<summary>
    '''Control __BuildControl__control214.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control214() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdfDiscamt1"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control214

        Return ctrl

    End Function

    ''' <summary>
    ''' Per-row binding for hdfDiscamt1. It takes its value from SRN_THEARDIS, converted with the
    ''' current culture like the other row inputs.
    ''' </summary>
    Sub __DataBinding__control214(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim BindingContainer As System.Web.UI.WebControls.RepeaterItem

        Target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        BindingContainer = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        Target.Value = Convert.ToString(BindingContainer.DataItem("SRN_THEARDIS"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    '''<summary>
    '''Control __BuildControl__control215.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control215() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdfDiscamt2"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control215

        Return ctrl

    End Function

    Sub __DataBinding__control215(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim BindingContainer As System.Web.UI.WebControls.RepeaterItem

        Target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        BindingContainer = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' hdfDiscamt2 is filled from SRN_OPERDIS. Within the discount pair, the input numbered 1
        ' takes the SRN_THEAR… column and the input numbered 2 takes the SRN_OPER… column.
        Target.Value = Convert.ToString(BindingContainer.DataItem("SRN_OPERDIS"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    '''<summary>
    '''Control __BuildControl__control216.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control216() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdfCoapymentamt1"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control216

        Return ctrl

    End Function

    Sub __DataBinding__control216(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim BindingContainer As System.Web.UI.WebControls.RepeaterItem

        Target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        BindingContainer = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' The copayment pair is ordered the other way: hdfCoapymentamt1 takes SRN_OPERCOPAYAMT and
        ' hdfCoapymentamt2 (below) takes SRN_THERCOPAYAMT. Check both pairs before changing any
        ' client code that reads them by index.
        Target.Value = Convert.ToString(BindingContainer.DataItem("SRN_OPERCOPAYAMT"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    '''<summary>
    '''Control __BuildControl__control217.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control217() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdfCoapymentamt2"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control217

        Return ctrl

    End Function

    Sub __DataBinding__control217(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim BindingContainer As System.Web.UI.WebControls.RepeaterItem

        Target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        BindingContainer = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        Target.Value = Convert.ToString(BindingContainer.DataItem("SRN_THERCOPAYAMT"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    '''<summary>
    '''Control __BuildControl__control218.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control218() As System.Web.UI.DataBoundLiteralControl
        Dim ctrl As System.Web.UI.DataBoundLiteralControl

        ' The literal holds three static strings and two data-bound strings, rendered interleaved:
        ' static 0, bound 0, static 1, bound 1, static 2. Both counts must match the
        ' SetStaticString and SetDataBoundString indexes used below.
        ctrl = New System.Web.UI.DataBoundLiteralControl(3, 2)

        ctrl.TemplateControl = Me

        ' Static 0 closes the cell holding the hidden inputs and stops just inside a style
        ' attribute's opening quote. Bound string 0 is therefore written as the CSS of the new tax
        ' cell.
        ctrl.SetStaticString(0, _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td style='")
        ' Static 1 closes that style attribute and the tag, so bound string 1 (the formatted tax)
        ' becomes the cell's text.
        ctrl.SetStaticString(1, _
                "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            ")
        ctrl.SetStaticString(2, _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            ")

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control218

        Return ctrl

    End Function

    ''' <summary>
    ''' Fills the row's tax cell. It reads both the row's TaxAmount and two page-level hidden
    ''' inputs, so those inputs must be set before the repeater is data-bound.
    ''' </summary>
    Sub __DataBind__control218(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.DataBoundLiteralControl
        Dim BindingContainer As System.Web.UI.WebControls.RepeaterItem

        Target = CType(sender, System.Web.UI.DataBoundLiteralControl)
        BindingContainer = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' If hidTaxenabled holds "N", the cell renders as <td style='Display:none'>. Any other
        ' value, including empty, gives <td style='text-align: right;'>. The footer's tax cell
        ' applies the same rule so the column stays aligned.
        Target.SetDataBoundString(0, Convert.ToString(IIf((hidTaxenabled.Value) = "N", "Display:none", "text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
        ' Example with TaxAmount 12.5: when hiddecimalcount is 3 the cell shows "12.500",
        ' otherwise "12.50". IIf evaluates both String.Format calls before choosing one. CDbl
        ' requires hiddecimalcount to hold numeric text when binding runs.
        Target.SetDataBoundString(1, Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", BindingContainer.DataItem("TaxAmount")), String.Format("{0:f2}", BindingContainer.DataItem("TaxAmount"))), System.Globalization.CultureInfo.CurrentCulture))
    End Sub
    '''<summary>
    '''Control __BuildControl__control219.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control219() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSurTax"

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control219

        Return ctrl

    End Function

    Sub __DataBinding__control219(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim BindingContainer As System.Web.UI.WebControls.RepeaterItem

        Target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        BindingContainer = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' hidSurTax takes TaxAmount through Convert.ToString only. It keeps the raw value, not the
        ' two- or three-place text shown in the visible cell, so scripts reading it get the
        ' unrounded figure.
        Target.Value = Convert.ToString(BindingContainer.DataItem("TaxAmount"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    '''<summary>
    '''Control __BuildControl__control220.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control220() As System.Web.UI.DataBoundLiteralControl
        Dim ctrl As System.Web.UI.DataBoundLiteralControl

        ' One data-bound string sits between two static strings, so the row's SR_SLNO lands
        ' exactly where static 0 ends.
        ctrl = New System.Web.UI.DataBoundLiteralControl(2, 1)

        ctrl.TemplateControl = Me

        ctrl.SetStaticString(0, _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td style=""width: 3%;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            <img src='../img/TreatmentSum.png' id=""btnTrSummary"" alt=""Treatment Summary"" class='NewButton PToolClick' title='Surgery Details' data-srslno='")
        ' Static 1 closes the last cell and the table row. This literal must therefore stay the
        ' last child the item template adds.
        ctrl.SetStaticString(1, _
                "' style=""margin-top: 2px; margin-left: 5px; padding: 1px; margin-right: 5px; display: inline;"" />" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                </body>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            ")

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control220

        Return ctrl

    End Function

    Sub __DataBind__control220(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.DataBoundLiteralControl
        Dim BindingContainer As System.Web.UI.WebControls.RepeaterItem

        Target = CType(sender, System.Web.UI.DataBoundLiteralControl)
        BindingContainer = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' SR_SLNO is converted with the current culture and written into the attribute as is.
        Target.SetDataBoundString(0, Convert.ToString(BindingContainer.DataItem("SR_SLNO"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    '''<summary>
    '''Control __BuildControl__control209.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Sub __BuildControl__control209(ByVal __ctrl As System.Web.UI.Control)

        ' Item template builder: the repeater calls it once per data row, with the new
        ' RepeaterItem as __ctrl. The order of AddParsedSubObject calls is the render order and
        ' the child index order within each item.
        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        ' control210, control211 and control212 produce the start of the row. The hidden inputs
        ' added from control213 through control217 render inside the cell that control218's first
        ' static string closes.
        Dim __ctrl1 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control210
        __parser.AddParsedSubObject(__ctrl1)

        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control211
        __parser.AddParsedSubObject(__ctrl2)

        Dim __ctrl3 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control212
        __parser.AddParsedSubObject(__ctrl3)

        Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control213
        __parser.AddParsedSubObject(__ctrl4)

        ' These literals only add a line break and indentation to the output HTML. Removing them
        ' changes formatting but not behaviour.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl5 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control214
        __parser.AddParsedSubObject(__ctrl5)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl6 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control215
        __parser.AddParsedSubObject(__ctrl6)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl7 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control216
        __parser.AddParsedSubObject(__ctrl7)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl8 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control217
        __parser.AddParsedSubObject(__ctrl8)

        ' control218 must follow the hidden inputs, because it closes their cell and opens the tax
        ' cell that it then fills.
        Dim __ctrl9 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control218
        __parser.AddParsedSubObject(__ctrl9)

        ' hidSurTax is placed after control218, so it renders inside the tax cell next to the
        ' formatted amount.
        Dim __ctrl10 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control219
        __parser.AddParsedSubObject(__ctrl10)

        ' The image cell and the row close come last. Nothing may be added after this without
        ' landing outside the row.
        Dim __ctrl11 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control220
        __parser.AddParsedSubObject(__ctrl11)
    End Sub


    '''<summary>
    '''Control __BuildControl__control223.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control223() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        ctrl = New System.Web.UI.WebControls.Label

        ' The stylesheet skin is applied before ID, Style and Text are set, so the explicit values
        ' assigned below take precedence over any skin values.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblTotal"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 93%; text-align: left; font-size: 14px; font-weight: bold;")
        ' The footer labels all start with the text "Total"; any other figure has to be assigned
        ' to the label after the tree is built.
        ctrl.Text = "Total"

        Return ctrl

    End Function

    '''<summary>
    '''Control __BuildControl__control222.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control222() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        ' The "td" tag name makes this server-side cell render as a plain table cell.
        ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")

        ctrl.TemplateControl = Me
        ' The ID lets server code find the cell through FindControl on the footer item and change
        ' it, for example its visibility.
        ctrl.ID = "tdAmount"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 7%;")
        ctrl.Align = "center"

        ' Children added through the parser accessor render inside the cell, in order: whitespace,
        ' the label, whitespace.
        Dim __parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))

        Dim __ctrl As System.Web.UI.WebControls.Label = Me.__BuildControl__control223
        __parser.AddParsedSubObject(__ctrl)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))

        Return ctrl

    End Function

    '''<summary>
    '''Control __BuildControl__control225.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control225() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        ctrl = New System.Web.UI.WebControls.Label

        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblnetItem"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right;")
        ctrl.Text = "Total"

        Return ctrl

    End Function

    '''<summary>
    '''Control __BuildControl__control224.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control224() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell

        ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")

        ctrl.TemplateControl = Me
        ' Same shape as tdAmount, but right-aligned and holding lblnetItem.
        ctrl.ID = "tdBalance"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 8%;")
        ctrl.Align = "right"

        Dim __parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))

        Dim __ctrl As System.Web.UI.WebControls.Label = Me.__BuildControl__control225
        __parser.AddParsedSubObject(__ctrl)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))

        Return ctrl

    End Function

    '''<summary>
    '''Control __BuildControl__control226.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control226() As System.Web.UI.DataBoundLiteralControl
        Dim ctrl As System.Web.UI.DataBoundLiteralControl

        ' The literal opens a td whose closing tag is written by control221's last literal.
        ' lblTotTax, added between them, therefore renders inside this cell.
        ctrl = New System.Web.UI.DataBoundLiteralControl(2, 1)

        ctrl.TemplateControl = Me

        ' Static 0 stops inside the style attribute quote, so the bound string becomes the cell's
        ' CSS.
        ctrl.SetStaticString(0, _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <td align=""right"" style='")
        ctrl.SetStaticString(1, _
                "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        ")

        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control226

        Return ctrl

    End Function

    ''' <summary>
    ''' Footer binding for the tax total cell. It does not read DataItem, since footer items are
    ''' created without a data row; it depends only on hidTaxenabled.
    ''' </summary>
    Sub __DataBind__control226(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Target As System.Web.UI.DataBoundLiteralControl
        Dim BindingContainer As System.Web.UI.WebControls.RepeaterItem

        Target = CType(sender, System.Web.UI.DataBoundLiteralControl)
        BindingContainer = CType(Target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Same rule as the row tax cell: "N" gives Display:none and any other value gives right
        ' alignment. Rows and footer hide or show the tax column together.
        Target.SetDataBoundString(0, Convert.ToString(IIf((hidTaxenabled.Value) = "N", "Display:none", "text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    '''<summary>
    '''Control __BuildControl__control227.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControl__control227() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        ctrl = New System.Web.UI.WebControls.Label

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ' Server code can find lblTotTax on the footer item by this ID to write the tax total.
        ctrl.ID = "lblTotTax"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right;")
        ctrl.Text = "Total"

        Return ctrl

    End Function

    '''<summary>
    '''Control __BuildControl__control221.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Sub __BuildControl__control221(ByVal __ctrl As System.Web.UI.Control)

        ' Footer template builder: called once after all item rows, with the footer RepeaterItem
        ' as container. It emits a single shaded total row and closes the table.
        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        ' Opens the total row with a narrow empty leading cell, matching the layout of the item
        ' rows.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                <tr bgcolor=""#f0efef"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <td style=""width: 1%;""></td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))

        Dim __ctrl1 As System.Web.UI.HtmlControls.HtmlTableCell = Me.__BuildControl__control222
        __parser.AddParsedSubObject(__ctrl1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))

        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlTableCell = Me.__BuildControl__control224
        __parser.AddParsedSubObject(__ctrl2)

        ' control226 only opens the tax cell. The label that follows and the closing literal below
        ' complete it, so these three must stay in this order.
        Dim __ctrl3 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control226
        __parser.AddParsedSubObject(__ctrl3)

        Dim __ctrl4 As System.Web.UI.WebControls.Label = Me.__BuildControl__control227
        __parser.AddParsedSubObject(__ctrl4)

        ' Closes the tax cell, adds a trailing narrow cell, then ends the row and the table. No
        ' footer content can follow the table end.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <td style=""width: 1%;""></td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                </tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                </table>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
    End Sub

    '''<summary>
    '''rptSurgery control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlrptSurgery() As System.Web.UI.WebControls.Repeater

        Dim ctrl As System.Web.UI.WebControls.Repeater

        ctrl = New System.Web.UI.WebControls.Repeater()
        ' Stores the repeater in the page's rptSurgery field before the templates are set, giving
        ' page code a direct reference to bind it and toggle it.
        rptSurgery = ctrl

        ctrl.TemplateControl = Me

        ' Each CompiledTemplateBuilder wraps a build method. When the repeater instantiates a
        ' template, it calls that method with the new item container. The header builds once, the
        ' item template once per row, the footer once after the rows.
        ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control207))

        ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control209))

        ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control221))

        ctrl.ID = "rptSurgery"
        ' The repeater starts hidden and renders nothing, header and footer included, until page
        ' code sets Visible to True.
        ctrl.Visible = False

        Return ctrl
    End Function

    '''<summary>
    '''hfsurgerybill control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhfsurgerybill() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ' Assigns the page's hfsurgerybill field so server code can read the posted Value. Unlike
        ' the per-row inputs, this one exists only once, at page level.
        hfsurgerybill = ctrl

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfsurgerybill"

        Return ctrl
    End Function

    '''<summary>
    '''hfGrossSurgeryamt control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhfGrossSurgeryamt() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ' Single page-level input, reachable through the hfGrossSurgeryamt field. It has no
        ' data-binding handler, so its value comes only from code or from the posted form.
        hfGrossSurgeryamt = ctrl

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfGrossSurgeryamt"

        Return ctrl
    End Function

    '''<summary>
    '''hideditrights control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhideditrights() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ' hideditrights is built the same way: page field assignment, fixed ID, no binding.
        hideditrights = ctrl

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hideditrights"

        Return ctrl
    End Function

    '''<summary>
    '''hiddelright control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhiddelright() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ' hiddelright follows the same pattern; its value starts empty unless set elsewhere.
        hiddelright = ctrl

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hiddelright"

        Return ctrl
    End Function

    '''<summary>
    '''hidrateeditrights control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhidrateeditrights() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
        hidrateeditrights = ctrl

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidrateeditrights"

        Return ctrl
    End Function

    '''<summary>
    '''hfeditapprovalcode control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhfeditapprovalcode() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ' hfeditapprovalcode is likewise a plain page-level hidden input exposed through its
        ' field.
        hfeditapprovalcode = ctrl

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfeditapprovalcode"

        Return ctrl
    End Function

    '''<summary>
    '''hidChangeIns control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhidChangeIns() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ' hidChangeIns, hidChangeSch and hidChangeRmcat are built alike. Each is exposed through a
        ' page field of the same name.
        hidChangeIns = ctrl

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidChangeIns"

        Return ctrl
    End Function

    '''<summary>
    '''hidChangeSch control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhidChangeSch() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
        hidChangeSch = ctrl

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidChangeSch"

        Return ctrl
    End Function

    '''<summary>
    '''hidChangeRmcat control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhidChangeRmcat() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
        hidChangeRmcat = ctrl

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidChangeRmcat"

        Return ctrl
    End Function

    '''<summary>
    '''hidCoveredAll control.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhidCoveredAll() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ' hidCoveredAll is the last of the page-level inputs and is exposed through its field.
        hidCoveredAll = ctrl

        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidCoveredAll"

        Return ctrl
    End Function

    '''<summary>
    '''Control __BuildControl__control206.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Sub __BuildControl__control206(ByVal __ctrl As System.Web.UI.Control)

        ' Section builder: adds its children to __ctrl in render order. First comes a block of
        ' static markup taken from the page's resources, then the repeater, then the hidden
        ' inputs.
        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        ' The markup ahead of the repeater is drawn from the page's resources, not from an inline
        ' string.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(267277, 341, True))

        Dim __ctrl1 As System.Web.UI.WebControls.Repeater = Me.__BuildControlrptSurgery
        __parser.AddParsedSubObject(__ctrl1)

        ' Closes the enclosing div right after the repeater, so every hidden input added below
        ' renders outside that div.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    </div>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))

        ' The hidden inputs follow in a fixed order separated by whitespace literals. Reordering
        ' them changes only the markup order and child indexes, not the IDs.
        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhfsurgerybill
        __parser.AddParsedSubObject(__ctrl2)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))

        Dim __ctrl3 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhfGrossSurgeryamt
        __parser.AddParsedSubObject(__ctrl3)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))

        Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhideditrights
        __parser.AddParsedSubObject(__ctrl4)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))

        Dim __ctrl5 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhiddelright
        __parser.AddParsedSubObject(__ctrl5)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))

        Dim __ctrl6 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhidrateeditrights
        __parser.AddParsedSubObject(__ctrl6)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))

        Dim __ctrl7 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhfeditapprovalcode
        __parser.AddParsedSubObject(__ctrl7)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))

        Dim __ctrl8 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhidChangeIns
        __parser.AddParsedSubObject(__ctrl8)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))

        Dim __ctrl9 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhidChangeSch
        __parser.AddParsedSubObject(__ctrl9)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))

        Dim __ctrl10 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhidChangeRmcat
        __parser.AddParsedSubObject(__ctrl10)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))

        Dim __ctrl11 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhidCoveredAll
        __parser.AddParsedSubObject(__ctrl11)

        ' The trailing whitespace literal ends the section's output. Anything added after it
        ' renders after the last hidden input.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                "))
    End Sub

End Class
End Namespace
