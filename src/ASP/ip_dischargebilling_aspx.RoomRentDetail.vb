' Builds the room rent detail part of the discharge billing page's control tree, as a chain of
' builders. __BuildControldivPatientRoomRent wraps UpdatePanel7, whose content template lays out
' the page's room rent blocks, the rent detail repeater and a bottom button bar, and whose
' triggers turn five button ServerClick events into async postbacks. The repeater's footer row
' holds disabled total boxes, and the tax cells in it show or hide from hidTaxenabled when the
' footer data-binds. Each builder stores its control in the matching page field (rptRoomRentDetl,
' btnRmDetl and so on) as it creates it. The data-binding handlers read hidTaxenabled and
' hiddecimalcount at bind time, so both must hold their values before the repeater is bound.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    ''' <summary>
    ''' Builds footer cell td1, right-aligned, around whatever text box __BuildControl__control174
    ''' returns. The whitespace literals on either side only reproduce the markup indentation.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control173() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        cell.TemplateControl = Me
        cell.ID = "td1"
        ' Passing an empty string still stores a style attribute, so the cell renders with an
        ' explicit empty style rather than none.
        CType(cell, IAttributeAccessor).SetAttribute("style", "")
        cell.Align = "right"
        Dim textBox As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        textBox = __BuildControl__control174()
        parser.AddParsedSubObject(textBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return cell
    End Function

    ''' <summary>
    ''' Builds lblnetItem, the box that sits in cell tdBalance, not in td1. Enabled = False renders
    ''' it disabled, and browsers don't post disabled inputs, so any value shown here never returns
    ''' in the form data. Code must set it again on each request that needs it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control176() As TextBox
        Dim textBox As New TextBox()
        ' The page's stylesheet skin is applied first, so the ID, style and Enabled values set
        ' after it take precedence over the skin.
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "lblnetItem"
        CType(textBox, IAttributeAccessor).SetAttribute("Style", "width: 93%; text-align: right;")
        textBox.Enabled = False
        Return textBox
    End Function

    ''' <summary>
    ''' Builds cell tdBalance, which wraps lblnetItem. The footer builder keeps this cell in its
    ''' balanceCell variable, so the ID, the variable name and the content each suggest a different
    ''' figure.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control175() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        cell.TemplateControl = Me
        cell.ID = "tdBalance"
        CType(cell, IAttributeAccessor).SetAttribute("style", "")
        cell.Align = "right"
        Dim textBox As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        textBox = __BuildControl__control176()
        parser.AddParsedSubObject(textBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return cell
    End Function

    ''' <summary>
    ''' Builds lblCoapymentamt, a disabled, right-aligned total box with the same layout and
    ''' post-back behaviour as lblnetItem.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control178() As TextBox
        Dim textBox As New TextBox()
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "lblCoapymentamt"
        CType(textBox, IAttributeAccessor).SetAttribute("Style", "width: 93%; text-align: right;")
        textBox.Enabled = False
        Return textBox
    End Function

    ''' <summary>
    ''' Builds cell td2, the right-aligned cell that holds lblCoapymentamt.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control177() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        cell.TemplateControl = Me
        cell.ID = "td2"
        CType(cell, IAttributeAccessor).SetAttribute("style", "")
        cell.Align = "right"
        Dim textBox As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        textBox = __BuildControl__control178()
        parser.AddParsedSubObject(textBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return cell
    End Function

    ''' <summary>
    ''' Builds a bare td from two fixed strings and one bound slot, which render as static 0, bound
    ''' 0, static 1. The bound slot fills the style attribute, so the cell's visibility is only
    ''' known once the footer binds.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control179() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(2, 1)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                    <td style='")
        literal.SetStaticString(1, "'></td>" & vbCrLf & "                                    ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control179
        Return literal
    End Function

    ''' <summary>
    ''' Sets this cell's style from the tax flag. If hidTaxenabled is "N" it renders &lt;td
    ''' style='Display:none'&gt;&lt;/td&gt;. Any other value, an empty one included, renders &lt;td
    ''' style=''&gt;&lt;/td&gt;, which is a visible empty cell.
    ''' </summary>
    Public Sub __DataBind__control179(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        item = CType(literal.BindingContainer, RepeaterItem)
        ' IIf evaluates both branches before it chooses one. That costs nothing here because both
        ' are constant strings.
        literal.SetDataBoundString(0, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", ""), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds txtTottax, the disabled total box for the tax column. It has the same width and
    ''' alignment as the other footer totals.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control181() As TextBox
        Dim textBox As New TextBox()
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtTottax"
        CType(textBox, IAttributeAccessor).SetAttribute("Style", "width: 93%; text-align: right;")
        textBox.Enabled = False
        Return textBox
    End Function

    ''' <summary>
    ''' Builds td4 around txtTottax with no fixed style. Its style is left entirely to
    ''' __DataBinding__control180, so an unbound footer renders this cell without a style attribute.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control180() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        cell.TemplateControl = Me
        cell.ID = "td4"
        cell.Align = "right"
        Dim textBox As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        textBox = __BuildControl__control181()
        parser.AddParsedSubObject(textBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        ' The handler runs when the footer item data-binds, which happens once for each DataBind
        ' of rptRoomRentDetl.
        AddHandler cell.DataBinding, AddressOf __DataBinding__control180
        Return cell
    End Function

    ''' <summary>
    ''' Chooses td4's style from the same flag as the tax literal cell, so both tax cells hide or
    ''' show together. "N" gives Display:none. Any other value gives width: 10% with right
    ''' alignment. The attribute is overwritten rather than merged, so any style set on td4 earlier
    ''' is replaced.
    ''' </summary>
    Public Sub __DataBinding__control180(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim cell As HtmlTableCell = CType(sender, HtmlTableCell)
        item = CType(cell.BindingContainer, RepeaterItem)
        CType(cell, IAttributeAccessor).SetAttribute("style", Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width: 10%; text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Fills the repeater footer with one row and then closes the table opened before the items.
    ''' The row has 13 cells in order: three empty cells, the cells from __BuildControl__control169
    ''' and __BuildControl__control171, an empty cell, td1, tdBalance, an empty cell, td2, the tax
    ''' literal cell, td4 and a final empty cell. A column added or removed elsewhere in that table
    ''' needs a matching change here to keep the totals aligned.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control168(ByVal __ctrl As Control)
        Dim firstCell, secondCell, netCell, balanceCell, copaymentCell As HtmlTableCell
        Dim taxStyleLiteral As DataBoundLiteralControl
        Dim taxCell As HtmlTableCell
        Dim parser As IParserAccessor = __ctrl
        ' The leading literal opens the row and writes the first three empty cells in one string.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <tr>" & vbCrLf & "                                    <td style=""""></td>" & vbCrLf & "                                    <td style=""""></td>" & vbCrLf & "                                    <td style=""""></td>" & vbCrLf & "                                    "))
        firstCell = __BuildControl__control169()
        parser.AddParsedSubObject(firstCell)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        secondCell = __BuildControl__control171()
        parser.AddParsedSubObject(secondCell)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <td style=""""></td>" & vbCrLf & "                                    "))
        netCell = __BuildControl__control173()
        parser.AddParsedSubObject(netCell)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        balanceCell = __BuildControl__control175()
        parser.AddParsedSubObject(balanceCell)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <td style=""""></td>" & vbCrLf & "                                    "))
        copaymentCell = __BuildControl__control177()
        parser.AddParsedSubObject(copaymentCell)
        ' The tax literal cell is added straight after td2 with no whitespace literal between
        ' them. This only affects the rendered markup's spacing.
        taxStyleLiteral = __BuildControl__control179()
        parser.AddParsedSubObject(taxStyleLiteral)
        taxCell = __BuildControl__control180()
        parser.AddParsedSubObject(taxCell)
        ' The trailing literal ends the row and the table, so the footer has to stay the last
        ' template rendered inside that table.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <td style=""""></td>" & vbCrLf & "                                </tr>" & vbCrLf & "                                </table>" & vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Creates rptRoomRentDetl and assigns the page field before the templates are attached. The
    ''' templates only hold builder delegates. The header and footer are instantiated once for each
    ''' bind, and the item template once for each data row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrptRoomRentDetl() As Repeater
        Dim repeater As New Repeater()
        rptRoomRentDetl = repeater
        repeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control139))
        repeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control141))
        repeater.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control168))
        repeater.ID = "rptRoomRentDetl"
        Return repeater
    End Function

    ''' <summary>
    ''' Builds btnRmDetl, which is hidden with display: none, so only script can click it. Its
    ''' ServerClick is listed as an async trigger of UpdatePanel7, so a click refreshes only that
    ''' panel.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnRmDetl() As HtmlInputButton
        Dim button As New HtmlInputButton()
        btnRmDetl = button
        ' type=button stops the browser from submitting the form on its own, so any postback from
        ' this button has to come from script.
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "btnRmDetl"
        CType(button, IAttributeAccessor).SetAttribute("style", "display: none")
        Return button
    End Function

    ''' <summary>
    ''' Builds btnRentCorr, another hidden button whose ServerClick is registered as an async
    ''' trigger of UpdatePanel7.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnRentCorr() As HtmlInputButton
        Dim button As New HtmlInputButton()
        btnRentCorr = button
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "btnRentCorr"
        CType(button, IAttributeAccessor).SetAttribute("style", "display: none")
        Return button
    End Function

    ''' <summary>
    ''' Builds btnRoomRent, labelled OK and hidden at first by the trailing display: none. Script
    ''' must reveal or click it, and its ServerClick is also an async trigger.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnRoomRent() As HtmlInputButton
        Dim button As New HtmlInputButton()
        btnRoomRent = button
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "btnRoomRent"
        button.Value = "OK"
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(button, IAttributeAccessor).SetAttribute("style", "float: right; font-weight: normal; margin-right: 50%; margin-top: 0%; color: black; width: 100px; display: none;")
        Return button
    End Function

    ''' <summary>
    ''' Builds divPatientRoomRentDetl, the titled container for the rent detail table. It holds the
    ''' repeater first and then btnRmDetl, btnRentCorr and btnRoomRent in that order. Its class
    ''' starts as RoomRentDetailHide, so how it shows depends on that CSS class and on any script
    ''' that swaps it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivPatientRoomRentDetl() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divPatientRoomRentDetl = div
        div.TemplateControl = Me
        div.ID = "divPatientRoomRentDetl"
        CType(div, IAttributeAccessor).SetAttribute("title", "Room Rent Details")
        CType(div, IAttributeAccessor).SetAttribute("class", "RoomRentDetailHide")
        Dim repeater As Repeater
        Dim detailButton, correctionButton, rentButton As HtmlInputButton
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        repeater = __BuildControlrptRoomRentDetl()
        parser.AddParsedSubObject(repeater)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        detailButton = __BuildControlbtnRmDetl()
        parser.AddParsedSubObject(detailButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        correctionButton = __BuildControlbtnRentCorr()
        parser.AddParsedSubObject(correctionButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        rentButton = __BuildControlbtnRoomRent()
        parser.AddParsedSubObject(rentButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return div
    End Function

    ''' <summary>
    ''' Builds chkIncludeTax with Visible = False, so it renders no HTML at all until server code
    ''' makes it visible. Its checked state still exists on the server.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkIncludeTax() As CheckBox
        Dim checkBox As New CheckBox()
        chkIncludeTax = checkBox
        checkBox.TemplateControl = Me
        checkBox.ApplyStyleSheetSkin(Me)
        checkBox.ID = "chkIncludeTax"
        checkBox.Visible = False
        Return checkBox
    End Function

    ''' <summary>
    ''' Builds btClse, a visible button labelled Apply despite its ID. It is not among
    ''' UpdatePanel7's async triggers.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtClse() As HtmlInputButton
        Dim button As New HtmlInputButton()
        btClse = button
        button.TemplateControl = Me
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "btClse"
        button.Value = "Apply"
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(button, IAttributeAccessor).SetAttribute("style", "font-weight: normal; margin-top: 0%; color: black; width: 100px;")
        Return button
    End Function

    ''' <summary>
    ''' Builds btroom, labelled OK and hidden at first. Its ServerClick is one of the five async
    ''' triggers.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtroom() As HtmlInputButton
        Dim button As New HtmlInputButton()
        btroom = button
        button.TemplateControl = Me
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "btroom"
        button.Value = "OK"
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(button, IAttributeAccessor).SetAttribute("style", "font-weight: normal; margin-top: 0%; color: black; width: 100px; display: none;")
        Return button
    End Function

    ''' <summary>
    ''' Builds btRoomrentClose, labelled Close and hidden at first. It is not listed as a trigger.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtRoomrentClose() As HtmlInputButton
        Dim button As New HtmlInputButton()
        btRoomrentClose = button
        button.TemplateControl = Me
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "btRoomrentClose"
        button.Value = "Close"
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(button, IAttributeAccessor).SetAttribute("style", "font-weight: normal; margin-top: 0%; color: black; width: 100px;display:none;")
        Return button
    End Function

    ''' <summary>
    ''' Fills UpdatePanel7's content template. The order is Div1, divRoomRent, ButRoomLoad,
    ''' hftotRoomRent, txtcaldate and divPatientRoomRentDetl, followed by a bar holding the tax
    ''' checkbox, its label and the Apply, OK and Close buttons. The template runs when the panel
    ''' instantiates it, which means the page fields for these controls are set only from that point
    ''' on.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control106(ByVal __ctrl As Control)
        Dim div1Control As HtmlGenericControl
        Dim closeButton As HtmlInputButton
        Dim roomRentDiv As HtmlGenericControl
        Dim roomLoadButton As HtmlInputButton
        Dim totalRoomRentHidden As HtmlInputHidden
        Dim calcDateText As HtmlInputText
        Dim rentDetailDiv As HtmlGenericControl
        Dim includeTaxCheckBox As CheckBox
        Dim applyButton, roomButton As HtmlInputButton
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        div1Control = __BuildControlDiv1()
        parser.AddParsedSubObject(div1Control)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        roomRentDiv = __BuildControldivRoomRent()
        parser.AddParsedSubObject(roomRentDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        roomLoadButton = __BuildControlButRoomLoad()
        parser.AddParsedSubObject(roomLoadButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        totalRoomRentHidden = __BuildControlhftotRoomRent()
        parser.AddParsedSubObject(totalRoomRentHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        calcDateText = __BuildControltxtcaldate()
        parser.AddParsedSubObject(calcDateText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        rentDetailDiv = __BuildControldivPatientRoomRentDetl()
        parser.AddParsedSubObject(rentDetailDiv)
        ' The bar is absolutely positioned 2px above the bottom of its nearest positioned ancestor
        ' and spans its full width. border-box keeps the 7px padding inside that width.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div style=""padding: 7px; background-color: #f1f1f1; text-align: right; bottom: 2px; position: absolute; width: 100%; box-sizing: border-box;"">" & vbCrLf & "                        "))
        includeTaxCheckBox = __BuildControlchkIncludeTax()
        parser.AddParsedSubObject(includeTaxCheckBox)
        ' The label is written as plain markup and hidden. Its for target is the literal ID
        ' chkIncludeTax rather than the checkbox's rendered client ID.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <label for=""chkIncludeTax"" id=""lblIncludeTax"" style=""display: none; cursor: pointer;"">" & vbCrLf & "                            Include Tax</label>" & vbCrLf & "                        "))
        applyButton = __BuildControlbtClse()
        parser.AddParsedSubObject(applyButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        roomButton = __BuildControlbtroom()
        parser.AddParsedSubObject(roomButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        closeButton = __BuildControlbtRoomrentClose()
        parser.AddParsedSubObject(closeButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' Maps btnRmDetl's ServerClick to an async postback. ControlID is resolved by ID when the
    ''' panel initializes, so it must match the button's ID string exactly.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control183() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnRmDetl"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    ''' <summary>
    ''' Maps ButRoomLoad's ServerClick, a button added in the content template, to an async
    ''' postback.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control184() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "ButRoomLoad"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    ''' <summary>
    ''' Maps btnRentCorr's ServerClick to an async postback of the panel.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control185() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnRentCorr"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    ''' <summary>
    ''' Maps btroom's ServerClick to an async postback of the panel.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control186() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btroom"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    ''' <summary>
    ''' Maps btnRoomRent's ServerClick to an async postback of the panel.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control187() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnRoomRent"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    ''' <summary>
    ''' Adds five triggers to the panel's collection, one for each builder above. A button that
    ''' isn't listed here, such as btClse, gets no async trigger from this panel.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control182(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim detailTrigger As AsyncPostBackTrigger = __BuildControl__control183()
        __ctrl.Add(detailTrigger)
        Dim roomLoadTrigger As AsyncPostBackTrigger = __BuildControl__control184()
        __ctrl.Add(roomLoadTrigger)
        Dim correctionTrigger As AsyncPostBackTrigger = __BuildControl__control185()
        __ctrl.Add(correctionTrigger)
        Dim roomTrigger As AsyncPostBackTrigger = __BuildControl__control186()
        __ctrl.Add(roomTrigger)
        Dim rentTrigger As AsyncPostBackTrigger = __BuildControl__control187()
        __ctrl.Add(rentTrigger)
    End Sub

    ''' <summary>
    ''' Creates UpdatePanel7 and stores the field. The content template is attached as a delegate,
    ''' so its controls are not built here, while the triggers are added straight away to
    ''' panel.Triggers.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel7() As UpdatePanel
        Dim panel As New UpdatePanel()
        UpdatePanel7 = panel
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control106))
        panel.ID = "UpdatePanel7"
        __BuildControl__control182(panel.Triggers)
        Return panel
    End Function

    ''' <summary>
    ''' Outer entry point of this part: a div with class RoomRentHide that contains only
    ''' UpdatePanel7, wrapped in whitespace literals.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivPatientRoomRent() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divPatientRoomRent = div
        div.ID = "divPatientRoomRent"
        CType(div, IAttributeAccessor).SetAttribute("class", "RoomRentHide")
        Dim panel As UpdatePanel
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        panel = __BuildControlUpdatePanel7()
        parser.AddParsedSubObject(panel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Return div
    End Function

    ''' <summary>
    ''' Adds a single static literal whose text is taken from the page's resource data instead of an
    ''' inline string. The three arguments select that block.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control189(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(264738, 1736, True))
    End Sub

    ''' <summary>
    ''' Builds the fixed markup of one repeater row, made of five static strings interleaved with
    ''' four bound slots. The slots hold, in order, the row number, the formatted date, ar_no and
    ''' the amount, the last in a cell with classes TAR RecClass. The final static string ends in
    ''' whitespace, so the cell stays open for the controls that follow it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control191() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(5, 4)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                <body>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td style=""text-align: left; width: 1%;"">" & vbCrLf & "                                            ")
        literal.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left; width: 10%;"">" & vbCrLf & "                                            ")
        literal.SetStaticString(2, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left; width: 10%; padding-left: 10px;"">" & vbCrLf & "                                            ")
        literal.SetStaticString(3, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class='TAR RecClass'>" & vbCrLf & "                                            ")
        literal.SetStaticString(4, vbCrLf & "                                            ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control191
        Return literal
    End Function

    ''' <summary>
    ''' Fills the four slots from the current RepeaterItem. The row number is ItemIndex + 1, so the
    ''' third item shows 3.
    ''' </summary>
    Public Sub __DataBind__control191(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        item = CType(literal.BindingContainer, RepeaterItem)
        literal.SetDataBoundString(0, Convert.ToString(item.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
        ' The hh:mm:ss tt format uses a 12-hour clock with the culture's AM/PM designator, so
        ' 14:05:09 shows as 02:05:09 PM in such a culture. DataItem is indexed late-bound by
        ' column name, so a misspelt column fails only at run time.
        literal.SetDataBoundString(1, Convert.ToString(String.Format("{0:dd/MM/yyyy hh:mm:ss tt}", item.DataItem("ARD_DATE")), System.Globalization.CultureInfo.CurrentCulture))
        literal.SetDataBoundString(2, Convert.ToString(item.DataItem("ar_no"), System.Globalization.CultureInfo.CurrentCulture))
        ' The amount is shown with three decimals when hiddecimalcount parses to 3, and with two
        ' otherwise, so 12.5 becomes 12.500 or 12.50. CDbl throws if hiddecimalcount is empty or
        ' non-numeric. IIf formats both variants before choosing one.
        literal.SetDataBoundString(3, Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", item.DataItem("ARN_AMOUNT")), String.Format("{0:f2}", item.DataItem("ARN_AMOUNT"))), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds hidadvamnt, one hidden input per row. The repeater item's naming container makes each
    ''' client ID unique, while the shared class advamnt lets all rows' inputs be selected together.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control192() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(hidden, IAttributeAccessor).SetAttribute("class", "advamnt")
        hidden.ID = "hidadvamnt"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control192
        Return hidden
    End Function

    ''' <summary>
    ''' Copies the row's Balance into the hidden input's value using the current culture. A null or
    ''' DBNull balance becomes an empty string rather than an error.
    ''' </summary>
    Public Sub __DataBinding__control192(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(item.DataItem("Balance"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

End Class
End Namespace
