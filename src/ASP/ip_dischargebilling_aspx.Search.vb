' Builds the discharge-bill search area of the page: filter inputs for bill number, date range,
' patient and insurer/customer, search and clear buttons, and a Repeater that lists matching
' bills. UpdatePanel5 holds all of it, and a click on the hidden srchloadbtnserver button
' refreshes the panel by partial postback. Each Repeater row is assembled from
' DataBoundLiteralControls, whose static HTML fragments alternate with values read from
' RepeaterItem.DataItem when the row binds, plus hidden inputs that carry per-row keys. The amount
' columns read the page's hiddecimalcount field during binding, so that field must hold a number
' before DataBind runs. A second set of row builders repeats the same columns with the same
' bindings.
Option Explicit On

Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    ''' <summary>
    ''' Bill number search box. MaxLength 6 is enforced only by the browser.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSrchbillno() As HtmlInputText
        Dim text As New HtmlInputText()
        Srchbillno = text
        text.TemplateControl = Me
        CType(text, IAttributeAccessor).SetAttribute("type", "text")
        CType(text, IAttributeAccessor).SetAttribute("class", "txtwrite")
        text.ID = "Srchbillno"
        ' The keypress handler returns the result of the client function NumbersOnly. A false
        ' return value cancels the keystroke in the browser; nothing here filters the posted value
        ' on the server.
        CType(text, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event)")
        text.MaxLength = 6
        Return text
    End Function

    ''' <summary>
    ''' Server TextBox for the start of the date range. The skin is applied first, so the width set
    ''' below overrides any skin width.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtfrom() As TextBox
        Dim box As New TextBox()
        txtfrom = box
        box.TemplateControl = Me
        box.ApplyStyleSheetSkin(Me)
        box.ID = "txtfrom"
        CType(box, IAttributeAccessor).SetAttribute("Style", "width: 100px;")
        Return box
    End Function

    ''' <summary>
    ''' Server TextBox for the end of the date range, built like txtfrom. Nothing here checks that
    ''' it is on or after txtfrom.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtto() As TextBox
        Dim box As New TextBox()
        txtto = box
        box.TemplateControl = Me
        box.ApplyStyleSheetSkin(Me)
        box.ID = "txtto"
        CType(box, IAttributeAccessor).SetAttribute("Style", "width: 100px;")
        Return box
    End Function

    ''' <summary>
    ''' Patient number search box with no length limit or key filter, unlike Srchbillno.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSrchptno() As HtmlInputText
        Dim text As New HtmlInputText()
        Srchptno = text
        text.TemplateControl = Me
        CType(text, IAttributeAccessor).SetAttribute("type", "text")
        CType(text, IAttributeAccessor).SetAttribute("class", "txtwrite")
        text.ID = "Srchptno"
        Return text
    End Function

    ''' <summary>
    ''' Patient name search box, also without limit or filter.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSrchptname() As HtmlInputText
        Dim text As New HtmlInputText()
        Srchptname = text
        text.TemplateControl = Me
        CType(text, IAttributeAccessor).SetAttribute("type", "text")
        CType(text, IAttributeAccessor).SetAttribute("class", "txtwrite")
        text.ID = "Srchptname"
        Return text
    End Function

    ''' <summary>
    ''' Insurer select with no options at build time.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlcmbinsr() As HtmlSelect
        Dim list As New HtmlSelect()
        cmbinsr = list
        list.TemplateControl = Me
        list.ID = "cmbinsr"
        CType(list, IAttributeAccessor).SetAttribute("style", "width: 99.5%")
        Return list
    End Function

    ''' <summary>
    ''' Customer select with no options at build time.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlcmbcust() As HtmlSelect
        Dim list As New HtmlSelect()
        cmbcust = list
        list.TemplateControl = Me
        list.ID = "cmbcust"
        CType(list, IAttributeAccessor).SetAttribute("style", "width: 92%")
        Return list
    End Function

    ''' <summary>
    ''' Plain input of type button, so a click neither submits the form nor raises a server event by
    ''' itself; any action comes from script bound to it. accesskey R matches the Alt+R in its
    ''' caption, although the modifier key depends on the browser.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivsearchbtn() As HtmlInputButton
        Dim button As New HtmlInputButton()
        divsearchbtn = button
        button.TemplateControl = Me
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "divsearchbtn"
        CType(button, IAttributeAccessor).SetAttribute("style", "width: 100px; margin-top: 0px; height: 30px; float: right;")
        button.Value = "Search[Alt+R]"
        CType(button, IAttributeAccessor).SetAttribute("title", "Search Discharge Bill")
        CType(button, IAttributeAccessor).SetAttribute("accesskey", "R")
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton ")
        Return button
    End Function

    ''' <summary>
    ''' Clear button, also a plain non-submitting button, with accesskey C to match its caption.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnClear() As HtmlInputButton
        Dim button As New HtmlInputButton()
        btnClear = button
        button.TemplateControl = Me
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
        button.ID = "btnClear"
        CType(button, IAttributeAccessor).SetAttribute("accesskey", "C")
        CType(button, IAttributeAccessor).SetAttribute("title", "Click to clear")
        button.Value = "Clear[Alt+C]"
        CType(button, IAttributeAccessor).SetAttribute("style", "height: 30px; margin-top: 0px; margin-left: 3px;")
        Return button
    End Function

    ''' <summary>
    ''' Header template of rptsearch. It emits one block of static markup taken from the page's
    ''' string resource, instantiated once per DataBind before the items.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control59(ByVal parent As Control)
        Dim parser As IParserAccessor = parent
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(256364, 2082, True))
    End Sub

    ''' <summary>
    ''' First fragment of each result row. DataBoundLiteralControl(3, 2) renders static 0, bound 0,
    ''' static 1, bound 1, static 2 in turn. Bound 0 lands inside the opening tr tag, and bound 1
    ''' lands inside the date label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control61() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(3, 2)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                <body>" & vbCrLf & "                                    <tr class=""Selectedrow"" ")
        literal.SetStaticString(1, ">" & vbCrLf & "                                        <td style=""width: 8%;"">" & vbCrLf & "                                            <label id=""srchdisdate"">" & vbCrLf & "                                                ")
        literal.SetStaticString(2, "</label>" & vbCrLf & "                                            ")
        ' The strings are filled only when DataBinding fires for this row, so before binding the
        ' row renders just its static parts.
        AddHandler literal.DataBinding, AddressOf __DataBind__control61
        Return literal
    End Function

    ''' <summary>
    ''' Fills the row's style and date. A DMC_CANCEL of exactly "C" adds a red bold style to the tr;
    ''' any other value, including a lower-case "c" or a DBNull, which turns into an empty string,
    ''' leaves the row unstyled.
    ''' </summary>
    Public Sub __DataBind__control61(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
        literal.SetDataBoundString(0, Convert.ToString(IIf(container.DataItem("DMC_CANCEL").ToString() = "C", "style='color:Red;font-weight:bold;'", ""), CultureInfo.CurrentCulture))
        ' DataBinder.Eval formats DMD_DATE as two-digit day, two-digit month and four-digit year
        ' with slashes. A null date yields an empty string.
        literal.SetDataBoundString(1, Convert.ToString(DataBinder.Eval(container.DataItem, "DMD_DATE", "{0:dd/MM/yyyy}"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden input that repeats the row's formatted date. Each row uses the same ID, and the
    ''' RepeaterItem naming container makes the rendered names unique per row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control62() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "srchdisdatehidden"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control62
        Return hidden
    End Function

    ''' <summary>
    ''' Uses the same dd/MM/yyyy format as the visible date label, so the hidden and visible values
    ''' match.
    ''' </summary>
    Public Sub __DataBinding__control62(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(DataBinder.Eval(container.DataItem, "DMD_DATE", "{0:dd/MM/yyyy}"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input for the row's DMC_SLNO value.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control63() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "rpthiddmcslno"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control63
        Return hidden
    End Function

    ''' <summary>
    ''' Writes DMC_SLNO as text in the current culture, with no extra formatting.
    ''' </summary>
    Public Sub __DataBinding__control63(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("DMC_SLNO"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Row fragment that closes the date cell and opens the bill number cell. It has two static
    ''' strings around one bound value.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control64() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(2, 1)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 5%;"">" & vbCrLf & "                                            <label id=""srchdisno"">" & vbCrLf & "                                                ")
        literal.SetStaticString(1, "</label>" & vbCrLf & "                                            ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control64
        Return literal
    End Function

    ''' <summary>
    ''' DM_NO is HTML-encoded before it goes into the label, so characters such as &lt; or &amp;
    ''' show as text instead of markup.
    ''' </summary>
    Public Sub __DataBind__control64(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
        literal.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("DM_NO"), CultureInfo.CurrentCulture)))
    End Sub

    ''' <summary>
    ''' Hidden input holding the bill number for the row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control65() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "srchdisnohidden"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control65
        Return hidden
    End Function

    ''' <summary>
    ''' Stores DM_NO unencoded in Value, the raw copy alongside the encoded label text.
    ''' </summary>
    Public Sub __DataBinding__control65(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("DM_NO"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Fragment with two bound values: DMC_CACR in the type cell, then PT_NO in the patient number
    ''' cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control66() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(3, 2)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 5%;"">" & vbCrLf & "                                            <label id=""srchtype"">" & vbCrLf & "                                                ")
        literal.SetStaticString(1, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 7%;"">" & vbCrLf & "                                            <label id=""srchptno"">" & vbCrLf & "                                                ")
        literal.SetStaticString(2, "</label>" & vbCrLf & "                                            ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control66
        Return literal
    End Function

    ''' <summary>
    ''' Both values are HTML-encoded before insertion into their labels.
    ''' </summary>
    Public Sub __DataBind__control66(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
        literal.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("DMC_CACR"), CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("PT_NO"), CultureInfo.CurrentCulture)))
    End Sub

    ''' <summary>
    ''' Hidden input holding the row's patient number.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control67() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "rpthidptno"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control67
        Return hidden
    End Function

    ''' <summary>
    ''' Same PT_NO as the visible label, stored unencoded.
    ''' </summary>
    Public Sub __DataBinding__control67(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("PT_NO"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Largest row fragment: eight static strings around seven bound values, covering IP number,
    ''' patient name, three right-aligned amounts, the user name and insurance.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control68() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(8, 7)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 7%;"">" & vbCrLf & "                                            <label id=""Label2"">" & vbCrLf & "                                                ")
        literal.SetStaticString(1, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 15%;"">" & vbCrLf & "                                            <label class=""spnPatientName"" id=""srchptname"">" & vbCrLf & "                                                ")
        literal.SetStaticString(2, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 10%; text-align: right;"">" & vbCrLf & "                                            <label id=""Label3"">" & vbCrLf & "                                                ")
        literal.SetStaticString(3, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 10%; text-align: right;"">" & vbCrLf & "                                            <label id=""Label4"">" & vbCrLf & "                                                ")
        literal.SetStaticString(4, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 10%; text-align: right;"">" & vbCrLf & "                                            <label id=""Label5"">" & vbCrLf & "                                                ")
        literal.SetStaticString(5, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 7%; padding-left: 5px;"">" & vbCrLf & "                                            <label id=""Label6"">" & vbCrLf & "                                                ")
        literal.SetStaticString(6, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 10%; padding-left: 5px;"">" & vbCrLf & "                                            <label id=""srchinsr"">" & vbCrLf & "                                                ")
        literal.SetStaticString(7, "</label>" & vbCrLf & "                                            ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control68
        Return literal
    End Function

    ''' <summary>
    ''' Fills the seven values in order. The text columns are HTML-encoded. The amounts are
    ''' formatted by decimal setting and inserted without encoding.
    ''' </summary>
    Public Sub __DataBind__control68(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
        literal.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("Ip_No"), CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("PTC_PTNAME"), CultureInfo.CurrentCulture)))
        ' Only a hiddecimalcount of exactly 3 gives three decimals; every other number gives two.
        ' For example, a Dmn_Netamt of 1234.5 shows as 1234.500 when the count is 3 and as 1234.50
        ' when it is 2. String.Format uses the current culture, so the decimal separator follows
        ' it. An empty or non-numeric hiddecimalcount makes CDbl throw during binding.
        literal.SetDataBoundString(2, Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", container.DataItem("Dmn_Netamt")), String.Format("{0:f2}", container.DataItem("Dmn_Netamt"))), CultureInfo.CurrentCulture))
        ' The same decimal rule applied to Dmn_Finalptpayable. IIf formats both branches before
        ' choosing one.
        literal.SetDataBoundString(3, Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", container.DataItem("Dmn_Finalptpayable")), String.Format("{0:f2}", container.DataItem("Dmn_Finalptpayable"))), CultureInfo.CurrentCulture))
        ' The same decimal rule applied to Dmn_Finalcredit.
        literal.SetDataBoundString(4, Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", container.DataItem("Dmn_Finalcredit")), String.Format("{0:f2}", container.DataItem("Dmn_Finalcredit"))), CultureInfo.CurrentCulture))
        ' User name and insurance name are encoded like the other text columns.
        literal.SetDataBoundString(5, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("Usc_name"), CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(6, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("insurance"), CultureInfo.CurrentCulture)))
    End Sub

    ''' <summary>
    ''' Hidden input that carries the row's raw cancel flag.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control69() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidrptcncl"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control69
        Return hidden
    End Function

    ''' <summary>
    ''' Stores DMC_CANCEL as is. Unlike the style and status checks, it does not test for "C".
    ''' </summary>
    Public Sub __DataBinding__control69(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("DMC_CANCEL"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Closing row fragment, with one bound value in the status cell. Its static tail closes the tr
    ''' that the first fragment of the row opened.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control70() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(2, 1)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 6%;"">" & vbCrLf & "                                            <label id=""Label1"">" & vbCrLf & "                                                ")
        literal.SetStaticString(1, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </body>" & vbCrLf & "                            ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control70
        Return literal
    End Function

    ''' <summary>
    ''' Shows "Cancelled" only when DMC_CANCEL is exactly "C"; otherwise the status cell is empty.
    ''' </summary>
    Public Sub __DataBind__control70(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
        literal.SetDataBoundString(0, Convert.ToString(IIf(container.DataItem("DMC_CANCEL").ToString() = "C", "Cancelled", ""), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Item template. It adds the row's pieces in render order, alternating literals and hidden
    ''' inputs. Each literal closes a cell that the previous one opened, so moving or dropping a
    ''' piece breaks the row's HTML.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control60(ByVal parent As Control)
        Dim firstLiteral As DataBoundLiteralControl = __BuildControl__control61()
        Dim parser As IParserAccessor = parent
        parser.AddParsedSubObject(firstLiteral)
        Dim hidden1 As HtmlInputHidden = __BuildControl__control62()
        parser.AddParsedSubObject(hidden1)
        ' Whitespace-only literal that keeps a line break between the two hidden inputs.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Dim hidden2 As HtmlInputHidden = __BuildControl__control63()
        parser.AddParsedSubObject(hidden2)
        Dim literal2 As DataBoundLiteralControl = __BuildControl__control64()
        parser.AddParsedSubObject(literal2)
        Dim hidden3 As HtmlInputHidden = __BuildControl__control65()
        parser.AddParsedSubObject(hidden3)
        Dim literal3 As DataBoundLiteralControl = __BuildControl__control66()
        parser.AddParsedSubObject(literal3)
        Dim hidden4 As HtmlInputHidden = __BuildControl__control67()
        parser.AddParsedSubObject(hidden4)
        Dim literal4 As DataBoundLiteralControl = __BuildControl__control68()
        parser.AddParsedSubObject(literal4)
        Dim hidden5 As HtmlInputHidden = __BuildControl__control69()
        parser.AddParsedSubObject(hidden5)
        Dim lastLiteral As DataBoundLiteralControl = __BuildControl__control70()
        parser.AddParsedSubObject(lastLiteral)
    End Sub

    ''' <summary>
    ''' Footer template. It emits the closing table tag once after the last item.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control71(ByVal parent As Control)
        Dim parser As IParserAccessor = parent
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </table>" & vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Results Repeater. Each template is a compiled builder that runs fresh for every header, item
    ''' and footer instance, so each row gets its own controls and DataBinding handlers.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrptsearch() As Repeater
        Dim repeater As New Repeater()
        rptsearch = repeater
        repeater.TemplateControl = Me
        repeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control59))
        repeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control60))
        repeater.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control71))
        repeater.ID = "rptsearch"
        Return repeater
    End Function

    ''' <summary>
    ''' Content of UpdatePanel5. It lays out the search form and the results Repeater in one order,
    ''' with static table markup between the controls, so the sequence here is the on-screen
    ''' sequence.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control58(ByVal parent As Control)
        Dim parser As IParserAccessor = parent
        ' Static markup from the page's string resource opens the search layout before the bill
        ' number box.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(258446, 388, True))
        Dim billNoText As HtmlInputText = __BuildControlSrchbillno()
        parser.AddParsedSubObject(billNoText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 13%"">From Date" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 8%"">" & vbCrLf & "                                    "))
        Dim fromText As TextBox = __BuildControltxtfrom()
        parser.AddParsedSubObject(fromText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 13%"">To Date" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 8%"">" & vbCrLf & "                                    "))
        Dim toText As TextBox = __BuildControltxtto()
        parser.AddParsedSubObject(toText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 13%"">Patient ID" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 8%"">" & vbCrLf & "                                    "))
        Dim patientNoText As HtmlInputText = __BuildControlSrchptno()
        parser.AddParsedSubObject(patientNoText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 15%"">Patient Name" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 35%"">" & vbCrLf & "                                    "))
        Dim patientNameText As HtmlInputText = __BuildControlSrchptname()
        parser.AddParsedSubObject(patientNameText)
        ' Another resource block of static markup sits between the patient name box and the
        ' insurer select.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(258834, 355, True))
        Dim insurerSelect As HtmlSelect = __BuildControlcmbinsr()
        parser.AddParsedSubObject(insurerSelect)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Customer" & vbCrLf & "                                </td>" & vbCrLf & "                                <td colspan=""2"">" & vbCrLf & "                                    "))
        Dim customerSelect As HtmlSelect = __BuildControlcmbcust()
        parser.AddParsedSubObject(customerSelect)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    " & vbCrLf & "                                    "))
        Dim searchButton As HtmlInputButton = __BuildControldivsearchbtn()
        parser.AddParsedSubObject(searchButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        Dim clearButton As HtmlInputButton = __BuildControlbtnClear()
        parser.AddParsedSubObject(clearButton)
        ' Resource markup separates the buttons from the results table.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(259189, 269, True))
        Dim searchRepeater As Repeater = __BuildControlrptsearch()
        parser.AddParsedSubObject(searchRepeater)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' Trigger that ties the click event of the hidden srchloadbtnserver button to UpdatePanel5.
    ''' The button lives outside the panel, so without this trigger its click would cause a full
    ''' page postback.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control73() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "srchloadbtnserver"
        trigger.EventName = "click"
        Return trigger
    End Function

    ''' <summary>
    ''' Adds the single trigger to the panel's Triggers collection.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control72(ByVal triggers As UpdatePanelTriggerCollection)
        Dim trigger As AsyncPostBackTrigger = __BuildControl__control73()
        triggers.Add(trigger)
    End Sub

    ''' <summary>
    ''' Panel that wraps the whole search area. The content template is a builder, so its controls
    ''' are created when the panel instantiates the template, not in this method.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel5() As UpdatePanel
        Dim panel As New UpdatePanel()
        UpdatePanel5 = panel
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control58))
        panel.ID = "UpdatePanel5"
        ' Triggers are registered while the panel is built, so they are in place when the page
        ' handles a postback.
        __BuildControl__control72(panel.Triggers)
        Return panel
    End Function

    ''' <summary>
    ''' Header template of a second result list, emitted as one resource block of static markup.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control75(ByVal parent As Control)
        Dim parser As IParserAccessor = parent
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(259458, 1815, True))
    End Sub

    ''' <summary>
    ''' Opening row fragment that matches the one built for rptsearch: a style inside the tr for
    ''' cancelled rows, then the date label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control77() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(3, 2)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                <body>" & vbCrLf & "                                    <tr class=""Selectedrow"" ")
        literal.SetStaticString(1, ">" & vbCrLf & "                                        <td style=""width: 8%;"">" & vbCrLf & "                                            <label id=""srchdisdate"">" & vbCrLf & "                                                ")
        literal.SetStaticString(2, "</label>" & vbCrLf & "                                            ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control77
        Return literal
    End Function

    ''' <summary>
    ''' A DMC_CANCEL of exactly "C" gives a red bold row. The date uses the same day/month/year
    ''' format as the first list.
    ''' </summary>
    Public Sub __DataBind__control77(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
        literal.SetDataBoundString(0, Convert.ToString(IIf(container.DataItem("DMC_CANCEL").ToString() = "C", "style='color:Red;font-weight:bold;'", ""), CultureInfo.CurrentCulture))
        literal.SetDataBoundString(1, Convert.ToString(DataBinder.Eval(container.DataItem, "DMD_DATE", "{0:dd/MM/yyyy}"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden date input for the second list, with the same ID as in the first list and made unique
    ''' per row by the item's naming container.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control78() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "srchdisdatehidden"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control78
        Return hidden
    End Function

    ''' <summary>
    ''' Gives this hidden date the same formatted value as the visible label in the same row.
    ''' </summary>
    Public Sub __DataBinding__control78(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(DataBinder.Eval(container.DataItem, "DMD_DATE", "{0:dd/MM/yyyy}"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input for DMC_SLNO in the second list.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control79() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "rpthiddmcslno"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control79
        Return hidden
    End Function

    ''' <summary>
    ''' Stores DMC_SLNO as current-culture text.
    ''' </summary>
    Public Sub __DataBinding__control79(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("DMC_SLNO"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Fragment that closes the date cell and shows the encoded bill number.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control80() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(2, 1)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 5%;"">" & vbCrLf & "                                            <label id=""srchdisno"">" & vbCrLf & "                                                ")
        literal.SetStaticString(1, "</label>" & vbCrLf & "                                            ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control80
        Return literal
    End Function

    ''' <summary>
    ''' DM_NO is HTML-encoded before it is placed inside the label.
    ''' </summary>
    Public Sub __DataBind__control80(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
        literal.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("DM_NO"), CultureInfo.CurrentCulture)))
    End Sub

    ''' <summary>
    ''' Hidden input holding the unencoded bill number.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control81() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "srchdisnohidden"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control81
        Return hidden
    End Function

    ''' <summary>
    ''' Raw DM_NO for the hidden value of this row.
    ''' </summary>
    Public Sub __DataBinding__control81(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("DM_NO"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Fragment for the encoded type and patient number cells, matching the first list's layout.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control82() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(3, 2)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 5%;"">" & vbCrLf & "                                            <label id=""srchtype"">" & vbCrLf & "                                                ")
        literal.SetStaticString(1, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 7%;"">" & vbCrLf & "                                            <label id=""srchptno"">" & vbCrLf & "                                                ")
        literal.SetStaticString(2, "</label>" & vbCrLf & "                                            ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control82
        Return literal
    End Function

    ''' <summary>
    ''' Both DMC_CACR and PT_NO are HTML-encoded before insertion.
    ''' </summary>
    Public Sub __DataBind__control82(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
        literal.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("DMC_CACR"), CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("PT_NO"), CultureInfo.CurrentCulture)))
    End Sub

    ''' <summary>
    ''' Hidden input with the row's patient number.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control83() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "rpthidptno"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control83
        Return hidden
    End Function

    ''' <summary>
    ''' Stores PT_NO unencoded.
    ''' </summary>
    Public Sub __DataBinding__control83(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("PT_NO"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Eight-static, seven-bound fragment with the same columns and widths as the first list's
    ''' amount fragment.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control84() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(8, 7)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 7%;"">" & vbCrLf & "                                            <label id=""Label2"">" & vbCrLf & "                                                ")
        literal.SetStaticString(1, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 15%;"">" & vbCrLf & "                                            <label class=""spnPatientName"" id=""srchptname"">" & vbCrLf & "                                                ")
        literal.SetStaticString(2, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 10%; text-align: right;"">" & vbCrLf & "                                            <label id=""Label3"">" & vbCrLf & "                                                ")
        literal.SetStaticString(3, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 10%; text-align: right;"">" & vbCrLf & "                                            <label id=""Label4"">" & vbCrLf & "                                                ")
        literal.SetStaticString(4, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 10%; text-align: right;"">" & vbCrLf & "                                            <label id=""Label5"">" & vbCrLf & "                                                ")
        literal.SetStaticString(5, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 7%; padding-left: 5px;"">" & vbCrLf & "                                            <label id=""Label6"">" & vbCrLf & "                                                ")
        literal.SetStaticString(6, "</label>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 10%; padding-left: 5px;"">" & vbCrLf & "                                            <label id=""srchinsr"">" & vbCrLf & "                                                ")
        literal.SetStaticString(7, "</label>" & vbCrLf & "                                            ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control84
        Return literal
    End Function

    ''' <summary>
    ''' Uses the same hiddecimalcount rule as the first list: exactly 3 gives three decimals,
    ''' anything else gives two, and an empty or non-numeric count throws in CDbl. A DBNull amount
    ''' has no format of its own and prints as an empty string.
    ''' </summary>
    Public Sub __DataBind__control84(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
        literal.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("Ip_No"), CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(1, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("PTC_PTNAME"), CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(2, Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", container.DataItem("Dmn_Netamt")), String.Format("{0:f2}", container.DataItem("Dmn_Netamt"))), CultureInfo.CurrentCulture))
        literal.SetDataBoundString(3, Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", container.DataItem("Dmn_Finalptpayable")), String.Format("{0:f2}", container.DataItem("Dmn_Finalptpayable"))), CultureInfo.CurrentCulture))
        literal.SetDataBoundString(4, Convert.ToString(IIf(CDbl(hiddecimalcount.Value) = 3, String.Format("{0:f3}", container.DataItem("Dmn_Finalcredit")), String.Format("{0:f2}", container.DataItem("Dmn_Finalcredit"))), CultureInfo.CurrentCulture))
        literal.SetDataBoundString(5, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("Usc_name"), CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(6, HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("insurance"), CultureInfo.CurrentCulture)))
    End Sub

    ''' <summary>
    ''' Hidden input that carries the raw cancel flag for rows of the second list.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control85() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidrptcncl"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control85
        Return hidden
    End Function

    ''' <summary>
    ''' Stores DMC_CANCEL unchanged, with no test for "C".
    ''' </summary>
    Public Sub __DataBinding__control85(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("DMC_CANCEL"), CultureInfo.CurrentCulture)
    End Sub
End Class
End Namespace
