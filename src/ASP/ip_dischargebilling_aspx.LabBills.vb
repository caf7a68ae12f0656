' Builds the controls that render one row per record of a lab-bill repeater, and a second set of
' row controls for another list. Each builder creates a control, sets its ID and markup
' attributes, and attaches a DataBinding handler. When the row is bound, that handler casts the
' control's BindingContainer to RepeaterItem and copies one named column of item.DataItem into
' Text, Value or Visible. The row builder adds these controls and static markup to the row in the
' order they must appear in the HTML, so changing that order changes the rendered columns. The
' repeater itself is created inside divProcedureBill, and the page fields rptLabBills,
' divProcedureBill and HidRptLabBottomEdit are set as the controls are built.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    ''' <summary>
    ''' Creates the credit-amount label for one repeater row and attaches its binding handler. Label
    ''' renders as a span, so the "Amnt" class lands on that span. ApplyStyleSheetSkin applies any
    ''' skin from the page's style sheet theme before the ID and class are set.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control288() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lbCredit"
        ' The class is set through IAttributeAccessor, so it is written out as a raw "class"
        ' attribute rather than through the CssClass property.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Amnt")
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control288
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Fills the credit label when its row is bound. BindingContainer is the RepeaterItem the
    ''' template was instantiated into, so the cast holds only while this label sits directly in a
    ''' Repeater item template.
    ''' </summary>
    Public Sub __DataBinding__control288(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As Label = CType(sender, Label)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ' DataItem is an Object, so the ("BMN_CREDIT") index is late-bound and the row object must
        ' be indexable by column name, as a DataRowView is. A DBNull value converts to an empty
        ' string. Numbers follow the current culture, so 1234.5 shows as "1234,5" under a
        ' comma-decimal culture.
        ctrl.Text = Convert.ToString(item.DataItem("BMN_CREDIT"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control289() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lbRefund"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Amnt")
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control289
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Same binding as the credit label, but it reads BMN_REFUND. The same column also decides
    ''' whether the row's Refund button is shown.
    ''' </summary>
    Public Sub __DataBinding__control289(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As Label = CType(sender, Label)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Text = Convert.ToString(item.DataItem("BMN_REFUND"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' The literal holds two static strings and one bound slot, rendered as static 0, bound 0,
    ''' static 1. Static 0 closes the previous cell and opens a cell up to title=", and static 1
    ''' closes the attribute and the tag.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control290() As DataBoundLiteralControl
        Dim result As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: left; padding-left: 5px;"" title=""")
        ctrl.SetStaticString(1, """>" & vbCrLf & "                                        ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control290
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Writes OUC_DESC into the single bound slot, so the outlet description becomes the cell's
    ''' title tooltip. With "Main Lab", for example, the cell opens as &lt;td ... title="Main
    ''' Lab"&gt;.
    ''' </summary>
    Public Sub __DataBind__control290(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        Dim index As Integer = 0
        ' Index 0 is the only bound slot, because the literal was created with one bound string.
        ctrl.SetDataBoundString(index, Convert.ToString(item.DataItem("OUC_DESC"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' A hidden input that carries the row's CN_CODE in the form. Hidden inputs post back with the
    ''' form, so the value is available to client script and on postback.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control291() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        ' The type is set as an attribute so the element renders as <input type="hidden">.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidcncode"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control291
        result = ctrl
        Return result
    End Function

    Public Sub __DataBinding__control291(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ' Value, not Text, is set because the control renders as an input; DBNull yields an empty
        ' value.
        ctrl.Value = Convert.ToString(item.DataItem("CN_CODE"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' A second hidden input in the same cell, carrying the row's OU_CODE next to CN_CODE.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control292() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidoucode"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control292
        result = ctrl
        Return result
    End Function

    Public Sub __DataBinding__control292(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(item.DataItem("OU_CODE"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' A label for the outlet description shown in the visible cell. The same OUC_DESC column also
    ''' feeds the cell's title, so both show the same text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control293() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lbOutlet"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control293
        result = ctrl
        Return result
    End Function

    Public Sub __DataBinding__control293(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As Label = CType(sender, Label)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Text = Convert.ToString(item.DataItem("OUC_DESC"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' A label for the user name column of the row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control294() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblUser"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control294
        result = ctrl
        Return result
    End Function

    Public Sub __DataBinding__control294(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As Label = CType(sender, Label)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ' The column name "UserName" differs in case style from the other columns. It must match
        ' the data source's column name as that source resolves it.
        ctrl.Text = Convert.ToString(item.DataItem("UserName"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the per-row Refund button as a plain HTML input of type button. It does not post back
    ''' by itself, so any action must come from client script bound to its class or ID. Its ID
    ''' repeats in every row, but the RepeaterItem is a naming container, so the rendered IDs differ
    ''' per row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control295() As HtmlInputButton
        Dim result As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "imgSearch"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ' Value is the button caption.
        ctrl.Value = "Refund"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; margin-top: 0px;")
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control295
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Shows the Refund button only for rows that have a refund amount. A control with Visible set
    ''' to False is not rendered at all, so no input element is sent for those rows.
    ''' </summary>
    Public Sub __DataBinding__control295(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As HtmlInputButton = CType(sender, HtmlInputButton)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ' The Object-to-0 comparison is resolved at run time, so BMN_REFUND must hold a numeric
        ' value. For example, 250 gives True and shows the button, while 0 or a negative amount
        ' gives False and removes it.
        ctrl.Visible = CBool(IIf(item.DataItem("BMN_REFUND") > 0, True, False))
    End Sub

    ''' <summary>
    ''' Builds one lab-bill row each time the repeater instantiates its item template. Controls and
    ''' literal markup are appended in render order, so the sequence of AddParsedSubObject calls is
    ''' the column order of the row. Each append must come right after its builder call, because
    ''' moving a control moves its cell in the HTML.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control273(__ctrl As Control)
        Dim ctrl274 As DataBoundLiteralControl = __BuildControl__control274()
        Dim ctrl283 As DataBoundLiteralControl
        Dim ctrl284 As Label
        Dim ctrl285 As DataBoundLiteralControl
        Dim ctrl286, ctrl287, ctrl288, ctrl289 As Label
        Dim ctrl290 As DataBoundLiteralControl
        Dim ctrl291, ctrl292 As HtmlInputHidden
        Dim ctrl275, ctrl293, ctrl294 As Label
        Dim ctrl295 As HtmlInputButton
        Dim ctrl276, ctrl277 As HtmlInputHidden
        Dim ctrl278, ctrl279, ctrl280, ctrl281, ctrl282 As Label
        ' AddParsedSubObject on the container adds each child to the row's control collection in
        ' order.
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(ctrl274)
        ctrl275 = __BuildControl__control275()
        parser.AddParsedSubObject(ctrl275)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        ctrl276 = __BuildControl__control276()
        parser.AddParsedSubObject(ctrl276)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        ctrl277 = __BuildControl__control277()
        parser.AddParsedSubObject(ctrl277)
        ' Literal strings close one td and open the next. The controls added between them are that
        ' cell's content, and the inline text-align styles set each column's alignment.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: left;"">" & vbCrLf & "                                        "))
        ctrl278 = __BuildControl__control278()
        parser.AddParsedSubObject(ctrl278)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        "))
        ctrl279 = __BuildControl__control279()
        parser.AddParsedSubObject(ctrl279)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        "))
        ctrl280 = __BuildControl__control280()
        parser.AddParsedSubObject(ctrl280)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        "))
        ctrl281 = __BuildControl__control281()
        parser.AddParsedSubObject(ctrl281)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        "))
        ctrl282 = __BuildControl__control282()
        parser.AddParsedSubObject(ctrl282)
        ctrl283 = __BuildControl__control283()
        parser.AddParsedSubObject(ctrl283)
        ctrl284 = __BuildControl__control284()
        parser.AddParsedSubObject(ctrl284)
        ctrl285 = __BuildControl__control285()
        parser.AddParsedSubObject(ctrl285)
        ctrl286 = __BuildControl__control286()
        parser.AddParsedSubObject(ctrl286)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        "))
        ctrl287 = __BuildControl__control287()
        parser.AddParsedSubObject(ctrl287)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        "))
        ' Credit, then refund: these two labels fill consecutive right-aligned amount cells.
        ctrl288 = __BuildControl__control288()
        parser.AddParsedSubObject(ctrl288)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right;"">" & vbCrLf & "                                        "))
        ctrl289 = __BuildControl__control289()
        parser.AddParsedSubObject(ctrl289)
        ' The outlet cell is opened by the bound literal control290, which carries the title. The
        ' two hidden inputs and the outlet label added next are that cell's content.
        ctrl290 = __BuildControl__control290()
        parser.AddParsedSubObject(ctrl290)
        ctrl291 = __BuildControl__control291()
        parser.AddParsedSubObject(ctrl291)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        ctrl292 = __BuildControl__control292()
        parser.AddParsedSubObject(ctrl292)
        ' The span caps the outlet text width at 80px with !important, so the label inside it
        ' cannot widen the cell.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <span class=""spnPatientName"" style=""max-width: 80px !important"">" & vbCrLf & "                                            "))
        ctrl293 = __BuildControl__control293()
        parser.AddParsedSubObject(ctrl293)
        parser.AddParsedSubObject(New LiteralControl("</span>" & vbCrLf & "                                    </td>" & vbCrLf & "                                     <td style=""text-align: left;"">" & vbCrLf & "                                        "))
        ctrl294 = __BuildControl__control294()
        parser.AddParsedSubObject(ctrl294)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: left;"" class=""RefButton"">" & vbCrLf & "                                        "))
        ctrl295 = __BuildControl__control295()
        parser.AddParsedSubObject(ctrl295)
        ' Closes the row with a block of static markup stored in the page's resource rather than
        ' as an inline string.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(268651, 368, True))
    End Sub

    ''' <summary>
    ''' The footer template emits only the closing table tag after the last row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control296(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </table>" & vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Creates the lab-bill repeater and stores it in the rptLabBills field, so page code can set
    ''' its data source and bind it. The templates are builders that run once per header, item and
    ''' footer instance when the repeater creates them.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlrptLabBills() As Repeater
        Dim result As Repeater
        Dim ctrl As Repeater = New Repeater()
        ' The field is assigned before the templates are attached, so it already refers to this
        ' repeater when the enclosing div adds it.
        rptLabBills = ctrl
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control259))
        ' control273 runs once per data row, and its controls' DataBinding handlers read that
        ' row's DataItem.
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control273))
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control296))
        ctrl.ID = "rptLabBills"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Creates the scrolling div that wraps the lab-bill repeater and stores it in
    ''' divProcedureBill. Page code can use that field to show, hide or style the whole block.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivProcedureBill() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        divProcedureBill = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divProcedureBill"
        ' The fixed 50% height with overflow:auto makes long bill lists scroll inside the div
        ' instead of stretching the page.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "overflow: auto; height: 50%; padding-bottom: 10px;")
        Dim repeater As Repeater
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ' The repeater is built here and added between two whitespace literals, so it is the div's
        ' only server control.
        repeater = __BuildControlrptLabBills()
        parser.AddParsedSubObject(repeater)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' A page-level hidden input with no data binding. It gets its value only from page code or
    ''' from the posted form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHidRptLabBottomEdit() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ' Assigning the field lets page code read the value posted back in this input.
        HidRptLabBottomEdit = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "HidRptLabBottomEdit"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' A template builder whose only content is a block of static markup from the page's resource.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control297(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(269019, 1788, True))
    End Sub

    ''' <summary>
    ''' Opens a row for another repeater whose items carry Slno, bmc_slno and discount fields. The
    ''' single bound slot falls inside the first 2%-wide cell, so the serial number is shown there.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control299() As DataBoundLiteralControl
        Dim result As DataBoundLiteralControl
        ' As with control290, two static strings and one bound slot render as static 0, bound 0,
        ' static 1.
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                <body>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td width=""2%"">" & vbCrLf & "                                            ")
        ctrl.SetStaticString(1, vbCrLf & "                                            ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control299
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Writes the row's Slno into the first cell. The cast to RepeaterItem requires this literal to
    ''' be inside a Repeater item template.
    ''' </summary>
    Public Sub __DataBind__control299(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        Dim index As Integer = 0
        ctrl.SetDataBoundString(index, Convert.ToString(item.DataItem("Slno"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' A hidden input that repeats the displayed Slno. The serial number is then posted with the
    ''' form as well as shown as text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control300() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "HidSlNo"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control300
        result = ctrl
        Return result
    End Function

    Public Sub __DataBinding__control300(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(item.DataItem("Slno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Carries bmc_slno for the row; the column name is lower-case while the BMN_ columns are
    ''' upper-case, and it must match the data source.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control301() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidBmcSlNo"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control301
        result = ctrl
        Return result
    End Function

    Public Sub __DataBinding__control301(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(item.DataItem("bmc_slno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Carries the row's pdc_desc. Like the inputs that follow, it exists only to make a row value
    ''' available to script and postback without showing it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control302() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPdcDesc"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control302
        result = ctrl
        Return result
    End Function

    Public Sub __DataBinding__control302(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(item.DataItem("pdc_desc"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control303() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPdnQty"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control303
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Carries pdn_qty as text formatted with the current culture. Code that parses it later must
    ''' use the same culture; 2.5 becomes "2,5" under a comma-decimal culture, for example.
    ''' </summary>
    Public Sub __DataBinding__control303(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(item.DataItem("pdn_qty"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control304() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPdnRate"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control304
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Carries pdn_rate, formatted with the current culture in the same way as the quantity.
    ''' </summary>
    Public Sub __DataBinding__control304(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(item.DataItem("pdn_rate"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control305() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidBmnDisper"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control305
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Carries BMN_DISPER for the row. A DBNull in the source gives an empty value rather than "0".
    ''' </summary>
    Public Sub __DataBinding__control305(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(item.DataItem("BMN_DISPER"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control306() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDisAmnt"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control306
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Carries bmn_disamt. This input, hidPdnQty and hidPdnRate all format with the current
    ''' culture, so all the numeric hidden values of a row use the same number format.
    ''' </summary>
    Public Sub __DataBinding__control306(sender As Object, e As EventArgs)
        Dim item As RepeaterItem
        Dim ctrl As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(ctrl.BindingContainer, RepeaterItem)
        ctrl.Value = Convert.ToString(item.DataItem("bmn_disamt"), CultureInfo.CurrentCulture)
    End Sub

End Class
End Namespace
