' Builds the controls for one rent row of a Repeater and for a totals area on the discharge
' billing page. Each builder function creates a new control, gives it an ID and attributes, and
' attaches a DataBinding handler. When the Repeater binds an item, that handler takes the
' RepeaterItem from BindingContainer and copies one column of its DataItem into the control as
' text. __BuildControl__control109 adds these controls and literal HTML fragments to the item in a
' fixed order, and that is the order they render. Whether the tax cell is shown depends on the
' page's hidTaxenabled value at bind time, not on row data.
Option Explicit On

Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient
Imports System.Web.Services
Imports System.Drawing
Imports Microsoft.VisualBasic
Imports System.Web.HttpContext
Imports System.Security.Cryptography
Imports System.Math
Imports System.Web.Script.Serialization
Imports System.Web.Mail

Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    ''' <summary>
    ''' Returns a new hidden input on every call, so each Repeater item owns its own instance. The
    ''' value is not set here; it is filled later, during data binding, from the row's Days column.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control113() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Makes this page the control's template owner. Every templated control in this file makes
        ' the same assignment right after construction.
        __ctrl.TemplateControl = Me
        ' Keeps the type attribute at hidden, so the tag renders as a hidden input whose value is
        ' posted back with the form but not displayed.
        __ctrl.Attributes("type") = "hidden"

        ' The same ID repeats in every item. RepeaterItem is a naming container, so server code
        ' can find this field per row with FindControl("hfRmDays") and the rendered client IDs
        ' stay distinct.
        __ctrl.ID = "hfRmDays"
        ' The handler runs when DataBind reaches this item, not when the control is built, because
        ' DataItem only holds the row during binding.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control113

        Return __ctrl

    End Function

    ''' <summary>
    ''' Copies the row's Days column into the hidden field. DataItem is typed as Object, so
    ''' DataItem("Days") is a late-bound default-member call. It works for any row type indexed by
    ''' column name, and a missing column raises an error at bind time.
    ''' </summary>
    Sub __DataBinding__control113(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        ' The cast assumes the control sits directly in a Repeater item template. Placing it in
        ' any other kind of container makes CType throw InvalidCastException.
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Convert.ToString returns an empty string for Nothing and for DBNull, so a null Days
        ' binds as an empty value instead of failing. A Days value of 3 becomes "3".
        target.Value = Convert.ToString(Container.DataItem("Days"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control114() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"

        __ctrl.ID = "hFoccupBy"
        ' Follows the same build-then-bind pattern as hfRmDays, but for the OccupBy column.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control114

        Return __ctrl

    End Function

    Sub __DataBinding__control114(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' The rules for the Days field hold here as well: OccupBy must exist in the row, and a
        ' null value becomes an empty string.
        target.Value = Convert.ToString(Container.DataItem("OccupBy"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control115() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"

        __ctrl.ID = "hidPkCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control115

        Return __ctrl

    End Function

    ''' <summary>
    ''' Carries the row's Pk_Code in the posted form, so each item keeps a key value across the
    ''' round trip without showing it.
    ''' </summary>
    Sub __DataBinding__control115(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' The value is text formatted with the current culture, so a numeric key is written
        ' without any grouping or padding added here.
        target.Value = Convert.ToString(Container.DataItem("Pk_Code"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control116() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"

        __ctrl.ID = "hfOccupDate"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control116

        Return __ctrl

    End Function

    ''' <summary>
    ''' Stores RMD_OCCUPDATE, the same column that also feeds the visible lblOccup label in the next
    ''' cell.
    ''' </summary>
    Sub __DataBinding__control116(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Formatting uses CultureInfo.CurrentCulture, so a date value is written in the request
        ' thread's culture format. Any code that parses it back must use the same culture.
        target.Value = Convert.ToString(Container.DataItem("RMD_OCCUPDATE"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control117() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"

        __ctrl.ID = "hfReleaseDate"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control117

        Return __ctrl

    End Function

    ''' <summary>
    ''' Hidden copy of RMD_RELESEDATE. It matches the text shown by lblRelease and follows the same
    ''' culture-dependent formatting.
    ''' </summary>
    Sub __DataBinding__control117(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        target.Value = Convert.ToString(Container.DataItem("RMD_RELESEDATE"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control118() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"

        __ctrl.ID = "hidDrnSlno"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control118

        Return __ctrl

    End Function

    ''' <summary>
    ''' Stores the row's Drn_Slno. Like the other hidden inputs, it sits in the first cell of the
    ''' row, next to the Days fields.
    ''' </summary>
    Sub __DataBinding__control118(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        target.Value = Convert.ToString(Container.DataItem("Drn_Slno"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control119() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"

        ' hfEditDay is bound to the same Days column as hfRmDays and the editable lblDays box, so
        ' all three hold equal values when the row is first bound.
        __ctrl.ID = "hfEditDay"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control119

        Return __ctrl

    End Function

    Sub __DataBinding__control119(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Only lblDays can be changed in the browser. After a postback, these hidden copies still
        ' carry the bound Days value unless client script writes to them.
        target.Value = Convert.ToString(Container.DataItem("Days"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control120() As Global.System.Web.UI.WebControls.Label
        Dim __ctrl As Global.System.Web.UI.WebControls.Label

        __ctrl = New Global.System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me

        ' Applies the page's stylesheet-theme skin first, so the properties set on the following
        ' lines override any values from the skin.
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblOccup"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control120

        Return __ctrl

    End Function

    Sub __DataBinding__control120(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.WebControls.Label

        target = CType(sender, System.Web.UI.WebControls.Label)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Shows RMD_OCCUPDATE as label text in its own 10% left-aligned cell. A null date shows as
        ' an empty label.
        target.Text = Convert.ToString(Container.DataItem("RMD_OCCUPDATE"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control121() As Global.System.Web.UI.WebControls.Label
        Dim __ctrl As Global.System.Web.UI.WebControls.Label

        __ctrl = New Global.System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me

        ' Gets the same skin-then-ID order as lblOccup, so explicit settings win over the theme.
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblRelease"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control121

        Return __ctrl

    End Function

    Sub __DataBinding__control121(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.WebControls.Label

        target = CType(sender, System.Web.UI.WebControls.Label)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Shows the release date using the same culture formatting as the hidden hfReleaseDate
        ' value.
        target.Text = Convert.ToString(Container.DataItem("RMD_RELESEDATE"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control122() As Global.System.Web.UI.DataBoundLiteralControl
        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl


        ' Two static strings surround one data slot. The control renders static 0, then bound
        ' string 0, then static 1. Here that closes the release-date cell, opens a 7% left-aligned
        ' cell, writes PATIENTTYPE into it, closes it, and opens the 10% right-aligned rent cell.
        __ctrl = New Global.System.Web.UI.DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, ControlChars.CrLf & "                                        </td>" & ControlChars.CrLf & "                                        <td style=""width: 7%; text-align: left;"">" & ControlChars.CrLf & "                                            ")
        __ctrl.SetStaticString(1, ControlChars.CrLf & "                                        </td>" & ControlChars.CrLf & "                                        <td style=""width: 10%; text-align: right;"">" & ControlChars.CrLf & "                                            ")

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control122

        Return __ctrl

    End Function

    Sub __DataBind__control122(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.DataBoundLiteralControl

        target = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Only slot 0 is data-bound. PATIENTTYPE becomes the cell's text directly, and a null
        ' value renders an empty cell.
        target.SetDataBoundString(0, Convert.ToString(Container.DataItem("PATIENTTYPE"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control123() As Global.System.Web.UI.WebControls.TextBox
        Dim __ctrl As Global.System.Web.UI.WebControls.TextBox

        __ctrl = New Global.System.Web.UI.WebControls.TextBox

        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)
        ' Although its ID is lblRent, this is a TextBox showing the row's Rent value, styled to
        ' fill the cell and right-align the amount.
        __ctrl.ID = "lblRent"
        __ctrl.Attributes("Style") = "width: 93%; text-align: right;"


        ' A disabled TextBox renders the disabled attribute, and browsers do not submit disabled
        ' inputs. The rent shown here is therefore not posted; hdfrentamt, built next, carries the
        ' same Rent value in the form.
        __ctrl.Enabled = False
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control123

        Return __ctrl

    End Function

    Sub __DataBinding__control123(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.WebControls.TextBox

        target = CType(sender, System.Web.UI.WebControls.TextBox)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        target.Text = Convert.ToString(Container.DataItem("Rent"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control124() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"

        ' Hidden copy of Rent. Unlike the disabled lblRent box, it is submitted with the form.
        __ctrl.ID = "hdfrentamt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control124

        Return __ctrl

    End Function

    Sub __DataBinding__control124(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Binds from the same Rent column as lblRent, so the displayed and posted amounts match
        ' when the row is bound.
        target.Value = Convert.ToString(Container.DataItem("Rent"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control125() As Global.System.Web.UI.WebControls.TextBox
        Dim __ctrl As Global.System.Web.UI.WebControls.TextBox

        __ctrl = New Global.System.Web.UI.WebControls.TextBox

        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)
        ' Of the text boxes built in this file, this is the only one left enabled, so Days is the
        ' one row value here the user can type into.
        __ctrl.ID = "lblDays"
        __ctrl.Attributes("Style") = "width: 93%; text-align: right;"
        ' Calls the client-side NumbersOnly function on each key press, and returning false from
        ' onkeypress cancels that key. The filter acts on key presses only.
        __ctrl.Attributes("onkeypress") = "return NumbersOnly(event);"

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control125

        Return __ctrl

    End Function

    Sub __DataBinding__control125(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.WebControls.TextBox

        target = CType(sender, System.Web.UI.WebControls.TextBox)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' The Days value shown for editing starts equal to hfRmDays and hfEditDay, because all
        ' three read the same column.
        target.Text = Convert.ToString(Container.DataItem("Days"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control126() As Global.System.Web.UI.WebControls.TextBox
        Dim __ctrl As Global.System.Web.UI.WebControls.TextBox

        __ctrl = New Global.System.Web.UI.WebControls.TextBox

        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)
        ' Shows the row's TotalNet. It is disabled like the other amount boxes, so it is
        ' display-only and not part of the posted form.
        __ctrl.ID = "txtTotalNet"
        __ctrl.Attributes("Style") = "width: 93%; text-align: right;"


        __ctrl.Enabled = False
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control126

        Return __ctrl

    End Function

    Sub __DataBinding__control126(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.WebControls.TextBox

        target = CType(sender, System.Web.UI.WebControls.TextBox)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Writes TotalNet as culture-formatted text. No rounding or fixed decimals are applied
        ' here, so the column's own value decides what appears.
        target.Text = Convert.ToString(Container.DataItem("TotalNet"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control127() As Global.System.Web.UI.WebControls.TextBox
        Dim __ctrl As Global.System.Web.UI.WebControls.TextBox

        __ctrl = New Global.System.Web.UI.WebControls.TextBox

        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)
        ' Shows the row's Discount, disabled and right-aligned like TotalNet.
        __ctrl.ID = "txtDiscount"
        __ctrl.Attributes("Style") = "width: 93%; text-align: right;"


        __ctrl.Enabled = False
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control127

        Return __ctrl

    End Function

    Sub __DataBinding__control127(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.WebControls.TextBox

        target = CType(sender, System.Web.UI.WebControls.TextBox)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' A null Discount shows as an empty box rather than zero, because Convert.ToString maps
        ' DBNull to an empty string.
        target.Text = Convert.ToString(Container.DataItem("Discount"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control128() As Global.System.Web.UI.DataBoundLiteralControl
        Dim __ctrl As Global.System.Web.UI.DataBoundLiteralControl


        ' Builds the opening tag of the tax cell. Static 0 closes the discount cell and starts a
        ' td with an open style attribute, bound slot 0 supplies the style value, and static 1
        ' closes the attribute and the tag.
        __ctrl = New Global.System.Web.UI.DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, ControlChars.CrLf & "                                        </td>" & ControlChars.CrLf & "                                        <td style='")
        __ctrl.SetStaticString(1, "'>" & ControlChars.CrLf & "                                            ")

        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control128

        Return __ctrl

    End Function

    Sub __DataBind__control128(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.DataBoundLiteralControl

        target = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Reads the page's hidTaxenabled field, not the row, so that field must hold its final
        ' value before the Repeater is bound. Exactly "N" gives the cell Display:none, which hides
        ' the tax cell in every row. Any other value, such as "Y", gives width: 1%; padding-left:
        ' 8px;. IIf returns Object, and Convert.ToString turns it back into the chosen string.
        target.SetDataBoundString(0, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width: 1%; padding-left: 8px;"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control129() As Global.System.Web.UI.WebControls.TextBox
        Dim __ctrl As Global.System.Web.UI.WebControls.TextBox

        __ctrl = New Global.System.Web.UI.WebControls.TextBox

        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)
        ' Sits inside the tax cell opened just before it, so it is hidden along with that cell
        ' whenever hidTaxenabled is "N".
        __ctrl.ID = "txtTotalTax"
        __ctrl.Attributes("Style") = "width: 93%; text-align: right;"


        __ctrl.Enabled = False
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control129

        Return __ctrl

    End Function

    Sub __DataBinding__control129(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.WebControls.TextBox

        target = CType(sender, System.Web.UI.WebControls.TextBox)
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Binds TotalTax even when the cell is hidden. The value is still rendered in the markup
        ' but not displayed.
        target.Text = Convert.ToString(Container.DataItem("TotalTax"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Fills one Repeater item. It receives the item's container control and adds each child
    ''' through IParserAccessor.AddParsedSubObject in markup order, so moving a line moves that
    ''' element in the rendered row. Literal controls carry the whitespace and the static cell
    ''' boundaries between the data-bound controls. Each call creates new literal instances, so no
    ''' item shares a control with another.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control109(ByVal __ctrl As System.Web.UI.Control)
        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(Me.__BuildControl__control110)
        __parser.AddParsedSubObject(Me.__BuildControl__control111)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control112)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        ' All the hidden inputs from here through hfEditDay are added before any closing td
        ' literal, so they render together inside one cell.
        __parser.AddParsedSubObject(Me.__BuildControl__control113)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control114)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control115)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control116)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control117)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control118)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control119)
        ' This literal closes the cell that holds the hidden fields and opens the 10% left-aligned
        ' occupancy-date cell for lblOccup.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td style=""width: 10%; text-align: left;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control120)
        ' Closes the occupancy-date cell and opens the release-date cell that holds lblRelease.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td style=""width: 10%; text-align: left;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control121)
        ' No separate literal comes before this control because its static strings already hold
        ' the closing and opening cell tags, including the PATIENTTYPE cell between them.
        __parser.AddParsedSubObject(Me.__BuildControl__control122)
        __parser.AddParsedSubObject(Me.__BuildControl__control123)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control124)
        ' After the rent cell closes, this opens the Days cell with the tdlbl class, which holds
        ' the editable lblDays box.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td style=""width: 10%; text-align: right;"" class=""tdlbl"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control125)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td style=""width: 10%; text-align: right;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control126)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td style=""width: 10%; text-align: right;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        __parser.AddParsedSubObject(Me.__BuildControl__control127)
        ' Again no literal is needed around the tax cell's opening tag, because it is produced by
        ' the data-bound literal with its conditional style.
        __parser.AddParsedSubObject(Me.__BuildControl__control128)
        __parser.AddParsedSubObject(Me.__BuildControl__control129)
        ' Ends the row by closing the tax cell and the table row, followed by the remaining
        ' closing markup of the template.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                </body>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
    End Sub

    ''' <summary>
    ''' Builds a fixed caption for the totals area. It has no DataBinding handler and no
    ''' TemplateControl assignment, so its text is always "Total" as set below.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control132() As Global.System.Web.UI.WebControls.Label
        Dim __ctrl As Global.System.Web.UI.WebControls.Label

        __ctrl = New Global.System.Web.UI.WebControls.Label

        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblTotal"
        ' The style goes through Attributes, so it renders as an inline style attribute on the
        ' label's span: bold, 14px and right-aligned.
        __ctrl.Attributes("Style") = "width: 93%; font-weight: bold; font-size: 14px; text-align: right;"
        __ctrl.Text = "Total"
        Return __ctrl

    End Function

    ''' <summary>
    ''' Builds a server-side table cell, tdAmount, holding the Total caption. Because it is an
    ''' HtmlTableCell with an ID, server code can reach the cell itself, not just its contents.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control131() As Global.System.Web.UI.HtmlControls.HtmlTableCell
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlTableCell

        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlTableCell("td")

        __ctrl.TemplateControl = Me

        __ctrl.ID = "tdAmount"
        __ctrl.Attributes("style") = "width: 7%;"
        ' Align renders as an align attribute next to the inline width style. Both end up on the
        ' same td tag.
        __ctrl.Align = "left"
        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)

        ' The whitespace literals before and after the caption only reproduce the markup's line
        ' breaks and indentation inside the cell.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        __parser.AddParsedSubObject(Me.__BuildControl__control132)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))
        Return __ctrl

    End Function

    ''' <summary>
    ''' Builds the net amount label for the totals area. It starts at "0.00" and has no DataBinding
    ''' handler, so the text stays at that value unless something sets it after construction.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control134() As Global.System.Web.UI.WebControls.Label
        Dim __ctrl As Global.System.Web.UI.WebControls.Label

        __ctrl = New Global.System.Web.UI.WebControls.Label

        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblnetItem"
        ' Uses the same inline bold, right-aligned style as lblTotal, so the caption and the
        ' amount match in weight and size.
        __ctrl.Attributes("Style") = "width: 93%; font-weight: bold; font-size: 14px; text-align: right;"
        __ctrl.Text = "0.00"
        Return __ctrl

    End Function

End Class
End Namespace
