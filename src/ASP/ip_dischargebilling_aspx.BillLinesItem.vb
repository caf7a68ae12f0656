' Builds the controls for a Repeater's header and rows in the discharge billing line grid. The
' header literal writes the table and its column titles. Each row is made of literal fragments and
' input controls that show the serial number, category and amounts, and keep codes and tax splits
' in hidden fields. Most builder methods create one control, set Me as its template control, set
' fixed attributes and an ID, and attach a DataBinding handler. When the repeater binds, each
' handler casts the sender's BindingContainer to a RepeaterItem and copies one DataItem column
' into the control. The page-level hidTaxenabled field is the shared state: when it is "N", the
' tax header cells and tax body cells all get "Display:none", so the header and body columns stay
' lined up.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    ''' <summary>
    ''' Creates the header literal with three static fragments and two bound slots. The slots are
    ''' the style values of the Tax-Cash and Tax-Credit header cells. The control is rendered
    ''' static0, bound0, static1, bound1, static2, which is why each fragment ends inside an open
    ''' style='...' attribute.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control28() As Global.System.Web.UI.DataBoundLiteralControl

        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl
        ' The arguments (3, 2) give the number of static strings and bound strings. They must
        ' match the SetStaticString and SetDataBoundString indexes used here and in the handler,
        ' or those calls go out of range.
        Dim __parser As Global.System.Web.UI.DataBoundLiteralControl = New Global.System.Web.UI.DataBoundLiteralControl(3, 2)

        ' Binding expressions run in the context of this page, so the handler can read page fields
        ' such as hidTaxenabled.
        __parser.TemplateControl = Me

        ' Opens the table and writes the fixed header cells up to the Tax-Cash cell. The fragment
        ' stops right after style=' so that bound string 0 becomes that cell's style value.
        __parser.SetStaticString(0, _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                            <table id=""rptservicesTable"" class=""CommonTable"" style=""width: 100%; margin-top: -9px!important"" cellpadding=""0"" cellspacing=""0"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                <thead>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                    <tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        <th style=""text-align: left; width: 5%;"">Sl#" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        <th style=""text-align: left; width: 15%;"">Procedure Category" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        <th style=""text-align: right; width: 10%;"">Gross Amount" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        <th style=""text-align: right; width: 10%;"">Discount Amount" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        <th style=""text-align: right; width: 10%;"">Net Amount" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        <th width=""10%"" style='")

        ' Closes the Tax-Cash style quote and cell, then opens the Tax-Credit cell's style
        ' attribute for bound string 1.
        __parser.SetStaticString(1, _
                "'>Tax-Cash" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        <th width=""10%"" style='")

        ' Closes the Tax-Credit cell, adds the remaining right-aligned amount headers, and closes
        ' the header row and thead. No tbody or row cells are written here, so row markup from the
        ' item controls follows directly.
        __parser.SetStaticString(2, _
                "'>Tax-Credit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        <th style=""text-align: right; width: 10%;"">Patient Pay" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        <th style=""text-align: right; width: 10%;"">Credit Amount" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        <th style=""text-align: right; width: 10%;"">Package Amount" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                    </tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                </thead>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                        ")

        ' The style slots are filled only when DataBind reaches this control. Until then they
        ' render empty.
        AddHandler __parser.DataBinding, AddressOf __DataBind__control28
        __ctrl = __parser
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills both header tax-cell styles from hidTaxenabled.Value, which is read at bind time. For
    ''' example, "N" renders style='Display:none' on Tax-Cash and Tax-Credit; any other value,
    ''' including empty, renders style='text-align: right;'. The field must hold its final value
    ''' before the repeater is bound, and a later change shows only after a rebind.
    ''' </summary>
    Public Sub __DataBind__control28(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        ' The cast throws InvalidCastException if the literal is bound outside a RepeaterItem, so
        ' this control must stay inside the repeater's templates.
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Index 0 is the Tax-Cash header. IIf evaluates both branches, and both are constant
        ' strings here.
        __ctrl.SetDataBoundString(0, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
        ' Index 1 is the Tax-Credit header. It uses the same test, so the two tax columns are
        ' always hidden or shown together.
        __ctrl.SetDataBoundString(1, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Adds the header literal to the container it is given, typically a template item instance.
    ''' The literal's handler then binds whenever that container binds.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control27(ByVal __ctrl As Global.System.Web.UI.Control)

        Dim __ctrl1 As Global.System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control28

        ' AddParsedSubObject appends the literal to the container's child controls in the order it
        ' is called.
        Dim __parser As Global.System.Web.UI.IParserAccessor = __ctrl
        __parser.AddParsedSubObject(__ctrl1)
    End Sub

    ''' <summary>
    ''' Creates the literal that starts a body row and its first cell. Its single bound slot sits
    ''' inside the tr tag, so the bound string becomes the row's attributes.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control30() As Global.System.Web.UI.DataBoundLiteralControl

        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl
        ' Two static strings and one bound string render as static0, bound0, static1.
        Dim __parser As Global.System.Web.UI.DataBoundLiteralControl = New Global.System.Web.UI.DataBoundLiteralControl(2, 1)

        __parser.TemplateControl = Me

        ' Ends with "<tr " so the bound value lands inside the opening tag.
        __parser.SetStaticString(0, _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                            <body>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                <tr ")

        ' Closes the tr tag and opens the serial-number cell. The serial input is expected to be
        ' added right after this literal.
        __parser.SetStaticString(1, _
                ">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                    <td style=""width: 5%; text-align: left;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        ")

        AddHandler __parser.DataBinding, AddressOf __DataBind__control30
        __ctrl = __parser
        Return __ctrl
    End Function

    ''' <summary>
    ''' Marks category total rows by their empty serial number. For example, with Slno = "" the row
    ''' renders &lt;tr class='clsCategrytotal'&gt;; with Slno = "4" it renders &lt;tr &gt; with no
    ''' class.
    ''' </summary>
    Public Sub __DataBind__control30(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' DataItem is read through late binding by column name, so the bound item must expose a
        ' "Slno" column or the lookup fails at bind time.
        __ctrl.SetDataBoundString(0, System.Convert.ToString(IIf(Container.DataItem("Slno") = "", "class='clsCategrytotal'", ""), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds the read-only text input that shows the row's serial number in the first cell.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control31() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser.TemplateControl = Me

        ' Only the input type is set here as an attribute. Its value comes from Value in the
        ' binding handler.
        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")

        ' The browser blocks editing, but the value is still submitted with the form.
        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")

        ' The same ID is reused on every row. That is allowed because each RepeaterItem is a
        ' naming container, and each rendered client ID gets the item's prefix.
        __parser.ID = "tblSLNO"

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "rptlabel")

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align: left;")

        ' Without this handler the input renders with no value.
        AddHandler __parser.DataBinding, AddressOf __DataBinding__control31

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies the "Slno" column into the input.
    ''' </summary>
    Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText = CType(sender, System.Web.UI.HtmlControls.HtmlInputText)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Convert.ToString turns a DBNull or Nothing item into an empty string, so rows with no
        ' serial show a blank field.
        __ctrl.Value = System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds the read-only, left-aligned text input that shows the row's category name.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control32() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")

        ' The category text appears in the same cell as the serial number unless a literal between
        ' them closes the cell.
        __parser.ID = "tblPRCD"

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "rptlabel")

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align: left;")

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control32

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies the "Category" column into the category input. Total rows with an empty Slno still
    ''' show their category text.
    ''' </summary>
    Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText = CType(sender, System.Web.UI.HtmlControls.HtmlInputText)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        __ctrl.Value = System.Convert.ToString(Container.DataItem("Category"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds a hidden input that carries the row's category code. Hidden inputs do not render
    ''' visibly, but they are submitted with the form.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control33() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser.TemplateControl = Me

        ' The type attribute is set to hidden so it matches the HtmlInputHidden control.
        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        ' Every row shares this ID within its own naming container, so server code can locate it
        ' per item with FindControl("tblCATGcode").
        __parser.ID = "tblCATGcode"

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control33

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies the "Categorycode" column into the hidden field. A null code becomes an empty string.
    ''' </summary>
    Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        __ctrl.Value = System.Convert.ToString(Container.DataItem("Categorycode"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds a hidden input that carries the row's "Pkcode" column.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control34() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        ' Per-row ID, unique only within each RepeaterItem.
        __parser.ID = "hidPkcode"

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control34

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores "Pkcode" as culture-formatted text. A numeric code is written with the current
    ''' culture's number format.
    ''' </summary>
    Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        __ctrl.Value = System.Convert.ToString(Container.DataItem("Pkcode"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds a hidden input that carries the row's "Noninsured" column.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control35() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        ' Like the other hidden fields, this is only reachable per row through its RepeaterItem.
        __parser.ID = "hfNonInsured"

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control35

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies "Noninsured" into the hidden field. Boolean values would turn into "True" or "False"
    ''' through Convert.ToString.
    ''' </summary>
    Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        __ctrl.Value = System.Convert.ToString(Container.DataItem("Noninsured"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds a hidden input that carries the row's "CopayAmt" column.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control36() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        ' Per-row ID shared across items.
        __parser.ID = "hfCopay"

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control36

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies "CopayAmt" using CurrentCulture. For example, 12.5 becomes "12,5" in a culture whose
    ''' decimal separator is a comma, so any code that reads it back must parse it with the same
    ''' culture.
    ''' </summary>
    Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        __ctrl.Value = System.Convert.ToString(Container.DataItem("CopayAmt"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds the read-only text input for the row's gross amount.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control37() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")

        __parser.ID = "tblGRAMNT"

        ' Both classes are applied. rptlabel is shared with the serial and category inputs.
        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "rptlabel deciml")

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control37

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies "Grossamnt" into the gross amount input.
    ''' </summary>
    Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText = CType(sender, System.Web.UI.HtmlControls.HtmlInputText)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' The amount is formatted with the default format of its type. No rounding or fixed
        ' decimals are applied here.
        __ctrl.Value = System.Convert.ToString(Container.DataItem("Grossamnt"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds the read-only text input for the row's discount amount.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control38() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")

        ' Per-row ID shared across items.
        __parser.ID = "tblDISc"

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "rptlabel deciml")

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control38

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies the "discount" column. The key is matched by name in the DataItem.
    ''' </summary>
    Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText = CType(sender, System.Web.UI.HtmlControls.HtmlInputText)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        __ctrl.Value = System.Convert.ToString(Container.DataItem("discount"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds the read-only text input for the row's net amount.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control39() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")

        ' Per-row ID shared across items.
        __parser.ID = "tblNETAMT"

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "rptlabel deciml")

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control39

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies "netamnt" into the input. The value is displayed exactly as stored, and no arithmetic
    ''' on gross and discount is done here.
    ''' </summary>
    Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText = CType(sender, System.Web.UI.HtmlControls.HtmlInputText)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        __ctrl.Value = System.Convert.ToString(Container.DataItem("netamnt"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Creates the literal that closes the current cell and opens a 10% wide tax cell. The cell's
    ''' style is bound so that it matches the header's Tax-Cash column.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control40() As Global.System.Web.UI.DataBoundLiteralControl

        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl
        ' One bound slot between two static fragments.
        Dim __parser As Global.System.Web.UI.DataBoundLiteralControl = New Global.System.Web.UI.DataBoundLiteralControl(2, 1)

        __parser.TemplateControl = Me

        ' Ends inside style=' so that bound string 0 becomes the cell's style.
        __parser.SetStaticString(0, _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                    <td width=""10%"" style='")

        ' Closes the style attribute and the opening td tag. The tax input follows.
        __parser.SetStaticString(1, _
                "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        ")

        AddHandler __parser.DataBinding, AddressOf __DataBind__control40
        __ctrl = __parser
        Return __ctrl
    End Function

    ''' <summary>
    ''' Uses the same hidTaxenabled test as the header, so this body cell hides exactly when the
    ''' Tax-Cash header hides. For example, "N" renders style='Display:none'.
    ''' </summary>
    Public Sub __DataBind__control40(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' If this test and the header's test differ, the body and header columns fall out of
        ' alignment.
        __ctrl.SetDataBoundString(0, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds the read-only text input for the patient-pay tax amount, shown in the Tax-Cash cell.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control41() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")

        ' Per-row ID shared across items.
        __parser.ID = "tblPtpayTax"

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "rptlabel deciml")

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control41

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies "ptpayTax" into the patient-pay tax input.
    ''' </summary>
    Public Sub __DataBinding__control41(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText = CType(sender, System.Web.UI.HtmlControls.HtmlInputText)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        __ctrl.Value = System.Convert.ToString(Container.DataItem("ptpayTax"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds a hidden input that carries the row's insured tax portion.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control42() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        ' The readonly and class attributes are written onto a hidden input. The browser does not
        ' display them.
        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")

        ' Per-row ID shared across items.
        __parser.ID = "tblInsch"

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "rptlabel deciml")

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control42

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies "Instax" into the hidden field.
    ''' </summary>
    Public Sub __DataBinding__control42(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        __ctrl.Value = System.Convert.ToString(Container.DataItem("Instax"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds a hidden input that carries the row's non-insured tax portion.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control43() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")

        ' Per-row ID shared across items.
        __parser.ID = "tblNoninsch"

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "rptlabel deciml")

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control43

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies "Noninstax" into the hidden field.
    ''' </summary>
    Public Sub __DataBinding__control43(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        __ctrl.Value = System.Convert.ToString(Container.DataItem("Noninstax"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Creates the literal that closes the Tax-Cash cell and opens the Tax-Credit body cell. Its
    ''' style is bound the same way as the header's Tax-Credit cell.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control44() As Global.System.Web.UI.DataBoundLiteralControl

        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl
        Dim __parser As Global.System.Web.UI.DataBoundLiteralControl = New Global.System.Web.UI.DataBoundLiteralControl(2, 1)

        __parser.TemplateControl = Me

        __parser.SetStaticString(0, _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                    <td width=""10%"" style='")

        __parser.SetStaticString(1, _
                "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "                                                        ")

        AddHandler __parser.DataBinding, AddressOf __DataBind__control44
        __ctrl = __parser
        Return __ctrl
    End Function

    ''' <summary>
    ''' Uses the same hidTaxenabled test as the header's Tax-Credit cell, so both hide together when
    ''' the value is "N".
    ''' </summary>
    Public Sub __DataBind__control44(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' With any value other than "N", the cell is right-aligned.
        __ctrl.SetDataBoundString(0, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds the read-only text input for the credit tax amount, shown in the Tax-Credit cell.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control45() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputText

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")

        ' Per-row ID shared across items.
        __parser.ID = "tblCreditTax"

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "rptlabel deciml")

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control45

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies "creditamtTax" into the credit tax input.
    ''' </summary>
    Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText = CType(sender, System.Web.UI.HtmlControls.HtmlInputText)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        __ctrl.Value = System.Convert.ToString(Container.DataItem("creditamtTax"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds a hidden input that carries the insured part of the credit tax.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control46() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")

        ' Per-row ID shared across items.
        __parser.ID = "tblInscr"

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "rptlabel deciml")

        AddHandler __parser.DataBinding, AddressOf __DataBinding__control46

        __ctrl = __parser

        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies "Instaxcr" into the hidden field.
    ''' </summary>
    Public Sub __DataBinding__control46(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        __ctrl.Value = System.Convert.ToString(Container.DataItem("Instaxcr"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds a hidden input for the non-insured part of the credit tax, set up the same way as the
    ''' other tax hidden fields.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control47() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __parser As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __parser.TemplateControl = Me

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")

        ' Per-row ID shared across items.
        __parser.ID = "tblNoninscr"

        CType(__parser, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "rptlabel deciml")

        ' The handler named here sets the field's value when the repeater binds.
        AddHandler __parser.DataBinding, AddressOf __DataBinding__control47

        __ctrl = __parser

        Return __ctrl
    End Function

End Class
End Namespace
