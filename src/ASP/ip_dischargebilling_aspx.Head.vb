' Builds the page's head section and a set of hidden form fields and script controls, and streams
' a long block of stored UTF-8 markup and script between them. The constructor loads the shared
' string resource once per AppDomain, and the head's render delegate later reads slices of it by
' offset and length. Between those slices it inserts runtime values: client IDs of server
' controls, JavaScript-encoded request values and session values. Each control builder creates one
' control and, for named controls, stores it in a field of the base page so server code can read
' it after a postback.
Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Partial Public Class ip_dischargebilling_aspx
        Inherits Global.IP_DischargeBilling

        ''' <summary>
        ''' Shared across every instance in the AppDomain. It ensures the resource and dependency
        ''' list are loaded only by the first constructed page, and stays True for the AppDomain's
        ''' lifetime.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Holds the resource that the WriteUTF8ResourceString calls in __Render__control2 index by
        ''' offset and length. Because it is shared, every request renders from the same copy.
        ''' </summary>
        Private Shared __stringResource As Object

        ''' <summary>
        ''' Wrapped list of the markup file and its code file, built once on first construction from
        ''' the two paths below.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            ' Set on every instance, before the shared guard, so each page object knows its own
            ' app-relative path even when the shared setup is skipped.
            Me.AppRelativeVirtualPath = "~/IP/DischargeBilling.aspx"
            ' Only the first construction loads the resource and dependencies. Later instances
            ' reuse the shared fields, so changes to the setup inside this block take effect only
            ' after the AppDomain restarts.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' A VB upper bound of 1 gives two slots, one for the markup path and one for its
                ' code file.
                Dim dependencies(1) As String
                dependencies(0) = "~/IP/DischargeBilling.aspx"
                dependencies(1) = "~/IP/DischargeBilling.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Runs on every construction, outside the one-time block, so every request handled by
            ' this page gets this script timeout.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off name-based auto-wiring of page events, so handlers such as
        ''' Page_Load run only if they are attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The title text is added as a parsed literal child, so it renders as the inner text of
        ''' the title element.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim ctrl As New HtmlTitle()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("IP Discharge Bill"))
            Return ctrl
        End Function

        ''' <summary>
        ''' The viewport meta fixes the width to the device and sets the initial and maximum scale
        ''' to 1.0 with user scaling off, which stops pinch zoom on mobile browsers.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlMeta
            Dim ctrl As New HtmlMeta()
            ctrl.Content = "width=device-width, initial-scale=1.0, maximum-scale=1.0, user-scalable=0"
            ctrl.Name = "viewport"
            Return ctrl
        End Function

        ''' <summary>
        ''' Each stylesheet link sets rel and type through IAttributeAccessor, so they render as
        ''' plain attributes beside Href. The Href is relative to the page's folder, one level up.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRStyle.css"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRPatientRecord.css"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../CSS/jquery-DT-pagination.css"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        ''' <summary>
        ''' The order of the AddParsedSubObject calls fixes the child indexes that
        ''' __Render__control2 relies on: 0 is the title, 1 the meta, and 2 to 5 the four links.
        ''' Inserting or reordering a child here shifts every index used there.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim title As HtmlTitle = __BuildControl__control3()
            Dim meta As HtmlMeta
            Dim link1, link2, link3, link4 As HtmlLink
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(title)
            meta = __BuildControl__control4()
            parser.AddParsedSubObject(meta)
            link1 = __BuildControl__control5()
            parser.AddParsedSubObject(link1)
            link2 = __BuildControl__control6()
            parser.AddParsedSubObject(link2)
            link3 = __BuildControl__control7()
            parser.AddParsedSubObject(link3)
            link4 = __BuildControl__control8()
            parser.AddParsedSubObject(link4)
            ' The delegate replaces default child rendering, so the head renders only what
            ' __Render__control2 writes. A child added here without a matching RenderControl call
            ' there would never appear.
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control2))
            Return head
        End Function

        ''' <summary>
        ''' Writes the head in a strict sequence of control renders, resource slices and runtime
        ''' values. Each slice ends partway through a script statement, and the value written next
        ''' completes it, so the order of calls must match the stored text exactly.
        ''' </summary>
        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            ' Slices are contiguous: each offset is the previous offset plus its length. For
            ' example, 0 + 349 = 349 for the next call, and 349 + 277 = 626 after that. A changed
            ' length must shift every later offset.
            Me.WriteUTF8ResourceString(__w, 0, 349, True)
            parameterContainer.Controls(4).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 349, 277, True)
            parameterContainer.Controls(5).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 626, 500, True)
            ' JavaScriptStringEncode escapes quotes and control characters, so the request value
            ' can sit inside a script string literal without ending it. Request looks the key up
            ' across query string, form, cookies and server variables.
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DirectEdit")))
            Me.WriteUTF8ResourceString(__w, 1126, 3354, True)
            ' ClientID is the id the control actually renders with in the browser, which can
            ' differ from its server ID inside naming containers, so the script uses it to find
            ' the element.
            __w.Write(lblbtsts.ClientID)
            Me.WriteUTF8ResourceString(__w, 4480, 491, True)
            __w.Write(lblbtsts.ClientID)
            Me.WriteUTF8ResourceString(__w, 4971, 479, True)
            __w.Write(lblbtsts.ClientID)
            Me.WriteUTF8ResourceString(__w, 5450, 488, True)
            __w.Write(lblbtsts.ClientID)
            Me.WriteUTF8ResourceString(__w, 5938, 518, True)
            __w.Write(lblbtsts.ClientID)
            Me.WriteUTF8ResourceString(__w, 6456, 436, True)
            __w.Write(lblbtsts.ClientID)
            Me.WriteUTF8ResourceString(__w, 6892, 316, True)
            __w.Write(lblbtsts.ClientID)
            Me.WriteUTF8ResourceString(__w, 7208, 327, True)
            __w.Write(Btnew.ClientID)
            Me.WriteUTF8ResourceString(__w, 7535, 1012, True)
            __w.Write(btnSearchClear.ClientID)
            ' A literal piece of script between two IDs. It closes the selector for the
            ' search-clear button and triggers its click, then opens the selector that the next
            ' line's ID completes.
            __w.Write("').trigger(""click"");" & vbCrLf & "                    $('#")
            __w.Write(srchbtnservr.ClientID)
            Me.WriteUTF8ResourceString(__w, 8547, 893, True)
            __w.Write(btnModifiedBills.ClientID)
            Me.WriteUTF8ResourceString(__w, 9440, 2055, True)
            __w.Write(srchbtnservr.ClientID)
            Me.WriteUTF8ResourceString(__w, 11495, 1593, True)
            __w.Write(srchloadbtnserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 13088, 1668, True)
            __w.Write(srchloadbtnserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 14756, 20489, True)
            __w.Write(BtnTempsave.ClientID)
            Me.WriteUTF8ResourceString(__w, 35245, 6431, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 41676, 3715, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 45391, 5318, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 50709, 1196, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 51905, 1769, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 53674, 1355, True)
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("SchemeNameDisplay")))
            ' Joins the two encoded request values into one concatenated query-string expression
            ' in the script. Each value is written inside single quotes and joined by a
            ' ServiceOnly parameter name.
            __w.Write("' + ""&ServiceOnly="" + '")
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("ServiceOnly")))
            Me.WriteUTF8ResourceString(__w, 55029, 944, True)
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("SchemeNameDisplay")))
            __w.Write("' + ""&ServiceOnly="" + '")
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("ServiceOnly")))
            Me.WriteUTF8ResourceString(__w, 55973, 2037, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 58010, 5497, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 63507, 479, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 63986, 1291, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 65277, 387, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 65664, 4110, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 69774, 1722, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 71496, 3596, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 75092, 1434, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 76526, 4047, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 80573, 1809, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 82382, 3668, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 86050, 1509, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 87559, 20745, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 108304, 1027, True)
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DirectEdit")))
            Me.WriteUTF8ResourceString(__w, 109331, 2200, True)
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DirectEdit")))
            Me.WriteUTF8ResourceString(__w, 111531, 6501, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 118032, 1105, True)
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DirectEdit")))
            Me.WriteUTF8ResourceString(__w, 119137, 1263, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 120400, 1097, True)
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DirectEdit")))
            Me.WriteUTF8ResourceString(__w, 121497, 1604, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 123101, 1000, True)
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DirectEdit")))
            Me.WriteUTF8ResourceString(__w, 124101, 4040, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 128141, 922, True)
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DirectEdit")))
            Me.WriteUTF8ResourceString(__w, 129063, 8009, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 137072, 7684, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 144756, 1038, True)
            ' Session values are written through Write(Object), which writes the value's text
            ' form, and nothing at all when the key is absent.
            __w.Write(Session("HoCode"))
            Me.WriteUTF8ResourceString(__w, 145794, 973, True)
            __w.Write(Session("HoCode"))
            Me.WriteUTF8ResourceString(__w, 146767, 6274, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 153041, 13805, True)
            __w.Write(srchbtnservr.ClientID)
            Me.WriteUTF8ResourceString(__w, 166846, 296, True)
            __w.Write(lblbtsts.ClientID)
            Me.WriteUTF8ResourceString(__w, 167142, 10196, True)
            __w.Write(btnTaxSetting.ClientID)
            Me.WriteUTF8ResourceString(__w, 177338, 1242, True)
            __w.Write(ddlSearchType.ClientID)
            Me.WriteUTF8ResourceString(__w, 178580, 6861, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 185441, 12003, True)
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DirectEdit")))
            Me.WriteUTF8ResourceString(__w, 197444, 887, True)
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DirectEdit")))
            Me.WriteUTF8ResourceString(__w, 198331, 832, True)
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DirectEdit")))
            Me.WriteUTF8ResourceString(__w, 199163, 466, True)
            __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DirectEdit")))
            Me.WriteUTF8ResourceString(__w, 199629, 4946, True)
            __w.Write(BtnTempsave.ClientID)
            Me.WriteUTF8ResourceString(__w, 204575, 5141, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 209716, 2935, True)
            __w.Write(BtnTempsave.ClientID)
            Me.WriteUTF8ResourceString(__w, 212651, 1341, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 213992, 659, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 214651, 3127, True)
            __w.Write(BtnTempsave.ClientID)
            Me.WriteUTF8ResourceString(__w, 217778, 3164, True)
            __w.Write(Session("HoCode"))
            Me.WriteUTF8ResourceString(__w, 220942, 569, True)
            __w.Write(txtptIDserver.ClientID)
            Me.WriteUTF8ResourceString(__w, 221511, 3707, True)
            __w.Write(btnModifiedBills.ClientID)
            ' The last slice ends at 225218 + 8707 = 233925, the end of the stored text this
            ' method reads.
            Me.WriteUTF8ResourceString(__w, 225218, 8707, True)
        End Sub

        ''' <summary>
        ''' Each hidden-field builder stores the new control in the page field of the same name
        ''' before returning it, so server code can read or set Value across postbacks. The explicit
        ''' type attribute makes the input render as type hidden.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhiddecimalcount() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hiddecimalcount = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hiddecimalcount"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidAllowMultiCredit() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidAllowMultiCredit = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidAllowMultiCredit"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidUnsettled() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidUnsettled = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidUnsettled"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidAlladvance() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidAlladvance = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidAlladvance"
            Return ctrl
        End Function

        ''' <summary>
        ''' Setting ID before or after the type attribute gives the same result, since both only set
        ''' state that is read at render time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPayroll() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidPayroll = ctrl
            ctrl.ID = "hidPayroll"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidStaffCust() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidStaffCust = ctrl
            ctrl.ID = "hidStaffCust"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidStaffCucode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidStaffCucode = ctrl
            ctrl.ID = "hidStaffCucode"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnRoundFigure() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnRoundFigure = ctrl
            ctrl.ID = "hdnRoundFigure"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnCreidtRoundFigure() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnCreidtRoundFigure = ctrl
            ctrl.ID = "hdnCreidtRoundFigure"
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidTaxwithslab() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidTaxwithslab = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidTaxwithslab"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidSplitDisbill() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidSplitDisbill = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSplitDisbill"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnDigitalBill() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnDigitalBill = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnDigitalBill"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnExcelPrint() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnExcelPrint = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnExcelPrint"
            Return ctrl
        End Function

        ''' <summary>
        ''' The page field is assigned here so server code can reach the script manager that
        ''' partial-page updates and the progress control below depend on.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Fills the progress template with a static status block. The literal carries its own line
        ''' breaks and indentation into the output.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"">" & vbCrLf & "                    Processing.. Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' The template is wrapped in a builder delegate, so __BuildControl__control9 runs only
        ''' when the progress panel instantiates its template, not while this control is being
        ''' built.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            divLoadMessage = ctrl
            ' Each instantiation of the template calls __BuildControl__control9 on the container
            ' it is given, adding a fresh literal child.
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        ''' <summary>
        ''' The hidden fields from here on set TemplateControl to this page, tying them to the page
        ''' as their template owner, unlike the earlier ones.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidCheck() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidCheck = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidCheck"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidEntryFrom() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidEntryFrom = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidEntryFrom"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidRccodeChged() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidRccodeChged = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidRccodeChged"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidNoninsured() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidNoninsured = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidNoninsured"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidCopay() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidCopay = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidCopay"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidAdvance() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidAdvance = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidAdvance"
            Return ctrl
        End Function

        ''' <summary>
        ''' Unlike the other hidden fields, this one starts with the Value "hidden", so a first
        ''' request without a posted value still renders that text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidSchemediv() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidSchemediv = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSchemediv"
            ctrl.Value = "hidden"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidmode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidmode = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidmode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidInsSlno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidInsSlno = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidInsSlno"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPtmode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidPtmode = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidPtmode"
            Return ctrl
        End Function

        ''' <summary>
        ''' Only the ID, type attribute and page field assignment differ between these builders, so
        ''' a new hidden field follows the same four steps.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidipno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidipno = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidipno"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidptcode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidptcode = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidptcode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidsacode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidsacode = ctrl
            ctrl.TemplateControl = Me
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidsacode"
            Return ctrl
        End Function

    End Class
End Namespace
