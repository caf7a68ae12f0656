' Builds the patient-header controls of the inpatient discharge billing page. These are hidden
' inputs that carry flags between server and browser, hidden server buttons that script can click
' to raise postbacks, and read-only text inputs that show the loaded patient's details. Each
' builder creates one control and stores it in the page field of the same name before setting
' anything else, so page code that uses that field works on the same instance. It then returns the
' control for insertion into the control tree. The builders share no state beyond those fields,
' and a second call to one of them would replace its field with a fresh control.
Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    ''' <summary>
    ''' Builds the hidden edit-right flag, which starts as "Y". The browser posts back whatever
    ''' value the field holds at submit time, and that posted value replaces this default when the
    ''' page reloads posted data.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhdnDisBillEditRight() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        ' The field is assigned before any property is set, so every setting below is visible
        ' through the page field as well as through the returned object.
        hdnDisBillEditRight = ctrl
        ' TemplateControl ties the control to this page, so paths and resources it resolves are
        ' taken relative to this page.
        ctrl.TemplateControl = Me
        ' The type attribute goes through IAttributeAccessor, the same route attributes from
        ' markup take. An HtmlInputHidden already renders as type hidden, so this writes the same
        ' value explicitly.
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDisBillEditRight"
        ' "Y" is only the initial value; a server-side assignment or a posted value overrides it.
        ctrl.Value = "Y"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field with no initial value, so it posts an empty string until script or server code
    ''' fills it in.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhidDetmodified() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidDetmodified = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDetmodified"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field built the same way as hidDetmodified. Here the ID is set before the type
    ''' attribute, an order that does not change the rendered tag.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhidViewOnly() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidViewOnly = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidViewOnly"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Empty hidden field. Like the others above, it keeps a value across form posts without
    ''' showing anything on screen.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhdnDailyPost() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnDailyPost = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnDailyPost"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field that starts empty. Its value travels with every postback of the form.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhdnMobleNo() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnMobleNo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnMobleNo"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field that starts empty and is posted with the form like the other hidden inputs.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhdnCanteenCovered() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnCanteenCovered = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCanteenCovered"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden server button. It still renders into the page, so script can click it to raise its
    ''' server Click event. The shape of this builder repeats for every hidden button below,
    ''' differing only in ID and in the order of two property assignments, which has no effect.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtptIDserver() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        txtptIDserver = ctrl
        ctrl.TemplateControl = Me
        ' The theme skin is applied before the explicit properties, so the ID, Text and style set
        ' below win over any skin values.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtptIDserver"
        ' The caption "Button" is never seen, because the style below hides the control.
        ctrl.Text = "Button"
        ' display:none removes the button from layout but leaves it in the document. Setting
        ' Visible to False would stop it rendering at all, and script could then no longer reach
        ' it.
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        ' With UseSubmitBehavior off, the button renders as an input of type button whose onclick
        ' calls the ASP.NET __doPostBack script with this control's UniqueID. The postback still
        ' identifies this button as the source, so its Click handler runs.
        ctrl.UseSubmitBehavior = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden postback button with the same construction as txtptIDserver. Only a script-driven
    ''' click on the client reaches its server event.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlBtnTempsave() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        BtnTempsave = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnTempsave"
        ctrl.Text = "Button"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        ctrl.UseSubmitBehavior = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden postback button built like the ones above. Text, skin and style follow the same
    ''' order.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlbtLabBill() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        btLabBill = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btLabBill"
        ctrl.Text = "Button"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        ctrl.UseSubmitBehavior = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden postback button following the same pattern of skin, ID, caption, hiding style and
    ''' non-submit rendering.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlBtnTemScheme() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        BtnTemScheme = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnTemScheme"
        ctrl.Text = "Button"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        ctrl.UseSubmitBehavior = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden postback button. UseSubmitBehavior is set before the style attribute here, with the
    ''' same result as the reverse order.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlbtLabBillDetl() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        btLabBillDetl = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btLabBillDetl"
        ctrl.Text = "Button"
        ctrl.UseSubmitBehavior = False
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden postback button built the same way as btLabBillDetl.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlbtLabBottomRate() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        btLabBottomRate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btLabBottomRate"
        ctrl.Text = "Button"
        ctrl.UseSubmitBehavior = False
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden postback button; script can click it to run server-side search handling.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlsrchbtnservr() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        srchbtnservr = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "srchbtnservr"
        ctrl.Text = "Button"
        ctrl.UseSubmitBehavior = False
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden postback button with the same non-submit rendering as the others.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlbtnModifiedBills() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        btnModifiedBills = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnModifiedBills"
        ctrl.Text = "Button"
        ctrl.UseSubmitBehavior = False
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden button whose click is registered as an AsyncPostBackTrigger of UpdatePanel5 in the
    ''' search builders. A click on it therefore makes a partial postback that refreshes that panel
    ''' instead of reloading the whole page.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlsrchloadbtnserver() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        srchloadbtnserver = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "srchloadbtnserver"
        ctrl.Text = "Button"
        ctrl.UseSubmitBehavior = False
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden postback button, constructed identically to its neighbours.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControladvbt() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        advbt = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "advbt"
        ctrl.Text = "Button"
        ctrl.UseSubmitBehavior = False
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden postback button, constructed identically to its neighbours.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlBtnew() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        Btnew = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Btnew"
        ctrl.Text = "Button"
        ctrl.UseSubmitBehavior = False
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden postback button, the last of the series, with the same skin, caption and hiding
    ''' style.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlbtnTaxSetting() As Global.System.Web.UI.WebControls.Button
        Dim ctrl As New Global.System.Web.UI.WebControls.Button()
        btnTaxSetting = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnTaxSetting"
        ctrl.Text = "Button"
        ctrl.UseSubmitBehavior = False
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        Return ctrl
    End Function

    ''' <summary>
    ''' Patient ID entry box, one of the two writable text inputs in this header. The other is
    ''' cmbdoctor.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtPatientID() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtPatientID = ctrl
        ctrl.TemplateControl = Me
        ' Name and ID are both set to the same string.
        ctrl.Name = "txtPatientID"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtPatientID"
        ' A positive tabindex of 1 puts this box ahead of elements with no tabindex in keyboard
        ' order.
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "1")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("placeholder", "PatientID")
        ' MaxLength only becomes the rendered maxlength attribute, which the browser enforces
        ' while typing. Nothing in this builder limits the length of the posted value on the
        ' server.
        ctrl.MaxLength = 10
        ' The class list marks the box as Mandatory and writable for styling and script; the
        ' builder does no validation itself.
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory txtwrite")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98%; font-size: 14px; font-weight: bold; margin-top: 4px;")
        ' autocomplete off stops the browser offering earlier entries for this box.
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field that starts empty and is posted with the form.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhidChanged() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidChanged = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidChanged"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field that starts empty and is posted with the form.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlhidCancel() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidCancel = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidCancel"
        Return ctrl
    End Function

    ''' <summary>
    ''' Label element that starts hidden. Its CSS caps the width at 60px and cuts longer text with
    ''' an ellipsis on one line.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlpattype() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        pattype = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "pattype"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "Legendtype")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none; padding: 4px; max-width: 60px; text-overflow: ellipsis; overflow: hidden; white-space: nowrap; margin-top: 4px;")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        ' The only child is a whitespace literal that keeps the markup's spacing. Setting the
        ' label's InnerText or InnerHtml later replaces this child.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Server Label holding "D" and hidden by style. Because it is hidden rather than invisible, it
    ''' still renders and its text can be read or changed in the browser.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControllblbtsts() As Global.System.Web.UI.WebControls.Label
        Dim ctrl As New Global.System.Web.UI.WebControls.Label()
        lblbtsts = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblbtsts"
        ctrl.Text = "D"
        ' This style string goes through IAttributeAccessor into Attributes and renders alongside
        ' any style the Label produces from its own properties.
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        Return ctrl
    End Function

    ''' <summary>
    ''' Div with the fixed text VIP, hidden by display:none until its style attribute is changed.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControldivvip() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divvip = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "Legend  Vip")
        ctrl.ID = "divvip"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none; margin-left: 2px; margin-top: 4px; padding: 4px;")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        ' The literal child wraps the text in newlines and indentation, which browsers collapse to
        ' single spaces when rendering.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                    VIP" & vbCrLf & "                                                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Div with the fixed text VVIP, hidden the same way as divvip and using the Vvip class
    ''' instead.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControldivvvip() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divvvip = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "Legend  Vvip")
        ctrl.ID = "divvvip"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none; margin-left: 2px; margin-top: 4px; padding: 4px;")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                    VVIP" & vbCrLf & "                                                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' MLC label, hidden at first. Absolute positioning with a 106px left margin places it over
    ''' neighbouring content instead of pushing it aside.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControllblmlc() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        lblmlc = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblmlc"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "Legendmlc")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none; margin-top: 4px; margin-left: 106px; position: absolute; padding: 3px;")
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                                    MLC" & vbCrLf & "                                                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Type drop-down with no items added here. AutoPostBack makes a change of selection post the
    ''' form at once, so its SelectedIndexChanged handler runs on that postback.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlcmbtype() As Global.System.Web.UI.WebControls.DropDownList
        Dim ctrl As New Global.System.Web.UI.WebControls.DropDownList()
        cmbtype = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "cmbtype"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 80px")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "Mandatory")
        ctrl.AutoPostBack = True
        Return ctrl
    End Function

    ''' <summary>
    ''' Bill number display box. readonly, unlike disabled, still sends the value with the form
    ''' while the user cannot type into it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtbillno() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtbillno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtbillno"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 96%")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Read-only box 10% wide. Like the other txtreadonly inputs, its value is still posted back.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtsaln() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtsaln = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtsaln"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 10%")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Read-only patient name box with the same readonly-and-posted behaviour as txtbillno.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtname() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtname = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtname"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 84%")
        Return ctrl
    End Function

    ''' <summary>
    ''' Read-only box for the age value.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtage() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtage = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtage"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98%")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' First address line, read-only and almost the full row width.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtaddress() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtaddress = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtaddress"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 99.3%")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Second address line, read-only.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtaddress2() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtaddress2 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtaddress2"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98%")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Read-only category box.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtcategory() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtcategory = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtcategory"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98%")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Select that starts with no options, so its SelectedIndex is -1 and its Value is empty until
    ''' options are added.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlcmbclient() As Global.System.Web.UI.HtmlControls.HtmlSelect
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlSelect()
        cmbclient = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "cmbclient"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100%")
        Return ctrl
    End Function

    ''' <summary>
    ''' Read-only bed box.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtbed() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtbed = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtbed"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98%")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Read-only reference date box. Its text is whatever string is put into Value; nothing here
    ''' parses or formats it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtrefdate() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtrefdate = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtrefdate"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98%")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Read-only reference number box.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtrefno() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtrefno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtrefno"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 91%")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Read-only card number box.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControltxtcardno() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        txtcardno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtcardno"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtreadonly")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 98%")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' Free-text input despite the cmb prefix in its name. It is writable, classed as Mandatory,
    ''' and has no length limit.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Private Function __BuildControlcmbdoctor() As Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputText()
        cmbdoctor = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "cmbdoctor"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtwrite Mandatory")
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 97%")
        Return ctrl
    End Function
End Class
End Namespace
