' Builds part of the discharge billing page's control tree. UpdatePanel2 holds a scrollable div
' with the rptAdvance repeater, followed by the Patient Payable label; header and row pieces for a
' surgery table follow. Each builder creates one control, ties it to the page and hooks a
' DataBinding handler that reads a named column from the current RepeaterItem's DataItem. Controls
' render in the order they are added, so literal fragments carrying td and tr tags must stay in
' step with the inputs placed between them. Advance amounts are padded to three or two decimals
' according to the page's hiddecimalcount value.
#Region "Imports"

Imports System.Math
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.Data.SqlClient.SqlConnection
Imports Microsoft.VisualBasic
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Web.HttpContext
Imports System.Security.Cryptography
Imports System.Text
Imports System.Web.Configuration
Imports System.Web.HttpServerUtility
Imports System.Globalization
Imports System.Net.Mail
Imports System.Object
#End Region

Namespace ASP

    Partial Public Class ip_dischargebilling_aspx
        Inherits Global.IP_DischargeBilling

#Region "Advnace_Settled_New Code"
        ''' <summary>
        ''' Creates the advance repeater and stores it in the page's rptAdvance field, so page code
        ''' can set its data source and bind it. Header, item and footer templates are only builder
        ''' delegates here. CompiledTemplateBuilder calls its delegate each time the repeater
        ''' instantiates that template, so every row gets its own fresh set of controls.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptAdvance() As System.Web.UI.WebControls.Repeater
            Dim systemWebUIWebControlsRepeater As System.Web.UI.WebControls.Repeater
            Dim repeater As New System.Web.UI.WebControls.Repeater
            Me.rptAdvance = repeater
            repeater.TemplateControl = Me
            repeater.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control189))
            repeater.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control190))
            repeater.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control201))
            ' The repeater ID becomes part of each item's naming path. Because of that, the IDs
            ' repeated inside every item, such as hidArnSettled or txtAdvSettled, still render as
            ' distinct client IDs and names per row.
            repeater.ID = "rptAdvance"
            systemWebUIWebControlsRepeater = repeater
            __BuildControlrptAdvance = systemWebUIWebControlsRepeater
        End Function
        ''' <summary>
        ''' Fills UpdatePanel2's content template, in rendered order: an opening div capped at 200px
        ''' with vertical scrolling, the advance repeater inside it, the closing div, a Patient
        ''' Payable caption and the lblPtPayable label. Both the repeater and the label live inside
        ''' the panel's template, so a partial update of UpdatePanel2 re-renders the advance rows
        ''' and the payable amount together.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control188(ByVal __ctrl As System.Web.UI.Control)
            Dim systemWebUIParserAccessor As System.Web.UI.IParserAccessor
            systemWebUIParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            systemWebUIParserAccessor.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    <div style=""max-height: 200px; overflow-y: auto; margin-top: 4px;"">" & vbCrLf & "                        "))
            Dim rptAdvance As System.Web.UI.WebControls.Repeater
            rptAdvance = Me.__BuildControlrptAdvance
            systemWebUIParserAccessor.AddParsedSubObject(rptAdvance)
            systemWebUIParserAccessor.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div>" & vbCrLf & "                        Patient Payable :" & vbCrLf & "                    "))
            Dim lblPtPayable As System.Web.UI.WebControls.Label
            lblPtPayable = Me.__BuildControllblPtPayable
            systemWebUIParserAccessor.AddParsedSubObject(lblPtPayable)
            systemWebUIParserAccessor.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
        End Sub
        ''' <summary>
        ''' Item template for one advance row. Each child is added through IParserAccessor in
        ''' exactly the order the row's markup must render. The data-bound literals carry the
        ''' closing and opening td tags that sit between the inputs, so adding, removing or
        ''' reordering a control also means adjusting the neighbouring literal strings, or the table
        ''' cells break.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control190(ByVal __ctrl As System.Web.UI.Control)
            ' The row's first literal is built before the parser accessor is taken, but it is
            ' still added first, so it renders ahead of the hidden inputs.
            Dim systemWebUIDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control191
            Dim chkAdvance As System.Web.UI.HtmlControls.HtmlInputCheckBox
            Dim hidArnSlno As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hidArSlno As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hidARnSettled As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim hidArnAmount As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim systemWebUIDataBoundLiteralControl2 As System.Web.UI.DataBoundLiteralControl
            Dim txtAdvSettled As System.Web.UI.HtmlControls.HtmlInputText
            Dim hidAdvSettled As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim systemWebUIDataBoundLiteralControl3 As System.Web.UI.DataBoundLiteralControl
            Dim systemWebUIParserAccessor As System.Web.UI.IParserAccessor
            systemWebUIParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            systemWebUIParserAccessor.AddParsedSubObject(systemWebUIDataBoundLiteralControl)
            ' Hidden inputs carry the row's keys and raw amounts to the client. hidArslno,
            ' hidArnSettled and hidArnAmount share the advamnt class, so a single class selector
            ' matches all three in a row.
            hidArnSlno = Me.__BuildControl__control192
            systemWebUIParserAccessor.AddParsedSubObject(hidArnSlno)
            systemWebUIParserAccessor.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            "))
            hidArSlno = Me.__BuildControl__control193
            systemWebUIParserAccessor.AddParsedSubObject(hidArSlno)
            systemWebUIParserAccessor.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            "))
            hidARnSettled = Me.__BuildControl__control194
            systemWebUIParserAccessor.AddParsedSubObject(hidARnSettled)
            systemWebUIParserAccessor.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            "))
            hidArnAmount = Me.__BuildControl__control195
            systemWebUIParserAccessor.AddParsedSubObject(hidArnAmount)
            ' This literal writes the settled and balance cells and ends with an open td, which
            ' txtAdvSettled fills next.
            systemWebUIDataBoundLiteralControl2 = Me.__BuildControl__control196
            systemWebUIParserAccessor.AddParsedSubObject(systemWebUIDataBoundLiteralControl2)
            ' The editable settled box and its hidden twin are bound to the same formatted Settled
            ' value. Editing the box leaves the hidden copy at the bound value, so a postback
            ' submits both the entered value and the original.
            txtAdvSettled = Me.__BuildControl__control197
            systemWebUIParserAccessor.AddParsedSubObject(txtAdvSettled)
            systemWebUIParserAccessor.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            "))
            hidAdvSettled = Me.__BuildControl__control198
            systemWebUIParserAccessor.AddParsedSubObject(hidAdvSettled)
            ' Next come the description cell and an opening td for the checkbox.
            systemWebUIDataBoundLiteralControl3 = Me.__BuildControl__control199
            systemWebUIParserAccessor.AddParsedSubObject(systemWebUIDataBoundLiteralControl3)
            ' The checkbox has no data binding and starts checked, so every advance row renders
            ' selected when it is first bound.
            chkAdvance = Me.__BuildControl__control200
            systemWebUIParserAccessor.AddParsedSubObject(chkAdvance)
            ' This literal ends the checkbox cell and the row markup; it must stay last in the
            ' item.
            systemWebUIParserAccessor.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </body>" & vbCrLf & "                            "))
        End Sub
        ''' <summary>
        ''' Footer template. Static markup is read from the page resource, then four totals labels
        ''' follow: lblArnAmtTotal, lblArnSetTotal, lblArnBalTotal and lblArnSetAsTotal, each in its
        ''' own right-aligned 10% cell. A closing resource span ends the template. These labels are
        ''' not assigned to page fields, so code that fills them has to look them up by ID within
        ''' the footer item.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control201(ByVal __ctrl As System.Web.UI.Control)
            Dim ParserAccessor As System.Web.UI.IParserAccessor
            ParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            ' CreateResourceBasedLiteralControl takes its static markup from the page's stored
            ' resource instead of an inline string. The two numbers locate that span within the
            ' resource and must stay consistent with it.
            ParserAccessor.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(266474, 459, True))
            Dim lblArnAmtTotal As System.Web.UI.WebControls.Label
            lblArnAmtTotal = Me.__BuildControl__control202
            ParserAccessor.AddParsedSubObject(lblArnAmtTotal)
            ParserAccessor.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right; width: 10%;"">" & vbCrLf & "                                        "))
            Dim lblArnSetTotal As System.Web.UI.WebControls.Label
            lblArnSetTotal = Me.__BuildControl__control203()
            ParserAccessor.AddParsedSubObject(lblArnSetTotal)
            ParserAccessor.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right; width: 10%;"">" & vbCrLf & "                                        "))
            Dim lblArnBalTotal As System.Web.UI.WebControls.Label
            lblArnBalTotal = Me.__BuildControl__control204
            ParserAccessor.AddParsedSubObject(lblArnBalTotal)
            ParserAccessor.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    " & vbCrLf & "                                    <td style=""text-align: right; width: 10%;"">" & vbCrLf & "                                        "))
            Dim lblArnSetAsTotal As System.Web.UI.WebControls.Label
            lblArnSetAsTotal = Me.__BuildControl__control205()
            ParserAccessor.AddParsedSubObject(lblArnSetAsTotal)
            ParserAccessor.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(266933, 344, True))
        End Sub
        ''' <summary>
        ''' Builds a literal with three static parts and two data-bound slots.
        ''' DataBoundLiteralControl renders them as static 0, slot 0, static 1, slot 1, static 2.
        ''' The settled amount therefore lands in the SetClass cell and the balance in the BalClass
        ''' cell, and the last static part opens the cell that txtAdvSettled sits in.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control196() As System.Web.UI.DataBoundLiteralControl
            Dim systemWebUIDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl
            Dim dataBoundLiteralControl As New System.Web.UI.DataBoundLiteralControl(3, 2)
            dataBoundLiteralControl.TemplateControl = Me
            dataBoundLiteralControl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class='TAR SetClass'>" & vbCrLf & "                                            ")
            dataBoundLiteralControl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class='TAR BalClass'>" & vbCrLf & "                                            ")
            dataBoundLiteralControl.SetStaticString(2, vbCrLf & "                                        </td>" & vbCrLf & "                                        " & vbCrLf & "                                        <td style=""text-align: right; width: 10%;"">" & vbCrLf & "                                            ")
            AddHandler dataBoundLiteralControl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control196)
            systemWebUIDataBoundLiteralControl = dataBoundLiteralControl
            __BuildControl__control196 = systemWebUIDataBoundLiteralControl
        End Function

        ''' <summary>
        ''' Fills the two slots from the row's ARN_SETTLEDAMT and BALANCE columns. When
        ''' hiddecimalcount.Value equals 3 the f3 format is used, otherwise f2, so a settled amount
        ''' of 1234.5 shows as 1234.500 or 1234.50. hiddecimalcount.Value must hold numeric text,
        ''' because the comparison with 3 converts it to a number. String.Format uses the current
        ''' culture, so the decimal separator follows that culture, and a null column renders as an
        ''' empty cell.
        ''' </summary>
        Public Sub __DataBind__control196(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim literal2 As System.Web.UI.DataBoundLiteralControl
            literal2 = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim container As System.Web.UI.WebControls.RepeaterItem
            container = CType(literal2.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            literal2.SetDataBoundString(0, System.Convert.ToString(IIf(hiddecimalcount.Value = 3, String.Format("{0:f3}", container.DataItem("ARN_SETTLEDAMT")), String.Format("{0:f2}", container.DataItem("ARN_SETTLEDAMT"))), System.Globalization.CultureInfo.CurrentCulture))
            literal2.SetDataBoundString(1, System.Convert.ToString(IIf(hiddecimalcount.Value = 3, String.Format("{0:f3}", container.DataItem("BALANCE")), String.Format("{0:f2}", container.DataItem("BALANCE"))), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Hidden input for the row's AR_SLNO. It has no visible style and travels with the row on
        ''' postback.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control193() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim systemWebUIHtmlControlsHtmlInputHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim htmlInputHidden As New System.Web.UI.HtmlControls.HtmlInputHidden
            htmlInputHidden.TemplateControl = Me
            CType(htmlInputHidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            CType(htmlInputHidden, System.Web.UI.IAttributeAccessor).SetAttribute("class", "advamnt")
            htmlInputHidden.ID = "hidArslno"
            AddHandler htmlInputHidden.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control193)
            systemWebUIHtmlControlsHtmlInputHidden = htmlInputHidden
            __BuildControl__control193 = systemWebUIHtmlControlsHtmlInputHidden
        End Function

        ''' <summary>
        ''' Runs while the row is being bound. BindingContainer is the RepeaterItem, whose DataItem
        ''' is the current source row, so that row must expose an AR_SLNO column. Convert.ToString
        ''' turns a database null into an empty value.
        ''' </summary>
        Public Sub __DataBinding__control193(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden
            target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("AR_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub
        ''' <summary>
        ''' Hidden input for the row's raw ARN_SETTLEDAMT, kept next to the rounded text shown in
        ''' the settled cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control194() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim systemWebUIHtmlControlsHtmlInputHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim htmlInputHidden As New System.Web.UI.HtmlControls.HtmlInputHidden
            htmlInputHidden.TemplateControl = Me
            CType(htmlInputHidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            CType(htmlInputHidden, System.Web.UI.IAttributeAccessor).SetAttribute("class", "advamnt")
            htmlInputHidden.ID = "hidArnSettled"
            AddHandler htmlInputHidden.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control194)
            systemWebUIHtmlControlsHtmlInputHidden = htmlInputHidden
            __BuildControl__control194 = systemWebUIHtmlControlsHtmlInputHidden
        End Function

        ''' <summary>
        ''' Uses Convert.ToString with no fixed format. A settled amount of 1234.5 is stored as
        ''' 1234.5, not the padded 1234.50 shown in the cell, so this hidden value keeps the source
        ''' precision.
        ''' </summary>
        Public Sub __DataBinding__control194(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden
            target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("ARN_SETTLEDAMT"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Hidden input for the row's ARN_AMOUNT, with the same type and class as the other amount
        ''' fields.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control195() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim systemWebUIHtmlControlsHtmlInputHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim htmlInputHidden As New System.Web.UI.HtmlControls.HtmlInputHidden
            htmlInputHidden.TemplateControl = Me
            CType(htmlInputHidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            CType(htmlInputHidden, System.Web.UI.IAttributeAccessor).SetAttribute("class", "advamnt")
            htmlInputHidden.ID = "hidArnAmount"
            AddHandler htmlInputHidden.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control195)
            systemWebUIHtmlControlsHtmlInputHidden = htmlInputHidden
            __BuildControl__control195 = systemWebUIHtmlControlsHtmlInputHidden
        End Function

        ''' <summary>
        ''' Writes ARN_AMOUNT unformatted in the current culture; a database null becomes an empty
        ''' value.
        ''' </summary>
        Public Sub __DataBinding__control195(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden
            target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("ARN_AMOUNT"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Editable, right-aligned text box for the amount settled against this advance. Name is
        ''' assigned, but HtmlInputControl renders its name from the unique ID, which includes the
        ''' item's naming container, so each row posts under its own name.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control197() As System.Web.UI.HtmlControls.HtmlInputText
            Dim htmlInputText As System.Web.UI.HtmlControls.HtmlInputText
            Dim inputText As New System.Web.UI.HtmlControls.HtmlInputText
            inputText.TemplateControl = Me
            inputText.ID = "txtAdvSettled"
            inputText.Name = "txtAdvSettled"
            CType(inputText, System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtAdvance")
            CType(inputText, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            CType(inputText, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 75%; text-align: right")
            AddHandler inputText.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control197)
            htmlInputText = inputText
            __BuildControl__control197 = htmlInputText
        End Function

        ''' <summary>
        ''' Pre-fills the box with the row's Settled column, padded to three or two decimals by
        ''' hiddecimalcount. With two decimals, a Settled of 0 shows as 0.00, and with three, 7.5
        ''' shows as 7.500.
        ''' </summary>
        Public Sub __DataBinding__control197(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.HtmlControls.HtmlInputText
            target = CType(sender, System.Web.UI.HtmlControls.HtmlInputText)
            container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            target.Value = System.Convert.ToString(IIf(hiddecimalcount.Value = 3, String.Format("{0:f3}", container.DataItem("Settled")), String.Format("{0:f2}", container.DataItem("Settled"))), System.Globalization.CultureInfo.CurrentCulture)
        End Sub
        ''' <summary>
        ''' This hidden input shares the txtAdvSettled class, so a selector on that class matches
        ''' both the visible box and this copy in each row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control198() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim htmlInputHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim inputHidden As New System.Web.UI.HtmlControls.HtmlInputHidden
            inputHidden.TemplateControl = Me
            inputHidden.ID = "hidAdvSettled"
            inputHidden.Name = "hidAdvSettled"
            CType(inputHidden, System.Web.UI.IAttributeAccessor).SetAttribute("class", "txtAdvance")
            CType(inputHidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            CType(inputHidden, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 75%; text-align: right")
            AddHandler inputHidden.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control198)
            htmlInputHidden = inputHidden
            __BuildControl__control198 = htmlInputHidden
        End Function
        ''' <summary>
        ''' Formats Settled exactly like the text box, so the two values start equal on every bind.
        ''' The extra parentheses around IIf leave the result unchanged.
        ''' </summary>
        Public Sub __DataBinding__control198(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden
            target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            target.Value = System.Convert.ToString((IIf(hiddecimalcount.Value = 3, String.Format("{0:f3}", container.DataItem("Settled")), String.Format("{0:f2}", container.DataItem("Settled")))), System.Globalization.CultureInfo.CurrentCulture)
        End Sub
        ''' <summary>
        ''' Literal with two static parts and one slot. It closes the settled-input cell, opens a
        ''' left-aligned padded cell that receives ARC_DESCRIPTION, then opens the cell the checkbox
        ''' is placed in.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control199() As System.Web.UI.DataBoundLiteralControl
            Dim systemWebUIDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl
            Dim dataBoundLiteralControl As New System.Web.UI.DataBoundLiteralControl(2, 1)
            dataBoundLiteralControl.TemplateControl = Me
            dataBoundLiteralControl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left; width: 10%; padding-left: 10px;"">" & vbCrLf & "                                            ")
            dataBoundLiteralControl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left; width: 10%;"">" & vbCrLf & "                                            ")
            AddHandler dataBoundLiteralControl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control199)
            systemWebUIDataBoundLiteralControl = dataBoundLiteralControl
            __BuildControl__control199 = systemWebUIDataBoundLiteralControl
        End Function
        ''' <summary>
        ''' Writes the row's ARC_DESCRIPTION into the description cell; a database null leaves the
        ''' cell empty.
        ''' </summary>
        Public Sub __DataBind__control199(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim literal2 As System.Web.UI.DataBoundLiteralControl
            literal2 = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim container As System.Web.UI.WebControls.RepeaterItem
            container = CType(literal2.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            literal2.SetDataBoundString(0, System.Convert.ToString(container.DataItem("ARC_DESCRIPTION"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Checked = True is only the initial state. On a postback, the submitted checkbox state is
        ''' loaded over it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control200() As System.Web.UI.HtmlControls.HtmlInputCheckBox
            Dim systemWebUIHtmlControlsHtmlInputCheckBox As System.Web.UI.HtmlControls.HtmlInputCheckBox
            Dim inputCheckBox As New System.Web.UI.HtmlControls.HtmlInputCheckBox
            inputCheckBox.TemplateControl = Me
            inputCheckBox.Name = "chkAdvance"
            CType(inputCheckBox, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
            inputCheckBox.ID = "chkAdvance"
            inputCheckBox.Checked = True
            systemWebUIHtmlControlsHtmlInputCheckBox = inputCheckBox
            __BuildControl__control200 = systemWebUIHtmlControlsHtmlInputCheckBox
        End Function

        ''' <summary>
        ''' lblArnSetAsTotal is the fourth and last totals label in the footer. The stylesheet skin
        ''' is applied first, and the Style attribute is then written straight into the rendered
        ''' markup: bold, 14px and right-aligned, like the other totals.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control205() As System.Web.UI.WebControls.Label
            Dim systemWebUIWebControlsLabel As System.Web.UI.WebControls.Label
            Dim label As New System.Web.UI.WebControls.Label
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblArnSetAsTotal"
            CType(label, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right")
            systemWebUIWebControlsLabel = label
            __BuildControl__control205 = systemWebUIWebControlsLabel
        End Function

        ''' <summary>
        ''' lblArnAmtTotal comes first of the four footer totals in render order. It uses the same
        ''' skin and inline style as the others.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control202() As System.Web.UI.WebControls.Label
            Dim systemWebUIWebControlsLabel As System.Web.UI.WebControls.Label
            Dim label As New System.Web.UI.WebControls.Label
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblArnAmtTotal"
            CType(label, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right")
            systemWebUIWebControlsLabel = label
            __BuildControl__control202 = systemWebUIWebControlsLabel
        End Function
        ''' <summary>
        ''' lblArnSetTotal sits in the second totals cell of the footer.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control203() As System.Web.UI.WebControls.Label
            Dim systemWebUIWebControlsLabel As System.Web.UI.WebControls.Label
            Dim label As New System.Web.UI.WebControls.Label
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblArnSetTotal"
            CType(label, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right")
            systemWebUIWebControlsLabel = label
            __BuildControl__control203 = systemWebUIWebControlsLabel
        End Function
        ''' <summary>
        ''' lblArnBalTotal sits in the third totals cell of the footer.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control204() As System.Web.UI.WebControls.Label
            Dim systemWebUIWebControlsLabel As System.Web.UI.WebControls.Label
            Dim label As New System.Web.UI.WebControls.Label
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblArnBalTotal"
            CType(label, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right")
            systemWebUIWebControlsLabel = label
            __BuildControl__control204 = systemWebUIWebControlsLabel
        End Function
#End Region

        ''' <summary>
        ''' Builds the Patient Payable label and stores it in the page's lblPtPayable field. Unlike
        ''' the footer totals, it exists once, inside UpdatePanel2's template, so page code can set
        ''' its text directly without searching repeater items.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblPtPayable() As System.Web.UI.WebControls.Label
            Dim systemWebUIWebControlsLabel As System.Web.UI.WebControls.Label
            Dim label As New System.Web.UI.WebControls.Label
            Me.lblPtPayable = label
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblPtPayable"
            CType(label, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 93%; font-size: 14px; font-weight: bold; text-align: right")
            systemWebUIWebControlsLabel = label
            __BuildControllblPtPayable = systemWebUIWebControlsLabel
        End Function

        ''' <summary>
        ''' Creates UpdatePanel2 and assigns it to the page field. Its content is built by
        ''' __BuildControl__control188, so the advance repeater and the payable label only exist
        ''' once the panel instantiates that template.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel2() As System.Web.UI.UpdatePanel
            Dim systemWebUIUpdatePanel As System.Web.UI.UpdatePanel
            Dim updatePanel As New System.Web.UI.UpdatePanel
            Me.UpdatePanel2 = updatePanel
            updatePanel.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control188))
            updatePanel.ID = "UpdatePanel2"
            systemWebUIUpdatePanel = updatePanel
            __BuildControlUpdatePanel2 = systemWebUIUpdatePanel
        End Function

        ''' <summary>
        ''' Header literal for the surgery-details table. Static part 0 writes the table and its
        ''' Sl#, Surgery and Amount headings, stopping inside the style attribute of the Tax Amount
        ''' heading. The single slot supplies that style value, and static part 1 closes the heading
        ''' row and thead.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control208() As System.Web.UI.DataBoundLiteralControl
            Dim systemWebUIDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl
            Dim dataBoundLiteralControl As New System.Web.UI.DataBoundLiteralControl(2, 1)
            dataBoundLiteralControl.TemplateControl = Me
            dataBoundLiteralControl.SetStaticString(0, vbCrLf & "                                <table id=""SearchSurgeryDetails"" width=""100%"" border=""0"" class=""CommonTable"" cellspacing=""0"" cellpadding=""5"" style=""padding: 0px; margin-top: 0px;"">" & vbCrLf & "                                    <thead>" & vbCrLf & "                                        <tr>" & vbCrLf & "                                            <th width=""1%"">Sl#" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th width=""50%"">Surgery" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th style=""width: 20%; text-align: right;"">Amount" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th style='")
            dataBoundLiteralControl.SetStaticString(1, "'>Tax Amount" & vbCrLf & "                                            </th>" & vbCrLf & "                                            <th width=""3%""></th>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    </thead>" & vbCrLf & "                            ")
            AddHandler dataBoundLiteralControl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control208)
            systemWebUIDataBoundLiteralControl = dataBoundLiteralControl
            __BuildControl__control208 = systemWebUIDataBoundLiteralControl
        End Function

        ''' <summary>
        ''' The binding container here is the header item, which has no DataItem, so only page state
        ''' is read. If hidTaxenabled.Value is exactly N, the heading gets Display:none and is
        ''' hidden. Any other value, including empty, shows it right-aligned at 20% width.
        ''' </summary>
        Public Sub __DataBind__control208(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim literal2 As System.Web.UI.DataBoundLiteralControl
            literal2 = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim container As System.Web.UI.WebControls.RepeaterItem
            container = CType(literal2.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            literal2.SetDataBoundString(0, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;width: 20%;"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Template builder whose only content is the surgery-table header literal.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control207(ByVal __ctrl As System.Web.UI.Control)
            Dim systemWebUIDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control208
            Dim systemWebUIParserAccessor As System.Web.UI.IParserAccessor
            systemWebUIParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            systemWebUIParserAccessor.AddParsedSubObject(systemWebUIDataBoundLiteralControl)
        End Sub

        ''' <summary>
        ''' Row literal for a surgery line. It opens a row and a 1% cell for the row number, then a
        ''' second 1% cell for SRC_DESC, and leaves whitespace where the following controls continue
        ''' the row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control210() As System.Web.UI.DataBoundLiteralControl
            Dim systemWebUIDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl
            Dim dataBoundLiteralControl As New System.Web.UI.DataBoundLiteralControl(3, 2)
            dataBoundLiteralControl.TemplateControl = Me
            dataBoundLiteralControl.SetStaticString(0, vbCrLf & "                                <body>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td style=""width: 1%;"">" & vbCrLf & "                                            ")
            dataBoundLiteralControl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 1%;"">" & vbCrLf & "                                            ")
            dataBoundLiteralControl.SetStaticString(2, vbCrLf & "                                            ")
            AddHandler dataBoundLiteralControl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control210)
            systemWebUIDataBoundLiteralControl = dataBoundLiteralControl
            __BuildControl__control210 = systemWebUIDataBoundLiteralControl
        End Function

        ''' <summary>
        ''' The row number is the zero-based ItemIndex plus one, so the first item shows 1 and the
        ''' fifth shows 5. SRC_DESC fills the second slot.
        ''' </summary>
        Public Sub __DataBind__control210(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim literal2 As System.Web.UI.DataBoundLiteralControl
            literal2 = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim container As System.Web.UI.WebControls.RepeaterItem
            container = CType(literal2.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            literal2.SetDataBoundString(0, System.Convert.ToString(container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
            literal2.SetDataBoundString(1, System.Convert.ToString(container.DataItem("SRC_DESC"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Hidden input carrying the surgery row's SR_SLNO. Unlike the advance row's hidden fields,
        ''' it has no class.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control211() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim systemWebUIHtmlControlsHtmlInputHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim htmlInputHidden As New System.Web.UI.HtmlControls.HtmlInputHidden
            htmlInputHidden.TemplateControl = Me
            CType(htmlInputHidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            htmlInputHidden.ID = "hidSrSlNo"
            AddHandler htmlInputHidden.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control211)
            systemWebUIHtmlControlsHtmlInputHidden = htmlInputHidden
            __BuildControl__control211 = systemWebUIHtmlControlsHtmlInputHidden
        End Function

        ''' <summary>
        ''' Writes SR_SLNO from the current item; a database null gives an empty value.
        ''' </summary>
        Public Sub __DataBinding__control211(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden
            target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("SR_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Closes the preceding cell and opens a right-aligned cell whose slot takes the Amount
        ''' column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control212() As System.Web.UI.DataBoundLiteralControl
            Dim systemWebUIDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl
            Dim dataBoundLiteralControl As New System.Web.UI.DataBoundLiteralControl(2, 1)
            dataBoundLiteralControl.TemplateControl = Me
            dataBoundLiteralControl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 1%; text-align: right;"">" & vbCrLf & "                                            ")
            dataBoundLiteralControl.SetStaticString(1, vbCrLf & "                                            ")
            AddHandler dataBoundLiteralControl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control212)
            systemWebUIDataBoundLiteralControl = dataBoundLiteralControl
            __BuildControl__control212 = systemWebUIDataBoundLiteralControl
        End Function

        ''' <summary>
        ''' Amount goes through Convert.ToString with no fixed decimal format, unlike the advance
        ''' amounts. For example, 1500 stays 1500 and 12.345 keeps all its digits, since
        ''' hiddecimalcount plays no part here.
        ''' </summary>
        Public Sub __DataBind__control212(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim literal2 As System.Web.UI.DataBoundLiteralControl
            literal2 = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim container As System.Web.UI.WebControls.RepeaterItem
            container = CType(literal2.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            literal2.SetDataBoundString(0, System.Convert.ToString(container.DataItem("Amount"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

    End Class

End Namespace
