' Builds the control tree of a billing page whose markup holds a main form and many hidden dialog
' areas, then passes each request to the base page class. FrameworkInitialize sets the string
' resource pointer, builds the tree through __BuildControlTree, registers file dependencies and
' turns on request validation, in that order. __BuildControlTree adds the head, a row of hidden
' input fields and form1. __BuildControlform1 then adds the script manager, a progress indicator,
' update panels and dialog containers between literal markup strings. UpdatePanel1 draws its
' content from a deferred template and its asynchronous triggers from __BuildControl__control53,
' which gathers the four triggers built just above it.
Option Strict Off
Option Explicit On

Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control54() As Global.System.Web.UI.AsyncPostBackTrigger
        ' Builds one asynchronous postback trigger that ties the Click event of the control with
        ' ID btLabBottomRate to the update panel whose trigger collection receives it. The control
        ' ID is resolved by name when the trigger is used, so renaming that button in markup
        ' without changing this string breaks the partial refresh. The next three functions follow
        ' the same pattern for other buttons.
        Dim __ctrl As Global.System.Web.UI.AsyncPostBackTrigger
        __ctrl = New Global.System.Web.UI.AsyncPostBackTrigger
        __ctrl.ControlID = "btLabBottomRate"
        __ctrl.EventName = "Click"
        Return __ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control55() As Global.System.Web.UI.AsyncPostBackTrigger
        Dim __ctrl As Global.System.Web.UI.AsyncPostBackTrigger
        __ctrl = New Global.System.Web.UI.AsyncPostBackTrigger
        __ctrl.ControlID = "btLabBill"
        __ctrl.EventName = "Click"
        Return __ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control56() As Global.System.Web.UI.AsyncPostBackTrigger
        Dim __ctrl As Global.System.Web.UI.AsyncPostBackTrigger
        __ctrl = New Global.System.Web.UI.AsyncPostBackTrigger
        ' The event name is matched against the control's events by name, so "click" here names
        ' the same Click event as the triggers above.
        __ctrl.ControlID = "srchbtnservr"
        __ctrl.EventName = "click"
        Return __ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control57() As Global.System.Web.UI.AsyncPostBackTrigger
        Dim __ctrl As Global.System.Web.UI.AsyncPostBackTrigger
        __ctrl = New Global.System.Web.UI.AsyncPostBackTrigger
        __ctrl.ControlID = "srchloadbtnserver"
        __ctrl.EventName = "click"
        Return __ctrl
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control53(ByVal __ctrl As Global.System.Web.UI.UpdatePanelTriggerCollection)
        ' Adds the four triggers in a fixed order to the collection passed in, which is the
        ' Triggers collection of UpdatePanel1. A click on any of btLabBottomRate, btLabBill,
        ' srchbtnservr or srchloadbtnserver then posts back asynchronously and refreshes that
        ' panel instead of reloading the whole page.
        Dim __ctrl1 As Global.System.Web.UI.AsyncPostBackTrigger
        __ctrl1 = Me.__BuildControl__control54
        __ctrl.Add(__ctrl1)
        Dim __ctrl2 As Global.System.Web.UI.AsyncPostBackTrigger
        __ctrl2 = Me.__BuildControl__control55
        __ctrl.Add(__ctrl2)
        Dim __ctrl3 As Global.System.Web.UI.AsyncPostBackTrigger
        __ctrl3 = Me.__BuildControl__control56
        __ctrl.Add(__ctrl3)
        Dim __ctrl4 As Global.System.Web.UI.AsyncPostBackTrigger
        __ctrl4 = Me.__BuildControl__control57
        __ctrl.Add(__ctrl4)
    End Sub
    
    '''<summary>
    '''__BuildControlUpdatePanel1 builds the control tree for control 'UpdatePanel1'.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlUpdatePanel1() As Global.System.Web.UI.UpdatePanel
        Dim __ctrl As Global.System.Web.UI.UpdatePanel
        __ctrl = New Global.System.Web.UI.UpdatePanel
        ' The page field is assigned before any property is set, so the code-behind holds the same
        ' instance that goes into the tree.
        Me.UpdatePanel1 = __ctrl
        ' The panel's content is not built here: the template wraps __BuildControl__control10 as a
        ' delegate, and the child controls are created only when the panel instantiates its
        ' template.
        __ctrl.ContentTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
        __ctrl.ID = "UpdatePanel1"
        ' Fills the panel's own trigger collection, so the four triggers are bound to this panel
        ' and not to any other one.
        Me.__BuildControl__control53(__ctrl.Triggers)
        Return __ctrl
    End Function
    
    '''<summary>
    '''__BuildControlform1 builds the control tree for control 'form1'.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlform1() As Global.System.Web.UI.HtmlControls.HtmlForm
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlForm
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlForm
        ' Stores the form in the page's form1 field so code-behind logic can reach it after the
        ' tree is built.
        Me.form1 = __ctrl
        __ctrl.ID = "form1"
        ' Children are added through the parser interface in document order, and this order is
        ' also the order in which the form renders its content.
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl,Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        "))
        Dim __ctrl1 As Global.System.Web.UI.ScriptManager
        ' The script manager is added first inside the form, ahead of every UpdatePanel and
        ' UpdateProgress that depends on it for partial rendering.
        __ctrl1 = Me.__BuildControlScriptManager1
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        "))
        Dim __ctrl2 As Global.System.Web.UI.UpdateProgress
        __ctrl2 = Me.__BuildControldivLoadMessage
        __parser.AddParsedSubObject(__ctrl2)
        ' This literal is read from the page's string resource, so it depends on
        ' SetStringResourcePointer having run in FrameworkInitialize before the tree is built.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(276067,660,True))
        Dim __ctrl3 As Global.System.Web.UI.UpdatePanel
        __ctrl3 = Me.__BuildControlUpdatePanel1
        __parser.AddParsedSubObject(__ctrl3)
        ' Each literal like this one closes the markup of the previous section and opens a hidden
        ' container div with a title. The update panel added next becomes that div's content, so
        ' the literal strings and the controls must stay in this alternating order.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div title=""Find Discharge Bill"" id=""DIVSearchbill"" style=""overflow: hidden; display: none"">" & vbCrLf & "            "))
        Dim __ctrl4 As Global.System.Web.UI.UpdatePanel
        __ctrl4 = Me.__BuildControlUpdatePanel5
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        <div title=""Modified Discharge Bill"" id=""divModifiedBills"" style=""overflow: hidden; display: none"">" & vbCrLf & "            "))
        Dim __ctrl5 As Global.System.Web.UI.UpdatePanel
        __ctrl5 = Me.__BuildControlUpdatePanel10
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div title=""Scheme"" id=""divschemepatient"" style=""display: none"">" & vbCrLf & "            <table style=""width: 100%; margin-top: 10px; height: 50px"">" & vbCrLf & "                "))
        Dim __ctrl6 As Global.System.Web.UI.HtmlControls.HtmlTableRow
        __ctrl6 = Me.__BuildControlscheme
        __parser.AddParsedSubObject(__ctrl6)
        ' Resource-based literals are added between the scheme row and the reason text box, which
        ' puts those controls inside the table markup opened by the preceding literals.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(276727,1605,True))
        Dim __ctrl7 As Global.System.Web.UI.WebControls.TextBox
        __ctrl7 = Me.__BuildControltxtreason
        __parser.AddParsedSubObject(__ctrl7)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                    </td>" & vbCrLf & "                </tr>" & vbCrLf & "                <tr>" & vbCrLf & "                    <td width=""20%"">Authority" & vbCrLf & "                    </td>" & vbCrLf & "                    <td>" & vbCrLf & "                        "))
        Dim __ctrl8 As Global.System.Web.UI.WebControls.DropDownList
        __ctrl8 = Me.__BuildControlDdlAuthority
        __parser.AddParsedSubObject(__ctrl8)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(278332,377,True))
        Dim __ctrl9 As Global.System.Web.UI.HtmlControls.HtmlTextArea
        __ctrl9 = Me.__BuildControltxtPackreason
        __parser.AddParsedSubObject(__ctrl9)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "        </table>" & vbCrLf & "    </div>" & vbCrLf & "        <div title=""Print Details"" id=""divPrintPreview"" style=""display: none"">" & vbCrLf & "            "))
        Dim __ctrl10 As Global.System.Web.UI.UpdatePanel
        __ctrl10 = Me.__BuildControlupPrint
        __parser.AddParsedSubObject(__ctrl10)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div title=""Print Details"" id=""divTopup"" style=""display: none"">" & vbCrLf & "            "))
        Dim __ctrl11 As Global.System.Web.UI.UpdatePanel
        __ctrl11 = Me.__BuildControlUpdatePanel6
        __parser.AddParsedSubObject(__ctrl11)
        ' The overlay div starts hidden with a z-index of 0, and like the titled divs around it,
        ' it is given no content by a server control.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "        <div class=""ui-widget-overlay ui-front"" id=""divdialogoverlay"" style=""display: none; z-index: 0;"">" & vbCrLf & "        </div>" & vbCrLf & "        "))
        Dim __ctrl12 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl12 = Me.__BuildControldivPatientRoomRent
        __parser.AddParsedSubObject(__ctrl12)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "        <div id=""Advdialog"" title=""Advance Details"" style=""display: none"" class=""DivDialouge"">" & vbCrLf & "            "))
        Dim __ctrl13 As Global.System.Web.UI.UpdatePanel
        __ctrl13 = Me.__BuildControlUpdatePanel2
        __parser.AddParsedSubObject(__ctrl13)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "        "))
        Dim __ctrl14 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl14 = Me.__BuildControldivPatientSurgery
        __parser.AddParsedSubObject(__ctrl14)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "        <div id=""PBdialog"" title=""Pharmacy Bill Details"" style=""display: none"">" & vbCrLf & "            "))
        Dim __ctrl15 As Global.System.Web.UI.UpdatePanel
        __ctrl15 = Me.__BuildControlUpdatePanel3
        __parser.AddParsedSubObject(__ctrl15)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "        <div id=""labdialog"" title=""Procedures Bill Details"" style=""display: none; overflow: hidden;"">" & vbCrLf & "            "))
        Dim __ctrl16 As Global.System.Web.UI.UpdatePanel
        __ctrl16 = Me.__BuildControlUpdatePanel4
        __parser.AddParsedSubObject(__ctrl16)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div id=""LabRefundDialog"" title=""Lab Bill Refund Details"" style=""display: none"">" & vbCrLf & "            "))
        Dim __ctrl17 As Global.System.Web.UI.UpdatePanel
        __ctrl17 = Me.__BuildControlUpdatePanel8
        __parser.AddParsedSubObject(__ctrl17)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "        "))
        Dim __ctrl18 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl18 = Me.__BuildControldivRoomcategory
        __parser.AddParsedSubObject(__ctrl18)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "        <div id=""Allocdialog"" title=""Allocation Details"" style=""display: none"" class=""DivDialouge"">" & vbCrLf & "            "))
        Dim __ctrl19 As Global.System.Web.UI.UpdatePanel
        __ctrl19 = Me.__BuildControlUpdatePanel9
        __parser.AddParsedSubObject(__ctrl19)
        ' Unlike the dialog containers before it, this div has no display: none in its style, so
        ' it is visible in the served markup unless other styling hides it.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "        <div id=""divSearchEmployee"" class=""divSearchEmployee"" title=""Employee Wise Search"" style=""overflow: hidden;"">" & vbCrLf & "            "))
        Dim __ctrl20 As Global.System.Web.UI.UpdatePanel
        __ctrl20 = Me.__BuildControlUpdatepanelMaster1
        __parser.AddParsedSubObject(__ctrl20)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "       " & vbCrLf & "                                "))
        Dim __ctrl21 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl21 = Me.__BuildControldivEmpDepMain
        __parser.AddParsedSubObject(__ctrl21)
        ' The final resource literal closes the markup opened inside the form before the form
        ' control is returned to the page builder.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(278709,272,True))
        Return __ctrl
    End Function
    
    '''<summary>
    '''__BuildControlTree builds the control tree for control 'ip_dischargebilling_aspx'.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControlTree(ByVal __ctrl As ip_dischargebilling_aspx)
        ' EnableEventValidation="false" of the page directive (as every version of the page's markup has it).
        __ctrl.EnableEventValidation = False
        ' Culture is set before any control is created, so culture-dependent values set during the
        ' build use the request's culture.
        Me.InitializeCulture
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl,Global.System.Web.UI.IParserAccessor)
        ' The doctype and the opening html tag are emitted as a literal ahead of the head control,
        ' so the head renders inside the html element.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlHead
        __ctrl1 = Me.__BuildControl__control2
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
        Dim __ctrl2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Thirteen hidden inputs are added next, one after another, each followed by a whitespace
        ' literal. They sit as direct children of the page, ahead of form1, not inside it.
        __ctrl2 = Me.__BuildControlhiddecimalcount
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl3 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl3 = Me.__BuildControlhidAllowMultiCredit
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl4 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl4 = Me.__BuildControlhidUnsettled
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl5 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl5 = Me.__BuildControlhidAlladvance
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl6 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl6 = Me.__BuildControlhidPayroll
        __parser.AddParsedSubObject(__ctrl6)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl7 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl7 = Me.__BuildControlhidStaffCust
        __parser.AddParsedSubObject(__ctrl7)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl8 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl8 = Me.__BuildControlhidStaffCucode
        __parser.AddParsedSubObject(__ctrl8)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl9 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl9 = Me.__BuildControlhdnRoundFigure
        __parser.AddParsedSubObject(__ctrl9)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl10 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl10 = Me.__BuildControlhdnCreidtRoundFigure
        __parser.AddParsedSubObject(__ctrl10)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl11 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl11 = Me.__BuildControlhidTaxwithslab
        __parser.AddParsedSubObject(__ctrl11)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl12 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl12 = Me.__BuildControlhidSplitDisbill
        __parser.AddParsedSubObject(__ctrl12)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl13 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl13 = Me.__BuildControlhdnDigitalBill
        __parser.AddParsedSubObject(__ctrl13)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl14 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl14 = Me.__BuildControlhdnExcelPrint
        __parser.AddParsedSubObject(__ctrl14)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "    "))
        Dim __ctrl15 As Global.System.Web.UI.HtmlControls.HtmlForm
        ' The form is added last among the body's controls, after all the hidden inputs, and its
        ' builder in turn builds every update panel and dialog container.
        __ctrl15 = Me.__BuildControlform1
        __parser.AddParsedSubObject(__ctrl15)
        ' The closing body and html tags end the tree, so any control added after this point would
        ' render outside the document element.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub FrameworkInitialize()
        ' The base class initializes first, before this page adds its own controls.
        MyBase.FrameworkInitialize
        ' Registers the page's string resource. Every CreateResourceBasedLiteralControl call made
        ' while building the tree reads from it, so this call must come before __BuildControlTree.
        Me.SetStringResourcePointer(__stringResource, 0)
        ' Builds the whole control tree into this page instance, which serves as both the builder
        ' and the root container.
        Me.__BuildControlTree(Me)
        ' Registers the page's file dependencies.
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation for this request, so form and query string values are
        ' checked when page code reads them later.
        Me.Request.ValidateInput
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function GetTypeHashCode() As Integer
        ' Returns a fixed value, so every instance of this page type reports the same hash code.
        Return -528232342
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
        ' Hands the request straight to the base page, which calls FrameworkInitialize to build
        ' the tree and then runs the normal page lifecycle.
        MyBase.ProcessRequest(context)
    End Sub
    
End Class
End Namespace

Namespace __ASP
''' <summary>
''' Holds a shared factory method for creating page instances, and has no instance state of its own.
''' </summary>
Friend Class FastObjectFactory_app_web_dischargebilling_aspx_e82a4a1f
    
    ''' <summary>
    ''' The constructor is private, so the class cannot be instantiated and is used only through its
    ''' shared method.
    ''' </summary>
    Private Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Returns a fresh page instance typed as Object, one per call. Callers must cast it back to
    ''' the page type to use it.
    ''' </summary>
    Public Shared Function Create_ASP_ip_dischargebilling_aspx() As Object
        Return New ASP.ip_dischargebilling_aspx
    End Function
    
End Class
End Namespace
