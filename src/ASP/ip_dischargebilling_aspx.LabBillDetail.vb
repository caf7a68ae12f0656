' Builds the server-side control tree for the lab billing section of the discharge billing page,
' and for the header and rows of a refund table. Small builder functions each create one
' configured control. Template Subs then append those controls, with literal HTML between them, to
' a container in markup order, and that order fixes where they appear in the rendered page. The
' lab repeater's header, item and footer templates are CompiledTemplateBuilder delegates, so the
' framework runs those builders each time it creates a template instance. The repeater and the
' save button sit inside UpdatePanel4, whose one trigger turns the repeater's ItemCommand events
' into partial postbacks. Refund cells get their text and styles from DataBinding handlers that
' read columns of the current RepeaterItem's DataItem, and hidTaxenabled decides whether the two
' tax columns are shown.
Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    Partial Public Class ip_dischargebilling_aspx
        Inherits Global.IP_DischargeBilling

        ''' <summary>
        ''' Description label for the footer entry row; its text starts empty, so the cell renders
        ''' blank until server code assigns Text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control326() As Label
            Dim ctrl As Label = New Label()
            ' Records this page as the containing template; every web-control builder in this file
            ' opens with this same pairing of TemplateControl and ApplyStyleSheetSkin.
            ctrl.TemplateControl = Me
            ' The style sheet theme skin is applied before ID and Text are set, so those explicit
            ' assignments override anything the skin supplies; calling it later would let the skin
            ' values win.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblFooterDesc"
            ctrl.Text = ""
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input in the description cell; no value is assigned here, so it posts back empty
        ''' unless a script or server code fills it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control327() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ' The type attribute goes through IAttributeAccessor into the control's attribute
            ' collection; this file uses the same pattern for every hidden input type, disabled
            ' flag and inline style.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFootSlNo"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control328() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFootBmcSlno"
            Return ctrl
        End Function

        ''' <summary>
        ''' Quantity box, rendered with the HTML disabled attribute so the user can't edit it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control329() As TextBox
            Dim ctrl As TextBox = New TextBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtFooterQty"
            ' Setting disabled as a raw attribute leaves the server-side Enabled property True,
            ' yet browsers omit disabled fields from the form post, so no posted value arrives for
            ' this box or any other box marked this way.
            CType(ctrl, IAttributeAccessor).SetAttribute("disabled", "true")
            Return ctrl
        End Function

        ''' <summary>
        ''' Rate box: right-aligned for numbers and disabled like the quantity.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control330() As TextBox
            Dim ctrl As TextBox = New TextBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtFooterRate"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "text-align: right;")
            CType(ctrl, IAttributeAccessor).SetAttribute("disabled", "true")
            Return ctrl
        End Function

        ''' <summary>
        ''' Discount box: right-aligned but, unlike its neighbours, not disabled; it and
        ''' txtFooterCoPercent are the only footer text boxes the user can type into and whose
        ''' values post back.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control331() As TextBox
            Dim ctrl As TextBox = New TextBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtFooterDis"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "text-align: right;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Discount amount box, display-only: right-aligned and disabled.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control332() As TextBox
            Dim ctrl As TextBox = New TextBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtFooterDisAmnt"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "text-align: right;")
            CType(ctrl, IAttributeAccessor).SetAttribute("disabled", "true")
            Return ctrl
        End Function

        ''' <summary>
        ''' Amount box, display-only like the discount amount.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control333() As TextBox
            Dim ctrl As TextBox = New TextBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtFooterAmount"
            CType(ctrl, IAttributeAccessor).SetAttribute("disabled", "true")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "text-align: right;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Co-payment percentage box, left editable; it is the second user input of the footer row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control334() As TextBox
            Dim ctrl As TextBox = New TextBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtFooterCoPercent"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "text-align: right;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Co-payment amount box, disabled and right-aligned.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control335() As TextBox
            Dim ctrl As TextBox = New TextBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtFooterCoPaymnt"
            CType(ctrl, IAttributeAccessor).SetAttribute("disabled", "true")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "text-align: right;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Scheme checkbox, which shares one cell with the HidFooterScheme hidden input.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control336() As CheckBox
            Dim ctrl As CheckBox = New CheckBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cbFooterScheme"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input that shares the scheme cell; it has no value at build time.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control337() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "HidFooterScheme"
            Return ctrl
        End Function

        ''' <summary>
        ''' Package checkbox, alone in its cell.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control338() As CheckBox
            Dim ctrl As CheckBox = New CheckBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cbFooterPackage"
            Return ctrl
        End Function

        ''' <summary>
        ''' Add button. It lives in the repeater's footer template, so a click bubbles up as the
        ''' repeater's ItemCommand with CommandName "AddRow". That is the event the UpdatePanel4
        ''' trigger listens for, so the add runs as a partial postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control339() As ImageButton
            Dim ctrl As ImageButton = New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ' The image path is relative and resolves against this page's folder through
            ' TemplateControl; putting the page at a different folder depth would break the image.
            ctrl.ImageUrl = "../Img/OK.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            ctrl.CommandName = "AddRow"
            ' 8S is a Short literal because TabIndex is typed Short; no other control built here
            ' sets a tab index.
            ctrl.TabIndex = 8S
            ctrl.CssClass = "NewButton"
            ctrl.ID = "imgAdd"
            ctrl.ToolTip = "Add Item"
            Return ctrl
        End Function

        ''' <summary>
        ''' Clear button. Its "ClearItem" command bubbles through the same ItemCommand event as
        ''' AddRow, so handlers must tell the two apart by CommandName. It sets no TabIndex and
        ''' keeps the default tab order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control340() As ImageButton
            Dim ctrl As ImageButton = New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/Clear.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer;")
            ctrl.CommandName = "ClearItem"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "imgclear"
            ctrl.ToolTip = "Clear Item"
            Return ctrl
        End Function

        ''' <summary>
        ''' Footer template of rptLabBillBottom. It writes one table row of 13 cells: an empty first
        ''' cell, then cells for description with two hidden serials, quantity, rate, discount,
        ''' discount amount, amount, co-payment percent, co-payment amount, scheme, package, add and
        ''' clear.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control325(ByVal __ctrl As Control)
            ' AddParsedSubObject appends to the container's Controls in call order, so the
            ' sequence of calls below is exactly the order of the rendered markup; reordering them
            ' moves cells.
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <tr id=""footer"">" & vbCrLf & "                                    <td></td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            ' These locals share their names with control IDs but are not page fields, so other
            ' code can reach the footer controls only through the footer RepeaterItem, for example
            ' with FindControl("txtFooterQty").
            Dim lblFooterDesc As Label = __BuildControl__control326()
            parser.AddParsedSubObject(lblFooterDesc)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim hidFootSlNo As HtmlInputHidden = __BuildControl__control327()
            parser.AddParsedSubObject(hidFootSlNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim hidFootBmcSlno As HtmlInputHidden = __BuildControl__control328()
            parser.AddParsedSubObject(hidFootBmcSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        " & vbCrLf & "                                        "))
            Dim txtFooterQty As TextBox = __BuildControl__control329()
            parser.AddParsedSubObject(txtFooterQty)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        " & vbCrLf & "                                        "))
            Dim txtFooterRate As TextBox = __BuildControl__control330()
            parser.AddParsedSubObject(txtFooterRate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        "))
            Dim txtFooterDis As TextBox = __BuildControl__control331()
            parser.AddParsedSubObject(txtFooterDis)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        " & vbCrLf & "                                        "))
            Dim txtFooterDisAmnt As TextBox = __BuildControl__control332()
            parser.AddParsedSubObject(txtFooterDisAmnt)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        " & vbCrLf & "                                        "))
            Dim txtFooterAmount As TextBox = __BuildControl__control333()
            parser.AddParsedSubObject(txtFooterAmount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        " & vbCrLf & "                                        "))
            Dim txtFooterCoPercent As TextBox = __BuildControl__control334()
            parser.AddParsedSubObject(txtFooterCoPercent)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        " & vbCrLf & "                                        "))
            Dim txtFooterCoPaymnt As TextBox = __BuildControl__control335()
            parser.AddParsedSubObject(txtFooterCoPaymnt)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim cbFooterScheme As CheckBox = __BuildControl__control336()
            parser.AddParsedSubObject(cbFooterScheme)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim hidFooterScheme As HtmlInputHidden = __BuildControl__control337()
            parser.AddParsedSubObject(hidFooterScheme)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim cbFooterPackage As CheckBox = __BuildControl__control338()
            parser.AddParsedSubObject(cbFooterPackage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim imgAdd As ImageButton = __BuildControl__control339()
            parser.AddParsedSubObject(imgAdd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            Dim imgClear As ImageButton = __BuildControl__control340()
            parser.AddParsedSubObject(imgClear)
            ' The last literal closes both the row and a table element. No table is opened in this
            ' template, so it depends on markup rendered earlier to have opened one; otherwise the
            ' page HTML is unbalanced.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                                </table>" & vbCrLf & "                            "))
        End Sub

        ''' <summary>
        ''' Builds rptLabBillBottom. The templates are builder delegates, so the repeater calls the
        ''' header and footer builders once each and the item builder once per data row whenever it
        ''' creates its items. The footer controls above therefore exist only after that happens.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlrptLabBillBottom() As Repeater
            Dim ctrl As Repeater = New Repeater()
            ' The page field is assigned first, so it already points at this instance while the
            ' rest of the setup runs.
            rptLabBillBottom = ctrl
            ctrl.TemplateControl = Me
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control297))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control298))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control325))
            ctrl.ID = "rptLabBillBottom"
            Return ctrl
        End Function

        ''' <summary>
        ''' Save button for the lab bill; its CSS class and width are set as raw attributes.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnLabSave() As Button
            Dim ctrl As Button = New Button()
            btnLabSave = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnLabSave"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ctrl.Text = "Save"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100px;")
            ' With Visible False the button renders no HTML at all, so client script can't find it
            ' until server code sets Visible to True on some request.
            ctrl.Visible = False
            Return ctrl
        End Function

        ''' <summary>
        ''' Content template of UpdatePanel4. It appends the procedure bill div, a block of markup
        ''' text, the HidRptLabBottomEdit hidden input, the lab repeater, closing and separator
        ''' divs, the DivLabOpt div with the save button, and a final block of markup text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control258(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim procedureBillDiv As HtmlGenericControl = __BuildControldivProcedureBill()
            parser.AddParsedSubObject(procedureBillDiv)
            ' This markup text is read from the page's resource block instead of being held as an
            ' inline string; the True argument marks it as ASCII-only.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(270807, 269, True))
            Dim labBottomEdit As HtmlInputHidden = __BuildControlHidRptLabBottomEdit()
            parser.AddParsedSubObject(labBottomEdit)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim labRepeater As Repeater = __BuildControlrptLabBillBottom()
            parser.AddParsedSubObject(labRepeater)
            ' Closes an open div, adds an empty div with class Clear, then opens the right-aligned
            ' DivLabOpt div that receives the save button.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & "                    <div id=""DivLabOpt"" style=""text-align: right;"">" & vbCrLf & "                        "))
            Dim saveButton As Button = __BuildControlbtnLabSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(271076, 363, True))
        End Sub

        ''' <summary>
        ''' ControlID is matched by ID string, so renaming rptLabBillBottom means changing this
        ''' string as well. EventName names the repeater event whose firing causes a partial
        ''' postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control342() As AsyncPostBackTrigger
            Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            trigger.ControlID = "rptLabBillBottom"
            trigger.EventName = "ItemCommand"
            Return trigger
        End Function

        ''' <summary>
        ''' Fills the panel's trigger collection; this panel gets exactly this one trigger.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control341(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim trigger As AsyncPostBackTrigger = __BuildControl__control342()
            __ctrl.Add(trigger)
        End Sub

        ''' <summary>
        ''' Builds UpdatePanel4 and stores it in the page field. The content template is a delegate,
        ''' so the controls from __BuildControl__control258 are created when the panel instantiates
        ''' its template. Triggers are added after the ID is set.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel4() As UpdatePanel
            Dim ctrl As UpdatePanel = New UpdatePanel()
            UpdatePanel4 = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control258))
            ctrl.ID = "UpdatePanel4"
            __BuildControl__control341(ctrl.Triggers)
            Return ctrl
        End Function

        ''' <summary>
        ''' Header literal of the refund table. Built with 3 static and 2 bound strings, it renders
        ''' them interleaved as static 0, bound 0, static 1, bound 1, static 2. That places the two
        ''' bound strings inside the style attributes of the Tax-Cash and Tax-Credit headings.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control345() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                <table id=""tblRefund"" style=""width: 100%;"" class=""CommonTable"" cellpadding=""0"" cellspacing=""0"">" & vbCrLf & "                                    <thead>" & vbCrLf & "                                        <tr>" & vbCrLf & "                                            <th style=""width: 2%; text-align: left;"">Bill No" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th style=""width: 2%; text-align: left;"">Bill Date" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th style=""width: 2%; text-align: right;"">Gross Amount" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th style=""width: 2%; text-align: right;"">Discount" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th style=""width: 2%; text-align: right;"">Net Amount" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th style=""width: 2%; text-align: right;"">Co-Payment" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th style='")
            ctrl.SetStaticString(1, "'>Tax-Cash" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th style='")
            ' The header declares 11 columns, matching the 11 cells written for each row by
            ' __BuildControl__control347 and __BuildControl__control352.
            ctrl.SetStaticString(2, "'>Tax-Credit" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th style=""width: 2%; text-align: right;"">Patient Payable" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th style=""width: 2%; text-align: right;"">Credit Amount" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th style=""width: 2%; text-align: left;"">Billing Outlet" & vbCrLf & "                                            </th>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    </thead>" & vbCrLf & "                            ")
            ' The bound strings are filled only when DataBinding fires; without a DataBind call
            ' both style attributes render empty and the tax headings stay visible.
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control345
            Return ctrl
        End Function

        ''' <summary>
        ''' Sets both tax heading styles from the page's hidTaxenabled hidden input. Only the exact
        ''' value "N" hides them; any other value, including an empty one, gives width:2% and right
        ''' alignment. For example, with hidTaxenabled.Value = "N" the heading renders as &lt;th
        ''' style='Display:none'&gt;Tax-Cash and the column disappears. The value is read at bind
        ''' time, so it must be set before DataBind.
        ''' </summary>
        Public Sub __DataBind__control345(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width:2%;text-align: right;"), CultureInfo.CurrentCulture))
            literal.SetDataBoundString(1, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width:2%;text-align: right;"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Header template builder for the refund table; it holds only the header literal.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control344(ByVal __ctrl As Control)
            Dim header As DataBoundLiteralControl = __BuildControl__control345()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(header)
        End Sub

        ''' <summary>
        ''' First part of each refund row: 2 static strings around 1 bound string. It opens the row
        ''' and the first cell, writes RF_NO, and leaves the cell open; the first static string of
        ''' __BuildControl__control352 closes it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control347() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                <body>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control347
            Return ctrl
        End Function

        ''' <summary>
        ''' Writes RF_NO of the current row into the open first cell. DataItem is indexed by column
        ''' name through late binding, so a data source without an RF_NO column fails at bind time,
        ''' and a DBNull value becomes an empty string through Convert.ToString.
        ''' </summary>
        Public Sub __DataBind__control347(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(item.DataItem("RF_NO"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Hidden input carrying the row's RFC_SLNO. Every row repeats the ID hidrfcslno, but the
        ''' RepeaterItem naming container prefixes the client ID, so the rendered IDs stay distinct
        ''' per row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control348() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidrfcslno"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control348
            Return ctrl
        End Function

        ''' <summary>
        ''' Runs when the row is bound and copies RFC_SLNO into Value, which is what posts back with
        ''' the form.
        ''' </summary>
        Public Sub __DataBinding__control348(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("RFC_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Hidden input holding the row's RF_NO, the same value shown in the first cell, so that it
        ''' also posts back with the form.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control349() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidrfno"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control349
            Return ctrl
        End Function

        ''' <summary>
        ''' Copies RF_NO at bind time; DBNull gives an empty value.
        ''' </summary>
        Public Sub __DataBinding__control349(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("RF_NO"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Hidden input carrying the row's CN_CODE, named per row like the other hidden inputs.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control350() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidcncode"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control350
            Return ctrl
        End Function

        ''' <summary>
        ''' Reads CN_CODE from the bound row; the data source must provide that column.
        ''' </summary>
        Public Sub __DataBinding__control350(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("CN_CODE"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Hidden input carrying the row's OU_CODE, bound the same way.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control351() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidoucode"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control351
            Return ctrl
        End Function

        ''' <summary>
        ''' Copies OU_CODE into Value during DataBinding.
        ''' </summary>
        Public Sub __DataBinding__control351(ByVal sender As Object, ByVal e As EventArgs)
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
            hidden.Value = Convert.ToString(item.DataItem("OU_CODE"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Rest of each refund row: 13 static strings interleave with 12 bound strings. Bound 0 to
        ''' 4 fill five right-aligned cells. Static 5 and 7 end inside style attributes, so bound 5
        ''' and 7 style the two tax cells and bound 6 and 8 are their contents. Bound 9 to 11 fill
        ''' the last three cells: 5 + 2 + 3 plus the first cell gives 11.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control352() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(13, 12)
            ctrl.TemplateControl = Me
            ' Closes the first cell that __BuildControl__control347 left open.
            ctrl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td align=""right"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td align=""right"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(2, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td align=""right"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(3, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td align=""right"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(4, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td align=""right"">" & vbCrLf & "                                            ")
            ' Opens the Tax-Cash cell with an unfinished style attribute that bound string 5
            ' completes.
            ctrl.SetStaticString(5, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style='")
            ctrl.SetStaticString(6, "'>" & vbCrLf & "                                            ")
            ctrl.SetStaticString(7, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style='")
            ctrl.SetStaticString(8, "'>" & vbCrLf & "                                            ")
            ctrl.SetStaticString(9, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td align=""right"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(10, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td align=""right"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(11, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td align=""right"">" & vbCrLf & "                                            ")
            ' Closes the last cell, the row, and the body element opened in
            ' __BuildControl__control347.
            ctrl.SetStaticString(12, vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </body>" & vbCrLf & "                            ")
            ' The twelve bound strings come from __DataBind__control352 when the row is bound;
            ' before that they render empty.
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control352
            Return ctrl
        End Function

    End Class
End Namespace
