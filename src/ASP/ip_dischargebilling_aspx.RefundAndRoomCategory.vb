' Builds three repeater tables as nested server controls and fills their rows from bound data: one
' with gross, discount, net, copayment and tax amounts, one of room categories, and one of
' allocated, discounted and settled amounts. Each repeater gets header, item and footer templates
' whose builders add literal markup, hidden inputs and data-bound literals in the order they
' render. Data-binding handlers then read each RepeaterItem's DataItem by column name and write
' text into numbered slots. Two page-level hidden fields steer formatting: hiddecimalcount sets
' the decimals shown and hidTaxenabled decides whether tax cells are hidden. The first two tables
' sit inside UpdatePanels, each with a hidden button, so they can be refreshed by partial
' postbacks.
Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    ''' <summary>
    ''' Runs once per repeater item when rptBillRefund binds. Slots are filled by index and
    ''' interleaved with the literal's static strings, so slot order must match that literal's
    ''' markup. Every amount goes through FormatNumber with the decimal count read from
    ''' hiddecimalcount and digit grouping turned off.
    ''' </summary>
    Public Sub __DataBind__control352(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        ' The literal's BindingContainer is the RepeaterItem, whose DataItem is the row currently
        ' being bound; its columns are read late-bound by name.
        container = CType(target.BindingContainer, RepeaterItem)
        ' hh is the 12-hour clock and tt the culture's AM/PM mark, so a time of 14:05:00 renders
        ' as 02:05:00 PM under an English culture. DataBinder.Eval returns an empty string for a
        ' null or DBNull value.
        target.SetDataBoundString(0, System.Convert.ToString(DataBinder.Eval(container.DataItem, "RFD_DATE", "{0:dd/MM/yyyy hh:mm:ss tt}"), CultureInfo.CurrentCulture))
        ' Val turns an empty or non-numeric hiddecimalcount into 0, so amounts then show no
        ' decimals. With "3" and a gross of 1234.5 the slot reads 1234.500, with no thousands
        ' separator because grouping is TriState.False.
        target.SetDataBoundString(1, System.Convert.ToString(FormatNumber(container.DataItem("RFN_GROAMT"), CInt(Val(hiddecimalcount.Value)), TriState.UseDefault, TriState.UseDefault, TriState.False), CultureInfo.CurrentCulture))
        target.SetDataBoundString(2, System.Convert.ToString(FormatNumber(container.DataItem("RFN_DISAMT"), CInt(Val(hiddecimalcount.Value)), TriState.UseDefault, TriState.UseDefault, TriState.False), CultureInfo.CurrentCulture))
        target.SetDataBoundString(3, System.Convert.ToString(FormatNumber(container.DataItem("RFN_NETAMT"), CInt(Val(hiddecimalcount.Value)), TriState.UseDefault, TriState.UseDefault, TriState.False), CultureInfo.CurrentCulture))
        target.SetDataBoundString(4, System.Convert.ToString(FormatNumber(container.DataItem("RPN_RTTOTCOPAYMENT"), CInt(Val(hiddecimalcount.Value)), TriState.UseDefault, TriState.UseDefault, TriState.False), CultureInfo.CurrentCulture))
        ' Slots 5 and 7 hold CSS text, not numbers. "N" in hidTaxenabled yields display:none and
        ' any other value a right-aligned 10% width. Each is bound just before one of the two tax
        ' amounts in slots 6 and 8. IIf evaluates both branches, which is harmless here because
        ' both are constants.
        target.SetDataBoundString(5, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width: 10%; text-align: right;"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(6, System.Convert.ToString(FormatNumber(container.DataItem("RFN_TOTTAXCH"), CInt(Val(hiddecimalcount.Value)), TriState.UseDefault, TriState.UseDefault, TriState.False), CultureInfo.CurrentCulture))
        target.SetDataBoundString(7, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width: 10%; text-align: right;"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(8, System.Convert.ToString(FormatNumber(container.DataItem("RFN_TOTTAXCR"), CInt(Val(hiddecimalcount.Value)), TriState.UseDefault, TriState.UseDefault, TriState.False), CultureInfo.CurrentCulture))
        target.SetDataBoundString(9, System.Convert.ToString(FormatNumber(container.DataItem("RPN_RTPTPAYABLE"), CInt(Val(hiddecimalcount.Value)), TriState.UseDefault, TriState.UseDefault, TriState.False), CultureInfo.CurrentCulture))
        target.SetDataBoundString(10, System.Convert.ToString(FormatNumber(container.DataItem("BMN_RTCREDIT"), CInt(Val(hiddecimalcount.Value)), TriState.UseDefault, TriState.UseDefault, TriState.False), CultureInfo.CurrentCulture))
        ' Written as-is; Convert.ToString gives an empty string for DBNull.
        target.SetDataBoundString(11, System.Convert.ToString(container.DataItem("OUC_DESC"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Item template for rptBillRefund, added in render order: the opening data-bound literal, four
    ''' hidden inputs separated by whitespace literals, and the closing data-bound literal whose
    ''' slots __DataBind__control352 fills.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control346(ByVal __ctrl As Control)
        Dim literal1 As DataBoundLiteralControl = Me.__BuildControl__control347()
        Dim hidden1, hidden2, hidden3, hidden4 As HtmlInputHidden
        Dim literal2 As DataBoundLiteralControl
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(literal1)
        hidden1 = Me.__BuildControl__control348()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden2 = Me.__BuildControl__control349()
        parser.AddParsedSubObject(hidden2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden3 = Me.__BuildControl__control350()
        parser.AddParsedSubObject(hidden3)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden4 = Me.__BuildControl__control351()
        parser.AddParsedSubObject(hidden4)
        literal2 = Me.__BuildControl__control352()
        parser.AddParsedSubObject(literal2)
    End Sub

    ''' <summary>
    ''' Footer of rptBillRefund. It only closes the table, so the opening tag must come earlier in
    ''' the repeater's output.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control353(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </table>" & vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' The page field is set before the templates are attached so page code can reach the repeater.
    ''' Templates are instantiated only when the repeater creates its items, one item template per
    ''' data row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlrptBillRefund() As Repeater
        Dim ctrl As New Repeater()
        Me.rptBillRefund = ctrl
        ctrl.TemplateControl = Me
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control344))
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control346))
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control353))
        ctrl.ID = "rptBillRefund"
        Return ctrl
    End Function

    ''' <summary>
    ''' Rendered as a plain button hidden by inline style, so users never see it. Its role in this
    ''' file is to be the control named by UpdatePanel8's async trigger.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlbtnLabRefund() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        Me.btnLabRefund = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ' The ID must stay "btnLabRefund" because the trigger built in __BuildControl__control355
        ' finds the control by this string.
        ctrl.ID = "btnLabRefund"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    ''' <summary>
    ''' Content template of UpdatePanel8: a centered div holding rptBillRefund followed by the
    ''' hidden button, so a partial refresh of the panel re-renders the whole list.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control343(ByVal __ctrl As Control)
        Dim refundRepeater As Repeater
        Dim refundButton As HtmlInputButton
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""div6"" align=""center"" style=""width: 100%;"">" & vbCrLf & "                        "))
        refundRepeater = Me.__BuildControlrptBillRefund()
        parser.AddParsedSubObject(refundRepeater)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        refundButton = Me.__BuildControlbtnLabRefund()
        parser.AddParsedSubObject(refundButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' Ties the hidden button's ServerClick event to an asynchronous postback. The event name must
    ''' match an event the control raises, otherwise trigger initialization fails at runtime.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control355() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnLabRefund"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control354(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim trigger As AsyncPostBackTrigger = Me.__BuildControl__control355()
        __ctrl.Add(trigger)
    End Sub

    ''' <summary>
    ''' Unlike upRoomcategory, this panel registers an explicit trigger, so a ServerClick of
    ''' btnLabRefund refreshes this panel's content without a full page postback.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlUpdatePanel8() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        Me.UpdatePanel8 = ctrl
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control343))
        ctrl.ID = "UpdatePanel8"
        Me.__BuildControl__control354(ctrl.Triggers)
        Return ctrl
    End Function

    ''' <summary>
    ''' The header of rptRoomcatgory comes from a string resource stored with the page, referenced
    ''' by offset and length, so its markup cannot be edited here.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control357(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(271439, 564, True))
    End Sub

    ''' <summary>
    ''' Three static strings around two bound slots render as static0, row number, static1,
    ''' RCC_DESC, static2. The second cell is left open so the hidden hidRccode input added after
    ''' this literal lands inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control359() As DataBoundLiteralControl
        Dim ctrl As New DataBoundLiteralControl(3, 2)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                            <body>" & vbCrLf & "                                <tr>" & vbCrLf & "                                    <td style=""width: 1%;"">" & vbCrLf & "                                        ")
        ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 1%;"">" & vbCrLf & "                                        ")
        ctrl.SetStaticString(2, vbCrLf & "                                        ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control359
        Return ctrl
    End Function

    Public Sub __DataBind__control359(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(target.BindingContainer, RepeaterItem)
        ' ItemIndex is zero-based, so the first row shows 1, the second 2, and so on.
        target.SetDataBoundString(0, System.Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
        target.SetDataBoundString(1, System.Convert.ToString(container.DataItem("RCC_DESC"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Each repeater item gets its own hidRccode. The repeater is a naming container, so rendered
    ''' IDs differ per row while the server-side ID stays the same.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control360() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidRccode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control360
        Return ctrl
    End Function

    Public Sub __DataBinding__control360(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Holds the row's RC_CODE so the code, not just the shown description, is posted back with
        ' the form.
        target.Value = System.Convert.ToString(container.DataItem("RC_CODE"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template: the literal opens the row and second cell, the hidden input goes inside that
    ''' cell, and the trailing literal closes the cell, row and body.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control358(ByVal __ctrl As Control)
        Dim literal As DataBoundLiteralControl = Me.__BuildControl__control359()
        Dim hidden As HtmlInputHidden
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(literal)
        hidden = Me.__BuildControl__control360()
        parser.AddParsedSubObject(hidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </body>" & vbCrLf & "                        "))
    End Sub

    ''' <summary>
    ''' Footer that closes the room-category table.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control361(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                        </table>" & vbCrLf & "                        "))
    End Sub

    ''' <summary>
    ''' As with rptBillRefund, the page field is assigned first and templates are built per item at
    ''' bind time.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlrptRoomcatgory() As Repeater
        Dim ctrl As New Repeater()
        Me.rptRoomcatgory = ctrl
        ctrl.TemplateControl = Me
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control357))
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control358))
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control361))
        ctrl.ID = "rptRoomcatgory"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden like btnLabRefund, but no trigger names it. It lives inside upRoomcategory's content
    ''' template, where by default a child control's postback is handled as an async postback of
    ''' that panel.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlbtnRoomcategoryChange() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        Me.btnRoomcategoryChange = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnRoomcategoryChange"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control356(ByVal __ctrl As Control)
        Dim categoryRepeater As Repeater
        Dim changeButton As HtmlInputButton
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        categoryRepeater = Me.__BuildControlrptRoomcatgory()
        parser.AddParsedSubObject(categoryRepeater)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        changeButton = Me.__BuildControlbtnRoomcategoryChange()
        parser.AddParsedSubObject(changeButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' Adds no Triggers entries, so partial refreshes rely on the panel's default handling of
    ''' postbacks from controls inside its template, such as btnRoomcategoryChange.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlupRoomcategory() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        Me.upRoomcategory = ctrl
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control356))
        ctrl.ID = "upRoomcategory"
        Return ctrl
    End Function

    ''' <summary>
    ''' Wraps upRoomcategory in a div that renders with display:none, so the room-category list is
    ''' built and bound but not visible until that style changes on the client.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivRoomcategory() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divRoomcategory = ctrl
        ctrl.ID = "divRoomcategory"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Dim panel As UpdatePanel
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        panel = Me.__BuildControlupRoomcategory()
        parser.AddParsedSubObject(panel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Header of the third table, also read from a page string resource by offset and length.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control363(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(272003, 1127, True))
    End Sub

    ''' <summary>
    ''' Eight static strings around seven bound slots give seven cells: four plain text cells and
    ''' three right-aligned amount cells. The row and body tags are part of the literal itself.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control365() As DataBoundLiteralControl
        Dim ctrl As New DataBoundLiteralControl(8, 7)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                            <body>" & vbCrLf & "                                <tr>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
        ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
        ctrl.SetStaticString(2, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
        ctrl.SetStaticString(3, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
        ctrl.SetStaticString(4, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""right"">" & vbCrLf & "                                        ")
        ctrl.SetStaticString(5, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""right"">" & vbCrLf & "                                        ")
        ctrl.SetStaticString(6, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""right"">" & vbCrLf & "                                        ")
        ctrl.SetStaticString(7, vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </body>" & vbCrLf & "                        ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control365
        Return ctrl
    End Function

    ''' <summary>
    ''' Unlike the other handlers, amounts here use fixed-point format strings and CDbl instead of
    ''' FormatNumber and Val. CDbl throws on an empty or non-numeric hiddecimalcount rather than
    ''' falling back to 0.
    ''' </summary>
    Public Sub __DataBind__control365(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, System.Convert.ToString(container.DataItem("Dp_No"), CultureInfo.CurrentCulture))
        ' Converted with the current culture's default date and time format, not the fixed pattern
        ' used for RFD_DATE.
        target.SetDataBoundString(1, System.Convert.ToString(container.DataItem("Dpd_Date"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(2, System.Convert.ToString(container.DataItem("Type"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(3, System.Convert.ToString(container.DataItem("Cuc_Name"), CultureInfo.CurrentCulture))
        ' Only a count of exactly 3 selects three decimals; any other count, such as 2 or 4, gives
        ' two. So 12.5 becomes 12.50, or 12.500 when the count is 3. Both String.Format calls run
        ' because IIf evaluates both arguments, and both use the current culture's decimal
        ' separator.
        target.SetDataBoundString(4, System.Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", container.DataItem("Alloc_Amt")), String.Format("{0:f2}", container.DataItem("Alloc_Amt"))), CultureInfo.CurrentCulture))
        target.SetDataBoundString(5, System.Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", container.DataItem("Discount")), String.Format("{0:f2}", container.DataItem("Discount"))), CultureInfo.CurrentCulture))
        target.SetDataBoundString(6, System.Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", container.DataItem("Settled_Amt")), String.Format("{0:f2}", container.DataItem("Settled_Amt"))), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' The item template holds just this one literal, since it already contains the full row
    ''' markup.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control364(ByVal __ctrl As Control)
        Dim literal As DataBoundLiteralControl = Me.__BuildControl__control365()
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(literal)
    End Sub

    ''' <summary>
    ''' Footer that closes the third table.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control366(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </table>" & vbCrLf & "                        "))
    End Sub
End Class
End Namespace
