' Builds the page's hidden form inputs, one private function per input. Every function runs the
' same steps. It creates an HtmlInputHidden, stores it in the page field of the same name, binds
' it to this page as its template, writes an explicit type="hidden" attribute, sets an ID equal to
' the field name, and returns the instance. The field and the returned object are therefore always
' the same control, so code that reads or writes the field affects what is rendered and posted
' back. No function sets a Value, so each input starts empty until server code or client script
' fills it.
Option Strict On
Option Explicit On

Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this builder by default, so breakpoints set
    ''' inside it may be skipped unless Just My Code is turned off.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhiddocode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Each call creates a new instance. Calling the builder twice leaves the field pointing at
        ' the second control, and the first control is no longer reachable through the field.
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        ' The field is assigned before any property is set, so it is non-Nothing from this point
        ' even if a later step throws.
        hiddocode = control
        ' Setting TemplateControl to this page ties the control to the page for resolving relative
        ' URLs and template-relative lookups, rather than leaving it unset until the control is
        ' added to a parent.
        control.TemplateControl = Me
        ' SetAttribute is reached through IAttributeAccessor because HtmlControl exposes it as a
        ' protected member, so the cast is the only way to call it from outside the control. The
        ' value goes into the Attributes collection and is rendered as type="hidden".
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' The ID is what the rendered id and name derive from. With no naming container above it,
        ' this input renders as id="hiddocode" name="hiddocode", and the posted value is matched
        ' back by that name on postback.
        control.ID = "hiddocode"
        ' The result local only relays the control to the caller, and it is the same reference
        ' already held in the field.
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidrccode input. The ID must stay identical on every request; if it changed
    ''' between the first render and the postback, the posted value would not be matched back into
    ''' the control.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidrccode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidrccode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidrccode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidrscode input, using the same pattern as the other builders: the field, the
    ''' TemplateControl binding, the explicit type attribute and the ID all refer to one instance.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidrscode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidrscode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidrscode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidbdcode input. Because no Value is assigned here, a fresh GET renders an empty
    ''' value, and only a postback carries data back into it.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidbdcode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidbdcode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidbdcode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidcucode input. The ID and the field name match. Renaming one without the other
    ''' breaks any client script that looks the element up by its rendered id.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidcucode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidcucode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidcucode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hiduscode input. Visibility is left at its default, so the element is always
    ''' emitted in the markup even though browsers never display it.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhiduscode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hiduscode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hiduscode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidpkcode input. Its value travels in the form post, so it can be read on the
    ''' server after the browser submits, whatever view state settings apply.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidpkcode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidpkcode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidpkcode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidinsaprvlcode input. The explicit type attribute is written the same way here
    ''' as in every other builder in this class.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidinsaprvlcode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidinsaprvlcode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidinsaprvlcode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidadmitypcode input. It is distinct from hidadmitype and hidadmitypecode below.
    ''' Two controls with the same ID in one naming container cause ASP.NET to throw, so these three
    ''' spellings must stay different.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidadmitypcode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidadmitypcode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidadmitypcode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidadmitype input, the shortest of the three similarly named admission-type
    ''' inputs. Each has its own field and ID.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidadmitype() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidadmitype = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidadmitype"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidadmitypecode input. Server code must refer to this exact field, because a typo
    ''' toward one of the other two names still compiles and reads the wrong value.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidadmitypecode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidadmitypecode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidadmitypecode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidipcinhouse input. Like the others, it is bound to this page through
    ''' TemplateControl before being returned to the caller.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidipcinhouse() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidipcinhouse = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidipcinhouse"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidinslno input. It differs from hdinsslno and hidTopInsslno further down, and
    ''' all three must keep unique IDs.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidinslno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidinslno = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidinslno"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hiddmcslno input. The similarly named hddmcslnoforprint below is a separate
    ''' control with its own value.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhiddmcslno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hiddmcslno = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hiddmcslno"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hddmcslnoforprint input. The prefix here is hd rather than hid, and the ID keeps
    ''' that spelling exactly. Browser lookups by id are case- and spelling-sensitive.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhddmcslnoforprint() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hddmcslnoforprint = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hddmcslnoforprint"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hiddacode input. Returning the instance as well as storing it lets the caller
    ''' place it in the control tree while page code keeps using the field.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhiddacode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hiddacode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hiddacode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidempcode input. Its Value stays an empty string until something assigns it, so
    ''' code that parses it as a number must handle that empty case.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidempcode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidempcode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidempcode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidmlc input, following the same create, assign, bind, type and ID sequence as
    ''' every builder here.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidmlc() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidmlc = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidmlc"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidptcpatient input. The posted value is whatever the browser sends under this
    ''' input's name, and nothing in this builder constrains it.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidptcpatient() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidptcpatient = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidptcpatient"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidvip input. The field is overwritten on each call, so only the most recently
    ''' built control is reachable through hidvip.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidvip() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidvip = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidvip"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidTaxenabled input. Its mixed-case ID renders exactly as written, and client
    ''' script must use the same casing.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidTaxenabled() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidTaxenabled = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidTaxenabled"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidTaxreqd input, one of three tax-named inputs whose IDs differ only after the
    ''' shared hidTax prefix.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidTaxreqd() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidTaxreqd = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidTaxreqd"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidTaxbasedon input. As with the other tax inputs, no default is set here, so it
    ''' starts empty.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidTaxbasedon() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidTaxbasedon = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidTaxbasedon"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidsrchptno input. Its value round-trips through the form post under the name
    ''' derived from this ID.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidsrchptno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidsrchptno = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidsrchptno"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidsrchbmno input, using the same binding and attribute steps as the neighbouring
    ''' search inputs.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidsrchbmno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidsrchbmno = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidsrchbmno"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidsrchcncl input, the last of the three hidsrch-prefixed inputs. Each has its
    ''' own field and ID.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidsrchcncl() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidsrchcncl = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidsrchcncl"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hdUpToDate input. The hd prefix and capital letters are part of the ID and must
    ''' match every reference to it.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhdUpToDate() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdUpToDate = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdUpToDate"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hdBmcSlNo input. It is separate from hdSelectdBmcSlno below, and the two hold
    ''' independent values.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhdBmcSlNo() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdBmcSlNo = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdBmcSlNo"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hdSelectdBmcSlno input. The ID is spelled exactly as shown, and any reference to
    ''' it must reproduce that spelling to find the control.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhdSelectdBmcSlno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdSelectdBmcSlno = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdSelectdBmcSlno"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hdSelectedSlNo input, spelled with the full "Selected". It is a different control
    ''' from hdSelectdBmcSlno.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhdSelectedSlNo() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdSelectedSlNo = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdSelectedSlNo"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hdLabDetlEdited input. Its value is empty on first render and is carried back
    ''' only through the posted form.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhdLabDetlEdited() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdLabDetlEdited = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdLabDetlEdited"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidfinalnoninscess input, one of four hidfinal-prefixed inputs that differ only
    ''' in the ins/nonins and cess/tax parts of their names.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidfinalnoninscess() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidfinalnoninscess = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidfinalnoninscess"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidfinalinstax input. Swapping it with hidfinalnoninstax in page code would still
    ''' compile, so the exact field matters.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidfinalinstax() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidfinalinstax = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidfinalinstax"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidfinalnoninstax input, which pairs by name with hidfinalinstax above. Each is
    ''' an independent control.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidfinalnoninstax() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidfinalnoninstax = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidfinalnoninstax"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidfinalinscess input, completing the four hidfinal inputs. Each gets its own
    ''' instance, field and ID.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidfinalinscess() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidfinalinscess = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidfinalinscess"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hiddmno input. It is a separate control from hiddmcslno and hddmcslnoforprint
    ''' despite the shared hiddm prefix.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhiddmno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hiddmno = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hiddmno"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidphascheme input and binds it to this page exactly as the others are bound.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidphascheme() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidphascheme = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidphascheme"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hdinsslno input. Its hd prefix separates it from hidinslno, and both IDs must
    ''' remain unique.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhdinsslno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdinsslno = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdinsslno"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hdnsccode input. It differs from hidsccode below only in its prefix, so each
    ''' reference must use the intended field.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhdnsccode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnsccode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdnsccode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidsccode input, the hid-prefixed counterpart to hdnsccode, with its own
    ''' independent value.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidsccode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidsccode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidsccode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidpatno input. The value stays empty on a fresh request, so server code must
    ''' handle an empty string.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidpatno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidpatno = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidpatno"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidAdvanceSlno input. It is paired by name with hidAdvanceSettled below, but the
    ''' two share nothing beyond the prefix.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidAdvanceSlno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidAdvanceSlno = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidAdvanceSlno"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidAdvanceSettled input. No default is written here, so an empty value is what
    ''' the server sees before anything sets it.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidAdvanceSettled() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidAdvanceSettled = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidAdvanceSettled"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hfmhcode input, the first of three hf-prefixed inputs that follow the same
    ''' builder pattern.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhfmhcode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hfmhcode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hfmhcode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hfpharmacy input. Its value, like every input here, is posted back under the name
    ''' derived from its ID.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhfpharmacy() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hfpharmacy = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hfpharmacy"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hfbilling input, the last of the hf-prefixed group, with its own field and ID.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhfbilling() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hfbilling = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hfbilling"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidTopcucode input. It is distinct from hidcucode near the top of the class, and
    ''' both must keep their own IDs.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidTopcucode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidTopcucode = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidTopcucode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hidTopInsslno input. It is the third insurance serial input alongside hidinslno
    ''' and hdinsslno, each with a unique ID.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhidTopInsslno() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hidTopInsslno = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hidTopInsslno"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hdnInsuredWithoutCredit input, with the same create, assign, bind, type and ID
    ''' steps as the rest.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhdnInsuredWithoutCredit() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnInsuredWithoutCredit = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdnInsuredWithoutCredit"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hdnMaxView input. Its empty starting value means any flag it carries is unset
    ''' until server code or script writes it.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhdnMaxView() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnMaxView = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdnMaxView"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds the hdnSelectedRow input. It is the final builder in the class, and its ID matches
    ''' its field name as in every other builder.
    ''' </summary>
    <DebuggerNonUserCode>
    Private Function __BuildControlhdnSelectedRow() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim control As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        hdnSelectedRow = control
        control.TemplateControl = Me
        CType(control, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "hdnSelectedRow"
        result = control
        Return result
    End Function

End Class
End Namespace
