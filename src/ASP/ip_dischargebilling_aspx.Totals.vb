' Builds the server-side controls for the totals area of the discharge billing page: a checkbox,
' text boxes, hidden inputs, a select, buttons, labels and one table cell. Most builder functions
' follow the same path. They create a control, store it in the page field of the same name so
' other page code can read or change it, bind it to this page through TemplateControl, set its ID
' and HTML attributes, and return it to the caller, which places it in the control tree. Most
' amount boxes are read-only, right-aligned and share the same styling, and several are followed
' by a hidden input whose value goes back with the form on postback. The last two methods build a
' two-column cell whose markup comes from the page's embedded resource and append it to a row's
' cell collection.
Option Strict On
Option Explicit On


Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    ''' <summary>
    ''' Creates the staff checkbox. The field is assigned before any attribute is set, so chkStaff
    ''' refers to this same instance from the moment it exists, and later page code that reads
    ''' chkStaff works on the object returned here.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkStaff() As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputCheckBox()
        chkStaff = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
        ctrl.ID = "chkStaff"
        ' Disabled renders the HTML disabled attribute, so the browser greys the box out. Under
        ' standard form rules the browser also leaves it out of the submitted data, so a postback
        ' carries no checked state for it from the user.
        ctrl.Disabled = True
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the staff text box. The user sees it but cannot change it, because the box is both
    ''' disabled and read-only.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtStaff() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtStaff = ctrl
        ctrl.TemplateControl = Me
        ctrl.Name = "txtStaff"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtStaff"
        ' text-transform only changes how the text is drawn. If a value "abc" is placed in the box
        ' it shows as "ABC", but Value still holds "abc".
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 99%; text-transform: uppercase;")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        ' Disabled is the setting that decides what is posted. A box that is only read-only is
        ' still submitted, but a disabled one is not, so the server gets no value from this box on
        ' postback even though the readonly attribute is also set.
        ctrl.Disabled = True
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the staff hidden input. Unlike the disabled staff controls above, a hidden input is
    ''' submitted with the form, so whatever value it holds at submit time comes back to the server
    ''' on postback.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidStaff() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidStaff = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidStaff"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the editable remarks box. The txtwrite class sets it apart from the txtreadonly
    ''' boxes further down, and no disabled or readonly attribute is set, so the user can type in
    ''' it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtremarks() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtremarks = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtremarks"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtwrite")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 99.7%")
        ' MaxLength renders a maxlength attribute. The browser then stops input at 500 characters
        ' and cuts pasted text to that length, for example a 620-character paste keeps its first
        ' 500 characters. This limit works only in the browser.
        ctrl.MaxLength = 500
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the editable claim number box, using the same txtwrite class as the remarks box.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtclaimno() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtclaimno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtclaimno"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtwrite")
        ' Uppercase is for display only. Typing "ab12" shows "AB12", but the posted value is still
        ' "ab12", so any comparison on the server sees the case the user typed.
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98%; text-transform: uppercase;")
        ' The browser accepts at most 30 characters here, a much tighter limit than the 500 on the
        ' remarks box.
        ctrl.MaxLength = 30
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the approval code box. Because it is read-only but not disabled, the user cannot
    ''' type in it, yet its current value is still submitted with the form.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtapprcode() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtapprcode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtapprcode"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 99%")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the approval button. Its type is button, not submit, so clicking it does not post
    ''' the form by itself.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtapprcode() As Global.System.Web.UI.HtmlControls.HtmlInputButton
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputButton()
        btapprcode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        ' display: none keeps the button out of the layout when the page first renders. It takes
        ' no space and cannot be clicked until its style is changed.
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 60%; display: none")
        ' Value sets the caption shown on the button, not a value that is posted.
        ctrl.Value = "Approval"
        ctrl.ID = "btapprcode"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the discount drop-down with no items. Unless options are added to it before it
    ''' renders or later in the browser, it shows an empty list and posts no selection.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCmbdiscount() As Global.System.Web.UI.HtmlControls.HtmlSelect
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlSelect()
        Cmbdiscount = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Cmbdiscount"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 99.5%")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a plain text box with no class, length limit, disabled or readonly setting, so it is
    ''' fully editable and posts whatever is typed into it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtendtype() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtendtype = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtendtype"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 97%")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the hidden input that sits beside the plain text box above. Its ID is set after the
    ''' type attribute, while the staff hidden input sets it before; the order makes no difference
    ''' here.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidendtype() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidendtype = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidendtype"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a label element that serves as a caption. Its text is added as a LiteralControl
    ''' child through IParserAccessor, so it becomes part of the label's Controls collection.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblInsurance1() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        lblInsurance1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblInsurance1"
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        ' The literal begins with a line break and indentation. Browsers collapse leading
        ' whitespace, so the label shows just "Insurance".
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                    Insurance"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the label whose text is "Scheme", built the same way as the insurance caption, with
    ''' leading whitespace the browser collapses.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSclblscheme() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Sclblscheme = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Sclblscheme"
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                    Scheme"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a label whose only content is a line break and spaces, so it looks empty. Setting
    ''' its InnerText or InnerHtml replaces the child literal with real text.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblinsurance() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        lblinsurance = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblinsurance"
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a second label that starts out blank. It differs from the plain blank labels only in
    ''' its ClsIPScheme class, which styling or script can use to target it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblscheme() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        lblscheme = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblscheme"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "ClsIPScheme")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the package amount label. It starts with the text ".00", so before any amount is
    ''' filled in the user sees a zero-like figure in red.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllalpackamnt() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        lalpackamnt = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lalpackamnt"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "DBisplay")
        ' The width of 98% plus a 1% left margin adds up to 99% of the parent, which leaves a
        ' little room at the right edge.
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98%; margin-left: 1%; color: Red")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                .00"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the caption label that reads "Policy" once the browser collapses the leading
    ''' whitespace.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblpolicyy() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        lblpolicyy = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblpolicyy"
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                    Policy"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a blank label, whitespace only, that sits next to the Policy caption. It shows
    ''' nothing until its content is replaced.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblpolicy() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        lblpolicy = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblpolicy"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the caption label that reads "Policy/Card No:".
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblpolicyNum() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        lblpolicyNum = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblpolicyNum"
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                    Policy/Card No:"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a blank label that sits next to the Policy/Card No caption. Like the other blank
    ''' labels, it holds only whitespace until its content is replaced.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblpolicyNo() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        lblpolicyNo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblpolicyNo"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the first of the read-only amount boxes. The class value "txtreadonly deciml"
    ''' applies two CSS classes, and text-align: right makes figures line up by their last digit, so
    ''' 1250.00 and 75.50 end at the same edge.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtnetamount() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtnetamount = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtnetamount"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%; text-align: right")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        ' These boxes are read-only, not disabled, so their values are still posted. Any change to
        ' them has to come from code, not from the user typing.
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates another read-only amount box that uses the same styling and posting behaviour as
    ''' txtnetamount.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxttotstld() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txttotstld = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txttotstld"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%; text-align: right")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates another read-only amount box. Its attributes match txtnetamount exactly, so only its
    ''' ID tells it apart.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtnoninsured() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtnoninsured = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtnoninsured"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%; text-align: right")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates another read-only amount box, with the same attributes as the others in this group.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtinsured() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtinsured = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtinsured"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%; text-align: right")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates another read-only, right-aligned amount box. Its value is posted even though the
    ''' user cannot edit it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtcopaymnt() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtcopaymnt = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtcopaymnt"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%; text-align: right")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a button whose title attribute gives a hover tooltip about applying or removing the
    ''' advance against the credit amount. Its type is button, so clicking it does not submit the
    ''' form by itself.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnatc() As Global.System.Web.UI.HtmlControls.HtmlInputButton
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputButton()
        btnatc = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        ' The NewButton class and the 3px padding give this button a different look from the
        ' hidden approval button, which has no class.
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 95%; padding: 3px;")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.Value = "Apply to credit amount"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("title", "Apply/Remove Advance to Credit Amount")
        ctrl.ID = "btnatc"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a read-only amount box. The hidden input built next is a separate control, so its
    ''' value is stored and posted on its own.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtptpayadv() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtptpayadv = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtptpayadv"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%; text-align: right")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a hidden input whose value is posted with the form. It has no link in code to the
    ''' box above it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidadv() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidadv = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidadv"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates another read-only amount box with the standard right-aligned styling.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtcradv() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtcradv = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtcradv"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%; text-align: right")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a hidden input that follows the box above. Like the other hidden inputs, its value
    ''' goes back on every postback.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidadvcr() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidadvcr = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidadvcr"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a read-only amount box with the same attributes as the rest of this group.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtvatcess() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtvatcess = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtvatcess"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%; text-align: right")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a read-only amount box. Its value is posted, but the user cannot type in it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtcramnt() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtcramnt = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtcramnt"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%; text-align: right")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the hidden input that follows the box above. Both controls post values that are read
    ''' separately on the server.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidcramt() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidcramt = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidcramt"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates another read-only, right-aligned amount box.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtptpay() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtptpay = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtptpay"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%; text-align: right")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a hidden input that follows the box above.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidptpay() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidptpay = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidptpay"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a second read-only amount box with the same styling as txtvatcess. The two are
    ''' distinct controls, each with its own ID and posted value.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtvatcess2() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtvatcess2 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtvatcess2"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%; text-align: right")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates a hidden input that is stored in the Hidden1 field and is posted like the other
    ''' hidden inputs.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHidden1() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Hidden1 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "Hidden1"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the last read-only amount box in this area.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtnetcramnt() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtnetcramnt = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtnetcramnt"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%; text-align: right")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the hidden input that follows the box above. It is the last control in this file
    ''' that is stored in a page field.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidnetcramt() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidnetcramt = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidnetcramt"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds a table cell that is not stored in any page field and has no ID set. It can only be
    ''' reached through its parent's cell collection, and it receives an automatic ID when added to
    ''' the control tree.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As Global.System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlTableCell("td")
        ' ColSpan of 2 renders colspan="2", so the cell spans two columns of its row.
        ctrl.ColSpan = 2
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100%; text-align: center;")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        ' The cell's inner markup comes from the page's embedded resource through
        ' CreateResourceBasedLiteralControl, not from an inline string, so its text cannot be
        ' changed in this method.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(233925, 453, True))
        Return ctrl
    End Function

    ''' <summary>
    ''' Appends the centred two-column cell to the cell collection it is given. A new cell is built
    ''' on every call, so calling it twice on one row would add two identical cells.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control13(ByVal __ctrl As Global.System.Web.UI.HtmlControls.HtmlTableCellCollection)
        Dim cell As Global.System.Web.UI.HtmlControls.HtmlTableCell = __BuildControl__control14()
        __ctrl.Add(cell)
    End Sub
End Class
End Namespace
