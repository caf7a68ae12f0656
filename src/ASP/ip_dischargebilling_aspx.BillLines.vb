' Builds the item row of the credit details repeater and the grand-total inputs of the billing
' page. Each per-row input is created with a DataBinding handler attached. When the repeater
' binds, each handler finds its RepeaterItem through BindingContainer and copies one named column
' of that row's data item into the input's Value as text. The item template adds its controls and
' the inline td markup between them in one fixed order, and the footer closes the table. The
' totals are page-level read-only text inputs that start at 0, plus hidden inputs that start
' empty, each held in a page field.
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits IP_DischargeBilling

    ''' <summary>
    ''' Runs for each repeater item during binding and fills a hidden input from the row's
    ''' Noninstaxcr column. DataItem is typed Object, so the lookup by column name is late-bound.
    ''' That compiles only because this file leaves Option Strict off, so a missing column or an
    ''' unsupported item type fails only at run time.
    ''' </summary>
    Public Sub __DataBinding__control47(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As RepeaterItem
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        ' Convert.ToString returns an empty string for Nothing or DBNull instead of throwing. It
        ' formats numbers with the server's current culture: 1234.5 becomes "1234.5" under en-US
        ' but "1234,5" under de-DE, which matters to any script parsing this value.
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("Noninstaxcr"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control48() As HtmlInputText
        Dim __ctrl As HtmlInputText = New HtmlInputText()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ' A readonly input, unlike a disabled one, is still posted with the form, so its value
        ' comes back to the server.
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        __ctrl.ID = "tblPTPAY"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "rptlabel deciml")
        ' The value is filled only when a DataBind call reaches this control. A row recreated from
        ' view state on postback keeps its restored value instead.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control48
        Return __ctrl
    End Function

    ''' <summary>
    ''' The cast of BindingContainer to RepeaterItem holds because this input is built only by the
    ''' item template. The same builder used in another container would throw InvalidCastException
    ''' here.
    ''' </summary>
    Public Sub __DataBinding__control48(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As RepeaterItem
        Dim dataBindingExpressionBuilderTarget As HtmlInputText = CType(sender, HtmlInputText)
        Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ptpay"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control49() As HtmlInputText
        Dim __ctrl As HtmlInputText = New HtmlInputText()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        __ctrl.ID = "tblCREAMNT"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "rptlabel deciml")
        ' The creamnt column goes to its own handler. Each per-row input has exactly one handler
        ' bound to one column name.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control49
        Return __ctrl
    End Function

    Public Sub __DataBinding__control49(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As RepeaterItem
        Dim dataBindingExpressionBuilderTarget As HtmlInputText = CType(sender, HtmlInputText)
        Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        ' An empty string here (a null column) renders as an empty box rather than as 0.
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("creamnt"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control50() As HtmlInputText
        Dim __ctrl As HtmlInputText = New HtmlInputText()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        __ctrl.ID = "tblPKGAMNT"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "rptlabel deciml")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control50
        Return __ctrl
    End Function

    ''' <summary>
    ''' The handler for the package amount column works the same way as the ptpay and creamnt
    ''' handlers, but reads pkgamnt.
    ''' </summary>
    Public Sub __DataBinding__control50(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As RepeaterItem
        Dim dataBindingExpressionBuilderTarget As HtmlInputText = CType(sender, HtmlInputText)
        Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("pkgamnt"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control51() As HtmlInputHidden
        Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "tblPkgAdjAmt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control51
        Return __ctrl
    End Function

    Public Sub __DataBinding__control51(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As RepeaterItem
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Container = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        ' The column name here is written PkgAdjAmt. Whether the lookup ignores case depends on
        ' the type of the data item.
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("PkgAdjAmt"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control29(ByVal __ctrl As Control)
        ' The first control is a data-bound literal built before the parser is obtained. It is
        ' still added first, so its markup leads the row.
        Dim literal30 As DataBoundLiteralControl = Me.__BuildControl__control30()
        Dim text39 As HtmlInputText
        Dim literal40 As DataBoundLiteralControl
        Dim text41 As HtmlInputText
        Dim hidden42, hidden43 As HtmlInputHidden
        Dim literal44 As DataBoundLiteralControl
        Dim text45 As HtmlInputText
        Dim hidden46, hidden47 As HtmlInputHidden
        Dim text48, text31, text49, text50 As HtmlInputText
        Dim hidden51 As HtmlInputHidden
        Dim text32 As HtmlInputText
        Dim hidden33, hidden34, hidden35, hidden36 As HtmlInputHidden
        Dim text37, text38 As HtmlInputText
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(literal30)
        text31 = Me.__BuildControl__control31()
        __parser.AddParsedSubObject(text31)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 15%; text-align: left"">" & vbCrLf & "                                                        "))
        text32 = Me.__BuildControl__control32()
        __parser.AddParsedSubObject(text32)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        ' Four hidden inputs share the second cell with the text input before them. They add
        ' posted values to the row without adding visible columns.
        hidden33 = Me.__BuildControl__control33()
        __parser.AddParsedSubObject(hidden33)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden34 = Me.__BuildControl__control34()
        __parser.AddParsedSubObject(hidden34)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden35 = Me.__BuildControl__control35()
        __parser.AddParsedSubObject(hidden35)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden36 = Me.__BuildControl__control36()
        __parser.AddParsedSubObject(hidden36)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 10%; text-align: right;"">" & vbCrLf & "                                                        "))
        text37 = Me.__BuildControl__control37()
        __parser.AddParsedSubObject(text37)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 10%; text-align: right;"">" & vbCrLf & "                                                        "))
        text38 = Me.__BuildControl__control38()
        __parser.AddParsedSubObject(text38)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 10%; text-align: right;"">" & vbCrLf & "                                                        "))
        text39 = Me.__BuildControl__control39()
        __parser.AddParsedSubObject(text39)
        ' The data-bound literals between inputs mix static markup with values evaluated at bind
        ' time, and they also close and open cells.
        literal40 = Me.__BuildControl__control40()
        __parser.AddParsedSubObject(literal40)
        text41 = Me.__BuildControl__control41()
        __parser.AddParsedSubObject(text41)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden42 = Me.__BuildControl__control42()
        __parser.AddParsedSubObject(hidden42)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden43 = Me.__BuildControl__control43()
        __parser.AddParsedSubObject(hidden43)
        literal44 = Me.__BuildControl__control44()
        __parser.AddParsedSubObject(literal44)
        text45 = Me.__BuildControl__control45()
        __parser.AddParsedSubObject(text45)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden46 = Me.__BuildControl__control46()
        __parser.AddParsedSubObject(hidden46)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden47 = Me.__BuildControl__control47()
        __parser.AddParsedSubObject(hidden47)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 10%; text-align: right;"">" & vbCrLf & "                                                        "))
        ' The last three visible columns show ptpay, creamnt and pkgamnt through the handlers
        ' above. Each is right-aligned in a 10% cell.
        text48 = Me.__BuildControl__control48()
        __parser.AddParsedSubObject(text48)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 10%; text-align: right;"">" & vbCrLf & "                                                        "))
        text49 = Me.__BuildControl__control49()
        __parser.AddParsedSubObject(text49)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 10%; text-align: right;"">" & vbCrLf & "                                                        "))
        text50 = Me.__BuildControl__control50()
        __parser.AddParsedSubObject(text50)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        ' PkgAdjAmt is placed in the same cell as the package amount, as a hidden value that
        ' follows it.
        hidden51 = Me.__BuildControl__control51()
        __parser.AddParsedSubObject(hidden51)
        ' This literal closes the last cell and the row.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                </tr>" & vbCrLf & "                                            </body>" & vbCrLf & "                                        "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control52(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </table>" & vbCrLf & "                                        "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlrptcrdetails() As Repeater
        Dim __ctrl As Repeater = New Repeater()
        Me.rptcrdetails = __ctrl
        __ctrl.TemplateControl = Me
        ' A CompiledTemplateBuilder invokes its delegate each time the template is instantiated,
        ' once per item for ItemTemplate.
        __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control27))
        __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control29))
        __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control52))
        __ctrl.ID = "rptcrdetails"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTOTGROSS() As HtmlInputText
        Dim __ctrl As HtmlInputText = New HtmlInputText()
        Me.MainTOTGROSS = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "MainTOTGROSS"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "")
        ' Zero is the starting total on first render. After a postback, the posted value replaces
        ' it.
        __ctrl.Value = "0"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "txtreadonly Dtxt deciml")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right; margin-right: 1%")
        ' Turning autocomplete off stops the browser from offering remembered values in this total
        ' box.
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return false;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTOTDSC() As HtmlInputText
        Dim __ctrl As HtmlInputText = New HtmlInputText()
        Me.MainTOTDSC = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "MainTOTDSC"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "")
        __ctrl.Value = "0"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "txtreadonly Dtxt deciml")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right; margin-right: 1%")
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return false;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTOTNETAMNT() As HtmlInputText
        Dim __ctrl As HtmlInputText = New HtmlInputText()
        Me.MainTOTNETAMNT = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "MainTOTNETAMNT"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "")
        __ctrl.Value = "0"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "txtreadonly Dtxt deciml")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right; margin-right: 1%")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return false;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTOTPTPAYTAX() As HtmlInputText
        Dim __ctrl As HtmlInputText = New HtmlInputText()
        Me.MainTOTPTPAYTAX = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "MainTOTPTPAYTAX"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "")
        __ctrl.Value = "0"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "txtreadonly Dtxt deciml")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right; margin-right: 1%")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return false;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltdPtpaytax() As HtmlTableCell
        Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
        Me.tdPtpaytax = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "tdPtpaytax"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right; width: 10%;")
        Dim totalInput As HtmlInputText
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        ' The whitespace literals on either side of the input reproduce the page's indentation
        ' inside the cell.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        totalInput = Me.__BuildControlMainTOTPTPAYTAX()
        __parser.AddParsedSubObject(totalInput)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTOTCREAMNTTAX() As HtmlInputText
        Dim __ctrl As HtmlInputText = New HtmlInputText()
        Me.MainTOTCREAMNTTAX = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "MainTOTCREAMNTTAX"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "")
        __ctrl.Value = "0"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "txtreadonly Dtxt deciml")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right; margin-right: 1%")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return false;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltdCredittax() As HtmlTableCell
        Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
        Me.tdCredittax = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "tdCredittax"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right; width: 10%;")
        Dim totalInput As HtmlInputText
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        totalInput = Me.__BuildControlMainTOTCREAMNTTAX()
        __parser.AddParsedSubObject(totalInput)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTOTPTPAY() As HtmlInputText
        Dim __ctrl As HtmlInputText = New HtmlInputText()
        Me.MainTOTPTPAY = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "MainTOTPTPAY"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "")
        __ctrl.Value = "0"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "txtreadonly Dtxt deciml")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right; margin-right: 1%")
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return false;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTOTCREAMNT() As HtmlInputText
        ' The credit amount total is read-only, starts at 0 and sits beside the other totals with
        ' a 1% right margin.
        Dim __ctrl As HtmlInputText = New HtmlInputText()
        Me.MainTOTCREAMNT = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "MainTOTCREAMNT"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "")
        __ctrl.Value = "0"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "txtreadonly Dtxt deciml")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right; margin-right: 1%")
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return false;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTOTPKAMNT() As HtmlInputText
        Dim __ctrl As HtmlInputText = New HtmlInputText()
        Me.MainTOTPKAMNT = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "MainTOTPKAMNT"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "")
        __ctrl.Value = "0"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "txtreadonly Dtxt deciml")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ' This total uses a 2% right margin, versus 1% on the other totals.
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right; margin-right: 2%")
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return false;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTOTPKADJAMNT() As HtmlInputHidden
        Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.MainTOTPKADJAMNT = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "MainTOTPKADJAMNT"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTotInsch() As HtmlInputHidden
        Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.MainTotInsch = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "MainTotInsch"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTotNonInsch() As HtmlInputHidden
        Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.MainTotNonInsch = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "MainTotNonInsch"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTotInscr() As HtmlInputHidden
        Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.MainTotInscr = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "MainTotInscr"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMainTotNonInscr() As HtmlInputHidden
        Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.MainTotNonInscr = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "MainTotNonInscr"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhidMaintotGross() As HtmlInputHidden
        Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.hidMaintotGross = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidMaintotGross"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhidMaintotDisc() As HtmlInputHidden
        Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.hidMaintotDisc = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidMaintotDisc"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhidMaintotNetamt() As HtmlInputHidden
        Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.hidMaintotNetamt = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidMaintotNetamt"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhidMaintotCrAmt() As HtmlInputHidden
        Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.hidMaintotCrAmt = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidMaintotCrAmt"
        Return __ctrl
    End Function
End Class
End Namespace
