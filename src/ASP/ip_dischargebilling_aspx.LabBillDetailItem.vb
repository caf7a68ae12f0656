' Builds the controls for one Repeater row on the discharge billing page and fills each of them
' from that row's data. Each builder function creates one control, attaches it to this page, sets
' its fixed properties and usually hooks a DataBinding handler. Each handler runs when the
' Repeater binds a row: it finds the control's RepeaterItem and copies one column of the row into
' the control. The sub that takes a container control calls the builders in a fixed order and
' places literal HTML between them, so that call order is the order of the cells in the rendered
' table row. Several columns feed both a hidden input and a visible label, so the posted value and
' the displayed value come from the same column. Option Explicit means every variable must be
' declared before use.
Option Explicit On


Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    '''<summary>
    '''__BuildControl__control307 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control307() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Each call returns a new instance, so every Repeater item that runs the template gets its
        ' own hidNetAmnt field. The RepeaterItem acts as a naming container, which keeps the
        ' rendered client IDs distinct from row to row.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Tying the control to this page makes relative paths and page-level lookups resolve
        ' against the page, not against whatever container the control ends up in.
        ctrl.TemplateControl = Me

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("type") = "hidden"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "hidNetAmnt"
        ' If this handler is not attached, the field stays empty after binding. The handler runs
        ' only when DataBind reaches this control. On a postback that does not rebind, the field
        ' keeps the value that was posted back.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control307)

        ' The caller adds the returned control to the template container. The control has no
        ' parent until that happens.
        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control307(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The handler gets at the row data through Container, which the next steps take from the
        ' control's binding container.
        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Sender is always the control this handler was attached to, so the cast cannot fail
        ' unless the handler is wired to a control of another type.
        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)

        ' BindingContainer is the nearest data-bound naming container. The cast assumes the field
        ' sits directly in a Repeater item template. If the template is moved into a different
        ' data control, the cast throws InvalidCastException.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' A null or DBNull column becomes an empty string instead of raising an error. Numbers are
        ' formatted with the current thread culture: a net amount of 1234.5 renders as "1234.5"
        ' where the decimal separator is a dot and as "1234,5" where it is a comma, so any code
        ' that parses this hidden value must use the same culture. The column name is resolved
        ' late-bound at run time, so a wrong name fails only when a row is bound.
        target.Value = Global.System.Convert.ToString(Container.DataItem("BMN_NETAMT"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control308 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control308() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' The hidCoPaymentPer field is built the same way as hidNetAmnt, with a separate instance
        ' for each Repeater item.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Without this assignment the control would resolve paths against its eventual parent
        ' rather than against this page.
        ctrl.TemplateControl = Me

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("type") = "hidden"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "hidCoPaymentPer"
        ' This field gets its value only when the row is data bound. Its DataBinding handler reads
        ' the same column as the lbBotCoPayPer label.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control308)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control308(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' The sender is the hidden field itself, which is why the cast to HtmlInputHidden holds.
        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)

        ' The control must live inside a Repeater item; any other binding container makes this
        ' cast throw.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' The field carries the same RPN_COPAYMENTPER value that lbBotCoPayPer shows. Both use the
        ' current culture, so their text matches: a percentage of 12.5 renders identically in
        ' both. A DBNull column yields an empty string in each.
        target.Value = Global.System.Convert.ToString(Container.DataItem("RPN_COPAYMENTPER"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control309 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control309() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' The hidCoPayment field is built here. It pairs with the visible lbBotCoPay label, which
        ' reads the same column.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' The control shares this page as its template control, as every control in the row does.
        ctrl.TemplateControl = Me

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("type") = "hidden"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "hidCoPayment"
        ' The handler hooked here writes RPN_COPAYMENT into the field. Until binding runs, the
        ' field holds only its posted or default value.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control309)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control309(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' Casting sender gives typed access to Value. Sender is the only link back to the specific
        ' row instance.
        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)

        ' The RepeaterItem owns DataItem for the row being bound. Outside a bind pass DataItem is
        ' not available, so this handler only makes sense during DataBind.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' A co-payment of 250 in the row becomes the string "250". A DBNull value becomes an empty
        ' string, which any code reading the posted value must be ready to handle.
        target.Value = Global.System.Convert.ToString(Container.DataItem("RPN_COPAYMENT"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control310 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control310() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' The hidScheme field is built here. It holds the raw rpc_scheme value, which also decides
        ' the cbInsured checkbox state further down the row.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("type") = "hidden"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "hidScheme"
        ' This handler must run for the field to carry the scheme. The cbInsured handler reads the
        ' column separately and does not depend on this field.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control310)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control310(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ' The same pattern applies: sender is the field, and the row comes from its binding
        ' container.
        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)

        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' The scheme column is copied as text with no mapping, so "N" posts back as "N". The
        ' checkbox handler turns that same value into a Boolean.
        target.Value = Global.System.Convert.ToString(Container.DataItem("rpc_scheme"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control311 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control311() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' The hidoucode field is built here and is filled from the ou_code column at bind time.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("type") = "hidden"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "hidoucode"
        ' Without this handler the field would render with no value attribute content for the row.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control311)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control311(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)

        ' The cast requires a RepeaterItem binding container. The same rule holds for every
        ' handler in this row.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' The value is copied through Convert.ToString, so a null code gives an empty string, not
        ' an exception.
        target.Value = Global.System.Convert.ToString(Container.DataItem("ou_code"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control312 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control312() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' The hidcncode field is built here. It is the last hidden input in the first cell of the
        ' row.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl.TemplateControl = Me

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("type") = "hidden"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "hidcncode"
        ' The handler attached here fills the field from cn_code when the row binds.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control312)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control312(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, Global.System.Web.UI.HtmlControls.HtmlInputHidden)

        ' The RepeaterItem gives this handler the current row's DataItem.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' cn_code is copied verbatim as culture-formatted text. An empty string means the column
        ' was null or DBNull.
        target.Value = Global.System.Convert.ToString(Container.DataItem("cn_code"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control313 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control313() As Global.System.Web.UI.WebControls.Label
        ' The lbBotDesc label is built here. It shows the row description in the 20%-wide cell.
        Dim ctrl As Global.System.Web.UI.WebControls.Label

        ctrl = New Global.System.Web.UI.WebControls.Label

        ctrl.TemplateControl = Me
        ' The page's stylesheet theme skin is applied first, so the properties set below override
        ' anything the skin sets. Hidden inputs do not make this call.
        ctrl.ApplyStyleSheetSkin(Me)

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "lbBotDesc"
        ' Label text comes only from this binding. Without the handler the cell renders an empty
        ' span.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control313)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control313(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.WebControls.Label

        ' The cast gives typed access to Label.Text.
        target = CType(sender, Global.System.Web.UI.WebControls.Label)

        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' pdc_desc is written to Text as-is; it is not HTML-encoded here. A null description gives
        ' an empty label.
        target.Text = Global.System.Convert.ToString(Container.DataItem("pdc_desc"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control314 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control314() As Global.System.Web.UI.WebControls.Label
        ' The lbBotQty label is built here for the 5%-wide quantity cell.
        Dim ctrl As Global.System.Web.UI.WebControls.Label

        ctrl = New Global.System.Web.UI.WebControls.Label

        ctrl.TemplateControl = Me
        ' Applying the skin before setting the ID and handler lets explicit settings win over
        ' theme defaults.
        ctrl.ApplyStyleSheetSkin(Me)

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "lbBotQty"
        ' The quantity appears only after the Repeater binds the row.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control314)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control314(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.WebControls.Label

        target = CType(sender, Global.System.Web.UI.WebControls.Label)

        ' This cast fails unless the label is inside a Repeater item template.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' A quantity of 2.5 renders with the current culture's decimal separator, for example
        ' "2,5" where the comma is the decimal separator.
        target.Text = Global.System.Convert.ToString(Container.DataItem("pdn_qty"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control315 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control315() As Global.System.Web.UI.WebControls.Label
        ' The lbBotRate label is built here. Its class attribute goes into the rendered span
        ' alongside any CssClass from the skin.
        Dim ctrl As Global.System.Web.UI.WebControls.Label

        ctrl = New Global.System.Web.UI.WebControls.Label

        ctrl.TemplateControl = Me
        ' The skin is applied before the class attribute below is added, so that attribute is not
        ' replaced by the skin.
        ctrl.ApplyStyleSheetSkin(Me)

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "lbBotRate"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("class") = "FootRate"
        ' The rate text is filled from the row at bind time.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control315)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control315(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.WebControls.Label

        target = CType(sender, Global.System.Web.UI.WebControls.Label)

        ' The row data is reached through the RepeaterItem, the same way as in every other handler
        ' here.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' The pdn_rate value is formatted with the current culture, so right-aligned rates can
        ' show different separators under different server cultures.
        target.Text = Global.System.Convert.ToString(Container.DataItem("pdn_rate"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control316 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control316() As Global.System.Web.UI.WebControls.Label
        ' The lbBotDisPer label is built here for the narrow 3% right-aligned cell. Its span
        ' carries the FootDisper class.
        Dim ctrl As Global.System.Web.UI.WebControls.Label

        ctrl = New Global.System.Web.UI.WebControls.Label

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "lbBotDisPer"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("class") = "FootDisper"
        ' The handler attached here copies BMN_DISPER into the label.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control316)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control316(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.WebControls.Label

        target = CType(sender, Global.System.Web.UI.WebControls.Label)

        ' A binding container that is not a RepeaterItem raises InvalidCastException at this
        ' point.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' A discount percentage of 10 shows as "10"; a DBNull value leaves the cell blank.
        target.Text = Global.System.Convert.ToString(Container.DataItem("BMN_DISPER"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control317 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control317() As Global.System.Web.UI.WebControls.Label
        ' The lbBotDisAmnt label is built here. Its span carries the FootDisAmnt class.
        Dim ctrl As Global.System.Web.UI.WebControls.Label

        ctrl = New Global.System.Web.UI.WebControls.Label

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "lbBotDisAmnt"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("class") = "FootDisAmnt"
        ' The discount amount appears only after the row is data bound.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control317)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control317(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.WebControls.Label

        target = CType(sender, Global.System.Web.UI.WebControls.Label)

        ' The same RepeaterItem lookup is used for every control in the row.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' The column name is resolved late-bound, so a misspelt or missing column fails only when
        ' the first row binds.
        target.Text = Global.System.Convert.ToString(Container.DataItem("bmn_disamt"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control318 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control318() As Global.System.Web.UI.WebControls.Label
        ' The lbBotNetAmnt label is built here. It shows the same BMN_NETAMT value that hidNetAmnt
        ' carries.
        Dim ctrl As Global.System.Web.UI.WebControls.Label

        ctrl = New Global.System.Web.UI.WebControls.Label

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "lbBotNetAmnt"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("class") = "FootNetAmnt"
        ' This handler and the hidNetAmnt handler read the row independently. Changing the column
        ' in one place only would make the shown and posted values disagree.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control318)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control318(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.WebControls.Label

        target = CType(sender, Global.System.Web.UI.WebControls.Label)

        ' The label must sit inside the Repeater item template for this cast to hold.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' The text is culture-formatted exactly like the hidden field, so both render the same
        ' string for a given row.
        target.Text = Global.System.Convert.ToString(Container.DataItem("BMN_NETAMT"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control319 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control319() As Global.System.Web.UI.WebControls.Label
        ' The lbBotCoPayPer label is built here. It is the visible counterpart of hidCoPaymentPer.
        Dim ctrl As Global.System.Web.UI.WebControls.Label

        ctrl = New Global.System.Web.UI.WebControls.Label

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "lbBotCoPayPer"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("class") = "FootCoPayPer"
        ' The handler attached here fills the label from RPN_COPAYMENTPER.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control319)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control319(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.WebControls.Label

        target = CType(sender, Global.System.Web.UI.WebControls.Label)

        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' A null percentage renders as an empty label, matching the empty hidden field.
        target.Text = Global.System.Convert.ToString(Container.DataItem("RPN_COPAYMENTPER"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control320 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control320() As Global.System.Web.UI.WebControls.Label
        ' The lbBotCoPay label is built here. It is the visible counterpart of hidCoPayment.
        Dim ctrl As Global.System.Web.UI.WebControls.Label

        ctrl = New Global.System.Web.UI.WebControls.Label

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "lbBotCoPay"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("class") = "FootCopay"
        ' Without this handler the co-payment cell would stay empty.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control320)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control320(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.WebControls.Label

        target = CType(sender, Global.System.Web.UI.WebControls.Label)

        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' A co-payment of 250 renders as "250" in both this label and the hidden field.
        target.Text = Global.System.Convert.ToString(Container.DataItem("RPN_COPAYMENT"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control321 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control321() As Global.System.Web.UI.WebControls.CheckBox
        ' The cbInsured checkbox is built here. Its checked state comes from the scheme column.
        Dim ctrl As Global.System.Web.UI.WebControls.CheckBox

        ctrl = New Global.System.Web.UI.WebControls.CheckBox

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "cbInsured"
        ' The checked state is set only during binding. On postback without rebinding, it comes
        ' from posted data.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control321)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control321(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.WebControls.CheckBox

        target = CType(sender, Global.System.Web.UI.WebControls.CheckBox)

        ' The RepeaterItem gives the handler its DataItem, as in the other handlers.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' IIf evaluates both branches and returns an Object. The comparison is late-bound, and the
        ' chosen string is converted to Boolean. A scheme of "N" selects "false", which leaves the
        ' box unchecked. Any other value, for example "Y", selects "true", which checks it.
        target.Checked = CType(IIf((Container.DataItem("rpc_scheme") = "N"), "false", "true"), Boolean)

    End Sub

    '''<summary>
    '''__BuildControl__control322 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control322() As Global.System.Web.UI.WebControls.CheckBox
        ' The cbPackage checkbox is built here. It gets no DataBinding handler, so binding never
        ' sets it: its state starts unchecked and then follows posted data.
        Dim ctrl As Global.System.Web.UI.WebControls.CheckBox

        ctrl = New Global.System.Web.UI.WebControls.CheckBox

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "cbPackage"

        ' No handler is attached, so the caller only places this control in the row.
        Return ctrl
    End Function

    '''<summary>
    '''__BuildControl__control323 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control323() As Global.System.Web.UI.WebControls.ImageButton
        ' The Edit image button is built here. When clicked, it raises a command with CommandName
        ' EditItem.
        Dim ctrl As Global.System.Web.UI.WebControls.ImageButton

        ctrl = New Global.System.Web.UI.WebControls.ImageButton

        ctrl.TemplateControl = Me
        ' The skin is applied before ImageUrl and CssClass are set, so these explicit values take
        ' precedence over theme defaults.
        ctrl.ApplyStyleSheetSkin(Me)

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ImageUrl = "../Img/Edit.png"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("Style") = "padding: 2px; cursor: pointer; margin-top: 0px;"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.CommandName = "EditItem"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.CssClass = "NewButton"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "imgEdit"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ToolTip = "EditItem"
        ' CommandArgument is set at bind time. Without this handler the command would carry an
        ' empty argument and the row could not be identified.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control323)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control323(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.WebControls.ImageButton

        target = CType(sender, Global.System.Web.UI.WebControls.ImageButton)

        ' The button must be inside a Repeater item for this cast to succeed.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' The clicked button's command bubbles up to the Repeater's ItemCommand event carrying the
        ' row's Slno. The Delete button carries the same Slno, so a handler of that event must use
        ' CommandName to tell the two apart.
        target.CommandArgument = Global.System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control324 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control324() As Global.System.Web.UI.WebControls.ImageButton
        ' The Delete image button is built here. It uses the DeleteItem command name with the same
        ' styling as the Edit button.
        Dim ctrl As Global.System.Web.UI.WebControls.ImageButton

        ctrl = New Global.System.Web.UI.WebControls.ImageButton

        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ImageUrl = "../Img/Clear.png"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.Attributes("Style") = "padding: 2px; cursor: pointer; margin-top: 0px;"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.CommandName = "DeleteItem"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.CssClass = "NewButton"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ID = "imgDelete"

        '''<remarks>
        '''Auto-generated statement.
        '''</remarks>
        ctrl.ToolTip = "Delete Item"
        ' This handler gives the button its row key. It must run before a click can identify which
        ' row to delete.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control324)

        Return ctrl
    End Function

    '''<summary>
    '''DataBinding event handler.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    Public Sub __DataBinding__control324(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Container As System.Web.UI.WebControls.RepeaterItem

        Dim target As Global.System.Web.UI.WebControls.ImageButton

        target = CType(sender, Global.System.Web.UI.WebControls.ImageButton)

        ' The RepeaterItem supplies the Slno of the row being bound.
        Container = CType(target.BindingContainer, Global.System.Web.UI.WebControls.RepeaterItem)

        ' A row with Slno 3 makes this button post DeleteItem with argument "3". A null Slno gives
        ' an empty argument.
        target.CommandArgument = Global.System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    '''<summary>
    '''__BuildControl__control298 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control298(ByVal __ctrl As Global.System.Web.UI.Control)

        ' The container is used through IParserAccessor, so every child below goes through
        ' AddParsedSubObject, which adds it to the container's child controls.
        Dim __parser As Global.System.Web.UI.IParserAccessor = __ctrl

        ' control299 comes first, ahead of every hidden input, so its output renders before them.
        Dim __ctrl1 As Global.System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control299

        ' Each child is added in order, and the rendered HTML follows exactly this sequence.
        __parser.AddParsedSubObject(__ctrl1)

        ' control300 through control306 follow, each separated by a line break and indentation
        ' literal.
        Dim __ctrl2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control300

        __parser.AddParsedSubObject(__ctrl2)

        ' These whitespace literals only lay out the HTML source and do not change what the page
        ' displays.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl3 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control301

        __parser.AddParsedSubObject(__ctrl3)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl4 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control302

        __parser.AddParsedSubObject(__ctrl4)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl5 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control303

        __parser.AddParsedSubObject(__ctrl5)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl6 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control304

        __parser.AddParsedSubObject(__ctrl6)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl7 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control305

        __parser.AddParsedSubObject(__ctrl7)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl8 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control306

        __parser.AddParsedSubObject(__ctrl8)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        ' hidNetAmnt is added here. Its DataBinding handler runs later, when the Repeater binds
        ' the row.
        Dim __ctrl9 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control307

        __parser.AddParsedSubObject(__ctrl9)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl10 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control308

        __parser.AddParsedSubObject(__ctrl10)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl11 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control309

        __parser.AddParsedSubObject(__ctrl11)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        ' hidScheme is placed in the same cell as the other hidden inputs.
        Dim __ctrl12 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control310

        __parser.AddParsedSubObject(__ctrl12)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl13 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control311

        __parser.AddParsedSubObject(__ctrl13)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        ' hidcncode is the last control added to the first cell.
        Dim __ctrl14 As Global.System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control312

        __parser.AddParsedSubObject(__ctrl14)

        ' This literal closes the first cell and opens the 20% description cell. Breaking the td
        ' markup in these strings would misalign every column against the table header.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td width=""20%"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        ' The description label is built and placed inside the cell that was just opened.
        Dim __ctrl15 As Global.System.Web.UI.WebControls.Label = Me.__BuildControl__control313

        __parser.AddParsedSubObject(__ctrl15)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td width=""5%"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl16 As Global.System.Web.UI.WebControls.Label = Me.__BuildControl__control314

        __parser.AddParsedSubObject(__ctrl16)

        ' The literal before the rate label opens a right-aligned cell, as do the cells that
        ' follow up to the co-payment.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td width=""8%"" style=""text-align: right;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl17 As Global.System.Web.UI.WebControls.Label = Me.__BuildControl__control315

        __parser.AddParsedSubObject(__ctrl17)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td width=""3%"" style=""text-align: right;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl18 As Global.System.Web.UI.WebControls.Label = Me.__BuildControl__control316

        __parser.AddParsedSubObject(__ctrl18)

        ' The discount amount gets a 10% right-aligned cell, the same width as the net amount and
        ' co-payment cells.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td width=""10%"" style=""text-align: right;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl19 As Global.System.Web.UI.WebControls.Label = Me.__BuildControl__control317

        __parser.AddParsedSubObject(__ctrl19)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td width=""10%"" style=""text-align: right;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl20 As Global.System.Web.UI.WebControls.Label = Me.__BuildControl__control318

        __parser.AddParsedSubObject(__ctrl20)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td width=""5%"" style=""text-align: right;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        ' The co-payment percentage sits in a 5% cell, between the net amount and the co-payment.
        Dim __ctrl21 As Global.System.Web.UI.WebControls.Label = Me.__BuildControl__control319

        __parser.AddParsedSubObject(__ctrl21)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td width=""10%"" style=""text-align: right;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl22 As Global.System.Web.UI.WebControls.Label = Me.__BuildControl__control320

        __parser.AddParsedSubObject(__ctrl22)

        ' The literal before the checkboxes opens narrow 2% cells, which also hold the two image
        ' buttons.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td width=""2%"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        ' cbInsured is added here; its checked state is set during binding from rpc_scheme.
        Dim __ctrl23 As Global.System.Web.UI.WebControls.CheckBox = Me.__BuildControl__control321

        __parser.AddParsedSubObject(__ctrl23)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td width=""2%"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        ' cbPackage is added here. It is never bound, so it keeps only its posted state.
        Dim __ctrl24 As Global.System.Web.UI.WebControls.CheckBox = Me.__BuildControl__control322

        __parser.AddParsedSubObject(__ctrl24)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td width=""2%"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        ' Edit comes before Delete, so the edit icon renders to the left of the delete icon.
        Dim __ctrl25 As Global.System.Web.UI.WebControls.ImageButton = Me.__BuildControl__control323

        __parser.AddParsedSubObject(__ctrl25)

        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <td width=""2%"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))

        Dim __ctrl26 As Global.System.Web.UI.WebControls.ImageButton = Me.__BuildControl__control324

        __parser.AddParsedSubObject(__ctrl26)

        ' The final literal closes the last cell and the row, along with the rest of the markup
        ' that ends the item template. Any change here must stay in step with the markup that
        ' opens before this item.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                </body>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))

    End Sub


End Class
End Namespace
