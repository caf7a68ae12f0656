' Builds the server-side HTML controls for an inpatient discharge billing page. These are hidden
' fields, the toolbar buttons, read-only amount boxes, a credit-limit label and several initially
' hidden button panels. Each builder follows the same steps. It creates the control, stores it in
' the page's member of the same name, points its TemplateControl at the page, writes its HTML
' attributes and ID, and returns it. Because the member is assigned before the control is
' configured, the member and the returned object are the same instance, and any later change made
' through either one is seen by both.
Option Strict On
Option Explicit On

Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this builder. The hidden field gets no
    ''' Value, so it renders and posts back empty until something assigns it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidMainPtpay() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' The control is stored in the page member before any attribute is set. Code that reads
        ' hidMainPtpay later therefore works on this exact instance, not on a copy.
        hidMainPtpay = ctrl
        ' Setting TemplateControl to the page ties the control to this page as its containing
        ' template, so resolving paths and resources goes through the page.
        ctrl.TemplateControl = Me
        ' Attributes written through IAttributeAccessor go into the control's attribute collection
        ' and are emitted as-is when the tag is rendered.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' The control's client id and posted field name come from this ID. Renaming it changes the
        ' key under which the value comes back on postback.
        ctrl.ID = "hidMainPtpay"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidMaintotPkamt() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' The member hidMaintotPkamt is set from the new instance in the same way as the other
        ' hidden fields. Like them, this field starts empty.
        hidMaintotPkamt = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidMaintotPkamt"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidMaintotptpaytax() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidMaintotptpaytax = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidMaintotptpaytax"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidMaintotcreamnttax() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' hidMaintotcreamnttax gets no default value, so any reader must handle an empty string on
        ' first load.
        hidMaintotcreamnttax = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidMaintotcreamnttax"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidcmd() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' hidcmd is an ordinary hidden field here. Whatever it carries is set outside this
        ' builder.
        hidcmd = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidcmd"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivinsurance() As HtmlGenericControl
        ' Passing "div" to HtmlGenericControl makes it render as a div element while still being
        ' reachable on the server as divinsurance.
        Dim ctrl As New HtmlGenericControl("div")
        divinsurance = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divinsurance"
        ' display:none keeps the panel invisible when the page first renders. It appears only if
        ' this style is later changed on the server or in the browser.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 135px; margin-top: 5px;display:none;")
        Dim parser As IParserAccessor = ctrl
        ' The nested element with id btnchnginsr is plain literal markup, not a server control.
        ' The server has no member for it, and it can only be reached from the browser.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <div id=""btnchnginsr"" class=""NewButton"" style=""padding: 8px; height: 16px;"">" & vbCrLf & "                                        Change Insurance" & vbCrLf & "                                    </div>" & vbCrLf & "                                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivscheme() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divscheme = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divscheme"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 135px; margin-top: 6px;display:none;")
        Dim parser As IParserAccessor = ctrl
        ' The Change Scheme markup repeats the insurance panel's pattern. Its own nested id,
        ' btnchngscm, is likewise visible only in the rendered HTML.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <div id=""btnchngscm"" class=""NewButton"" style=""padding: 8px; height: 16px;"">" & vbCrLf & "                                        Change Scheme" & vbCrLf & "                                    </div>" & vbCrLf & "                                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivCoveredAll() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divCoveredAll = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divCoveredAll"
        ' This style omits the trailing semicolon the sibling panels have. CSS still accepts it,
        ' and the panel starts hidden like the others.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 135px; margin-top: 6px;display:none")
        Dim parser As IParserAccessor = ctrl
        ' The panel's inner markup is read from the page's stored string resource, not from an
        ' inline literal. Its text therefore cannot be edited in this builder.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(234378, 265, True))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivchangeroom() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divchangeroom = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divchangeroom"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 135px; margin-top: 6px;display:none;")
        Dim parser As IParserAccessor = ctrl
        ' divchangeroom also takes its content from the page's string resource. Only the outer
        ' div's id and hidden style are set here.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(234643, 258, True))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblSettlement() As HtmlGenericControl
        ' The control renders as a label element. No for attribute is written, so it is not bound
        ' to any input.
        Dim ctrl As New HtmlGenericControl("label")
        lblSettlement = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblSettlement"
        Dim parser As IParserAccessor = ctrl
        ' The label's only child is the literal caption Received, padded with the surrounding
        ' whitespace.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        Received" & vbCrLf & "                                                    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtSettlement() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtSettlement = ctrl
        ctrl.TemplateControl = Me
        ctrl.Name = "txtSettlement"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtSettlement"
        ' readonly stops the user from typing in the box. Unlike disabled, a read-only field is
        ' still submitted with the form, so its value posts back.
        CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; text-align: right")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "deciml")
        ' The box shows 0.00 until another piece of code overwrites Value. A blank box therefore
        ' never appears on first render.
        ctrl.Value = "0.00"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtDiscount() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtDiscount = ctrl
        ctrl.TemplateControl = Me
        ctrl.Name = "txtDiscount"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtDiscount"
        CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; text-align: right")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "deciml")
        ' txtDiscount is configured exactly like txtSettlement: read-only, right-aligned, the
        ' deciml class and a 0.00 starting value.
        ctrl.Value = "0.00"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCreditLimit() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblCreditLimit = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblCreditLimit"
        ' The credit-limit label is red, absolutely positioned and hidden. Its only child is
        ' whitespace, so it shows nothing until both its text and its display are changed.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "color: Red; position: absolute; display: none; margin-top: 1%; margin-left: 1%; font-size: 15px; font-weight: bold;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnAttach() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnAttach = ctrl
        ctrl.TemplateControl = Me
        ' With type button the browser does not submit the form when the button is clicked, so any
        ' click behaviour must be wired separately.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnAttach"
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "A")
        ' The Documents button starts hidden. Its access key A is still assigned, and nothing on
        ' its caption hints at it.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px; height: 30px; float: right;display:none;")
        ctrl.Value = "Documents"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Attach File")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnnew() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnnew = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnnew"
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "N")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px; height: 30px; float: right;")
        ' Each toolbar caption names the Alt shortcut that matches its accesskey, so changing one
        ' without the other leaves the caption wrong.
        ctrl.Value = "New [Alt+N]"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To New Bill")
        ' Two classes are assigned here, NewButton and eventNew. The double space between them is
        ' harmless in a class list.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton  eventNew")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnsearch() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnsearch = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnsearch"
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "R")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px; height: 30px; float: right;")
        ctrl.Value = "Search [Alt+R]"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Search Bill ")
        ' The trailing space in the class value has no effect. The button is styled by NewButton
        ' alone.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton ")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnprint() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnprint = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnprint"
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "P")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px; height: 30px; float: right;")
        ctrl.Value = "Print [Alt+P]"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Print Bill ")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtndelete() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btndelete = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btndelete"
        ' The delete button uses access key L, and its tooltip calls the action cancelling the
        ' bill.
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "L")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px; height: 30px; float: right;")
        ctrl.Value = "Delete [Alt+L]"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Cancel Bill ")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnSave() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnSave = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnSave"
        ' Save is bound to access key S, which matches the Alt+S in its caption.
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "S")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px; height: 30px; float: right;")
        ctrl.Value = "Save [Alt+S]"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Save Bill")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnclose() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnclose = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnclose"
        ' Close uses access key O, not C, which matches the Close [Alt+O] caption.
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "O")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px; height: 30px; float: right;")
        ctrl.Value = "Close [Alt+O]"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click Here To Close Window")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnSearchClear() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnSearchClear = ctrl
        ctrl.TemplateControl = Me
        ' Here the ID is set before the type attribute. The order does not matter, because both
        ' only fill values that are read at render time.
        ctrl.ID = "btnSearchClear"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.Value = "button"
        ' btnSearchClear is never visible as built. Its generic caption "button" is therefore
        ' never shown unless the style is changed.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtDeleteBill() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btDeleteBill = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "btDeleteBill"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.Value = "button"
        ' btDeleteBill is a second hidden, form-neutral button alongside btndelete. It has no
        ' access key and no title.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfCancelledStatus() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' hfCancelledStatus, like most hidden fields here, starts without a value and is posted
        ' back empty until filled.
        hfCancelledStatus = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfCancelledStatus"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfreason() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' hfreason is registered under its own ID, so its value comes back under that name
        ' independently of hidPackReason.
        hfreason = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfreason"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidPackReason() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidPackReason = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPackReason"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfDacode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' hfDacode is a bare hidden field with no preset value.
        hfDacode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfDacode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfcopabased() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hfcopabased = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfcopabased"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfIndex() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' hfIndex and hfDetIndex are separate fields. Each keeps its own posted value even though
        ' they are built identically.
        hfIndex = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfIndex"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfDetIndex() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hfDetIndex = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfDetIndex"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidFrom() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidFrom = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFrom"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidMaxlimit() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' hidMaxlimit has no default, so code comparing against it must cope with an empty or
        ' non-numeric string.
        hidMaxlimit = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidMaxlimit"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfDays() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' hfDays starts empty. Parsing it as a number before it is filled would fail on the empty
        ' string.
        hfDays = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfDays"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfRefundNo() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' hfRefundNo and hfrfcslno are built the same way and differ only in the member and ID
        ' they are bound to.
        hfRefundNo = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfRefundNo"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfrfcslno() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hfrfcslno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfrfcslno"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfRtCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' hfRtCode, hfRmSlno and hfOccupBy follow the same empty-by-default pattern.
        hfRtCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfRtCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfRmSlno() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hfRmSlno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfRmSlno"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfOccupBy() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hfOccupBy = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfOccupBy"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidActiveRowIndex() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' hidActiveRowIndex begins empty, not 0, so an unset index is distinguishable from the
        ' first row.
        hidActiveRowIndex = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidActiveRowIndex"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfEditRoomFlag() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hfEditRoomFlag = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfEditRoomFlag"
        ' This is the only hidden field given a starting value. It posts back 0 unless changed,
        ' never an empty string.
        ctrl.Value = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidActCredit() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidActCredit = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidActCredit"
        ' hidActCredit is built last and, like the others, is returned with only its type and ID
        ' set.
        Return ctrl
    End Function
End Class
End Namespace
