' Builds the pieces of a lab-bills Repeater for this page: a footer row of totals labels, and the
' per-row cells that show each bill record. Each __BuildControl__ function creates one control and
' sets this page as its TemplateControl. Where a value depends on data, it also hooks a
' DataBinding handler that runs when the Repeater binds. __BuildControl__control259 calls the
' footer builders in render order and adds their output, with literal table-cell markup between
' them, to the container it receives. Binding handlers read the current RepeaterItem's DataItem by
' column name, and the tax cells read hidTaxenabled, so that field must hold its value before
' DataBind runs.
Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Script.Services
Imports System.Data.SqlClient
Imports System.Math

Namespace ASP
Partial Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling


    ''' <summary>
    ''' Creates the footer label FootGrAmt. It gets no DataBinding handler, so data binding leaves
    ''' its Text unchanged, and its bold right-aligned look comes from an inline style attribute.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control262() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        ' Setting TemplateControl first ties the label to this page. ApplyStyleSheetSkin then
        ' applies any stylesheet-theme skin before the explicit ID and style below, so those
        ' explicit settings win over the skin.
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "FootGrAmt"

        __ctrl.Attributes("Style") = "width: 93%; font-size: 14px; font-weight: bold; text-align: right;"

        ctrl = __ctrl
        Return ctrl
    End Function

    ''' <summary>
    ''' Footer label FootrDiscount. It is built the same way as FootGrAmt and is placed in the next
    ''' right-aligned footer cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control263() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "FootrDiscount"

        __ctrl.Attributes("Style") = "width: 93%; font-size: 14px; font-weight: bold; text-align: right;"

        ctrl = __ctrl
        Return ctrl
    End Function

    ''' <summary>
    ''' Footer label FootrNetAmnt. It uses the same bold, right-aligned inline style as the other
    ''' main footer totals.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control264() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "FootrNetAmnt"

        __ctrl.Attributes("Style") = "width: 93%; font-size: 14px; font-weight: bold; text-align: right;"

        ctrl = __ctrl
        Return ctrl
    End Function

    ''' <summary>
    ''' Footer label FootrCoPay. It is the last total before the tax cells, so the literal that
    ''' closes its cell is the data-bound one from __BuildControl__control266.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control265() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "FootrCoPay"

        __ctrl.Attributes("Style") = "width: 93%; font-size: 14px; font-weight: bold; text-align: right;"

        ctrl = __ctrl
        Return ctrl
    End Function

    ''' <summary>
    ''' Opens a footer cell whose style is filled in at bind time. DataBoundLiteralControl(2, 1)
    ''' renders static string 0, bound string 0, then static string 1. The output is therefore
    ''' "&lt;/td&gt;&lt;td style='" + style + "'&gt;".
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control266() As System.Web.UI.DataBoundLiteralControl

        Dim myDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        myDataBoundLiteralControl.TemplateControl = Me

        myDataBoundLiteralControl.SetStaticString(0, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style='")
        myDataBoundLiteralControl.SetStaticString(1, "'>" & vbCrLf & "                                                ")
        ' The bound slot is only filled by this handler. Without it, the cell's style attribute
        ' would render with nothing between the quotes.
        AddHandler myDataBoundLiteralControl.DataBinding, AddressOf Me.__DataBind__control266

        Return myDataBoundLiteralControl
    End Function

    ''' <summary>
    ''' Picks the cell style. Only the value "N" in hidTaxenabled yields "Display:none", which hides
    ''' the cell. Any other value, including an empty one, gives right alignment. The row cells from
    ''' __BuildControl__control283 and __BuildControl__control285 use the same test, so rows and
    ''' footer hide the same columns.
    ''' </summary>
    Public Sub __DataBind__control266(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        ' The cast requires this literal to sit inside a RepeaterItem, which includes the footer
        ' item. Placed elsewhere, it throws InvalidCastException during binding.
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(myDataBoundLiteralControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' IIf evaluates both style strings and returns Object, and Convert.ToString turns the
        ' chosen one back into text.
        myDataBoundLiteralControl.SetDataBoundString(0, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Footer label FootrPtpaytax, shown in the first tax cell. Unlike the main totals it sets no
    ''' inline style, so only theme or skin styling affects it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control267() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "FootrPtpaytax"

        ctrl = __ctrl
        Return ctrl
    End Function

    ''' <summary>
    ''' Opens the second tax cell of the footer, the one holding FootrCredittax. Its markup and
    ''' binding rule match __BuildControl__control266.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control268() As System.Web.UI.DataBoundLiteralControl

        Dim myDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        myDataBoundLiteralControl.TemplateControl = Me

        myDataBoundLiteralControl.SetStaticString(0, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style='")
        myDataBoundLiteralControl.SetStaticString(1, "'>" & vbCrLf & "                                                ")
        AddHandler myDataBoundLiteralControl.DataBinding, AddressOf Me.__DataBind__control268

        Return myDataBoundLiteralControl
    End Function

    ''' <summary>
    ''' Uses the same hidTaxenabled test as the first tax cell, so both tax columns are hidden or
    ''' shown together.
    ''' </summary>
    Public Sub __DataBind__control268(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(myDataBoundLiteralControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        myDataBoundLiteralControl.SetDataBoundString(0, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Footer label FootrCredittax, with no inline style, just like FootrPtpaytax.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control269() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "FootrCredittax"

        ctrl = __ctrl
        Return ctrl
    End Function

    ''' <summary>
    ''' Footer label FootrPatientPay. Its cell is opened by a fixed literal, so it stays visible
    ''' whatever the tax setting.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control270() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "FootrPatientPay"

        __ctrl.Attributes("Style") = "width: 93%; font-size: 14px; font-weight: bold; text-align: right;"

        ctrl = __ctrl
        Return ctrl
    End Function

    ''' <summary>
    ''' Footer label FootrCredit, in an always-visible right-aligned cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control271() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "FootrCredit"

        __ctrl.Attributes("Style") = "width: 93%; font-size: 14px; font-weight: bold; text-align: right;"

        ctrl = __ctrl
        Return ctrl
    End Function

    ''' <summary>
    ''' Footer label FootrRefund, the last total. The closing markup after it comes from the
    ''' resource-based literal.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control272() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "FootrRefund"

        __ctrl.Attributes("Style") = "width: 93%; font-size: 14px; font-weight: bold; text-align: right;"

        ctrl = __ctrl
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the footer container. The order of AddParsedSubObject calls is the render order, so
    ''' each total lands in the table cell that follows it. Reordering these calls moves totals into
    ''' other columns. Fixed literals close one cell and open a right-aligned one. The two tax
    ''' labels are instead preceded by data-bound openers, so their cells can be hidden.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control259(ByVal __ctrl As System.Web.UI.Control)
        Dim __ctrl1 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control260()

        ' AddParsedSubObject on the IParserAccessor adds each object as a child of __ctrl, as if
        ' it had been parsed from markup, in the order added.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(__ctrl1)

        Dim __ctrl2 As System.Web.UI.WebControls.Label = Me.__BuildControl__control261()
        __parser.AddParsedSubObject(__ctrl2)

        ' Closes the preceding cell and opens the right-aligned cell for FootGrAmt. The same
        ' literal is repeated before each always-visible total.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))

        Dim __ctrl3 As System.Web.UI.WebControls.Label = Me.__BuildControl__control262()
        __parser.AddParsedSubObject(__ctrl3)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))

        Dim __ctrl4 As System.Web.UI.WebControls.Label = Me.__BuildControl__control263()
        __parser.AddParsedSubObject(__ctrl4)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))

        Dim __ctrl5 As System.Web.UI.WebControls.Label = Me.__BuildControl__control264()
        __parser.AddParsedSubObject(__ctrl5)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))

        Dim __ctrl6 As System.Web.UI.WebControls.Label = Me.__BuildControl__control265()
        __parser.AddParsedSubObject(__ctrl6)

        ' No fixed literal comes before the tax labels. This data-bound literal closes the co-pay
        ' cell and opens the tax cell with its bound style.
        Dim __ctrl7 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control266()
        __parser.AddParsedSubObject(__ctrl7)

        Dim __ctrl8 As System.Web.UI.WebControls.Label = Me.__BuildControl__control267()
        __parser.AddParsedSubObject(__ctrl8)

        ' The second data-bound opener closes the first tax cell and opens the credit-tax cell,
        ' again hidden when hidTaxenabled is "N".
        Dim __ctrl9 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control268()
        __parser.AddParsedSubObject(__ctrl9)

        Dim __ctrl10 As System.Web.UI.WebControls.Label = Me.__BuildControl__control269()
        __parser.AddParsedSubObject(__ctrl10)

        ' After the credit-tax cell, a fixed literal opens the patient-pay cell, so the columns
        ' from here on never depend on the tax setting.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))

        Dim __ctrl11 As System.Web.UI.WebControls.Label = Me.__BuildControl__control270()
        __parser.AddParsedSubObject(__ctrl11)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))

        Dim __ctrl12 As System.Web.UI.WebControls.Label = Me.__BuildControl__control271()
        __parser.AddParsedSubObject(__ctrl12)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""text-align: right;"">" & vbCrLf & "                                                "))

        Dim __ctrl13 As System.Web.UI.WebControls.Label = Me.__BuildControl__control272()
        __parser.AddParsedSubObject(__ctrl13)

        ' Adds the remaining static markup as a literal read from the page's stored markup block
        ' by offset and length, instead of an inline string.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(268257, 394, True))
    End Sub


    ''' <summary>
    ''' Starts each data row. DataBoundLiteralControl(3, 2) renders static 0, bound 0, static 1,
    ''' bound 1, static 2. For the third row (ItemIndex 2), this gives "&lt;tr
    ''' class='ClsLabPageRow'&gt;&lt;td&gt;&lt;input … id='txtForFocusLab_3' /&gt;", then the text
    ''' "3", then the opening of the left-aligned cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control274() As System.Web.UI.DataBoundLiteralControl

        Dim myDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(3, 2)
        myDataBoundLiteralControl.TemplateControl = Me

        ' The input is 1px wide and borderless, with its text pushed off-screen by text-indent
        ' -9999em, so it can take focus without showing content. The bound row number makes its id
        ' unique within one binding.
        myDataBoundLiteralControl.SetStaticString(0, vbCrLf & "                                <tr class='ClsLabPageRow'>" & vbCrLf & "                                    <td>" & vbCrLf & "                                    <input type=""text"" class=""OrangeviewLab"" style=""cursor: pointer; width: 1px; border: 0px none; text-indent: -9999em;"" id='txtForFocusLab_")
        myDataBoundLiteralControl.SetStaticString(1, "' />" & vbCrLf & "                                        ")
        myDataBoundLiteralControl.SetStaticString(2, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: left;"">" & vbCrLf & "                                        ")
        AddHandler myDataBoundLiteralControl.DataBinding, AddressOf Me.__DataBind__control274

        Return myDataBoundLiteralControl
    End Function

    ''' <summary>
    ''' Both slots get ItemIndex + 1. Because ItemIndex is zero-based, the first row shows 1 and
    ''' gets id txtForFocusLab_1. Numbering restarts each time the Repeater binds.
    ''' </summary>
    Public Sub __DataBind__control274(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(myDataBoundLiteralControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        myDataBoundLiteralControl.SetDataBoundString(0, System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
        myDataBoundLiteralControl.SetDataBoundString(1, System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Row label lbBmNo, filled from the BM_NO column at bind time.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control275() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "lbBmNo"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control275

        ctrl = __ctrl
        Return ctrl
    End Function

    ''' <summary>
    ''' DataItem is a late-bound Object indexed by column name, so the bound source must provide
    ''' BM_NO. Convert.ToString returns an empty string for DBNull, so a missing value shows a blank
    ''' label.
    ''' </summary>
    Public Sub __DataBinding__control275(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ctrl.Text = (System.Convert.ToString(Container.DataItem("BM_NO"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden row input hdLabBmcSlno, which carries the BMC_SLNO value in its value attribute
    ''' rather than as visible text.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control276() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl.TemplateControl = Me

        __ctrl.Attributes("type") = "hidden"


        __ctrl.ID = "hdLabBmcSlno"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control276

        ctrl = __ctrl
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies BMC_SLNO into the hidden field. A DBNull value becomes an empty string.
    ''' </summary>
    Public Sub __DataBinding__control276(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ctrl.Value = (System.Convert.ToString(Container.DataItem("BMC_SLNO"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden row input hdLabBillNo. It carries the same BM_NO value shown by lbBmNo, but as an
    ''' input value rather than label text.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control277() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl.TemplateControl = Me

        __ctrl.Attributes("type") = "hidden"


        __ctrl.ID = "hdLabBillNo"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control277

        ctrl = __ctrl
        Return ctrl
    End Function

    Public Sub __DataBinding__control277(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ctrl.Value = (System.Convert.ToString(Container.DataItem("BM_NO"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Row label lbBmdDate, bound to the BMD_DATE column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control278() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "lbBmdDate"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control278

        ctrl = __ctrl
        Return ctrl
    End Function

    ''' <summary>
    ''' Formats with the current culture. If BMD_DATE holds a DateTime, the text follows that
    ''' culture's general date-and-time pattern, time portion included.
    ''' </summary>
    Public Sub __DataBinding__control278(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ctrl.Text = (System.Convert.ToString(Container.DataItem("BMD_DATE"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Row label lbGroAmnt for the gross amount. It is the only row amount whose decimal places are
    ''' controlled by hiddecimalcount.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control279() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "lbGroAmnt"

        ' Row amount labels carry the CSS class Amnt, which the footer labels do not set.
        __ctrl.Attributes("class") = "Amnt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control279

        ctrl = __ctrl
        Return ctrl
    End Function

    Public Sub __DataBinding__control279(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' hiddecimalcount.Value is a string compared with the number 3, so Visual Basic converts
        ' it to a number first. With 3, a gross of 1250.5 shows "1250.500"; with any other number,
        ' it shows "1250.50". A value that cannot convert throws during binding. IIf builds both
        ' strings before choosing one.
        ctrl.Text = (System.Convert.ToString(IIf(hiddecimalcount.Value = 3, String.Format("{0:f3}", Container.DataItem("Bmn_Groamt")), String.Format("{0:f2}", Container.DataItem("Bmn_Groamt"))), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Row label lbDisAmnt for the discount column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control280() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "lbDisAmnt"

        __ctrl.Attributes("class") = "Amnt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control280

        ctrl = __ctrl
        Return ctrl
    End Function

    Public Sub __DataBinding__control280(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Unlike the gross amount, no fixed decimal format is applied. A Decimal 10.50 prints as
        ' "10.50", but a Double 10.5 prints as "10.5".
        ctrl.Text = (System.Convert.ToString(Container.DataItem("BMN_DISAMT"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Row label lbNetAmnt, bound to BMN_NETAMT.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control281() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "lbNetAmnt"

        __ctrl.Attributes("class") = "Amnt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control281

        ctrl = __ctrl
        Return ctrl
    End Function

    Public Sub __DataBinding__control281(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Plain culture-based conversion, so the digits shown follow the column's own type and
        ' scale.
        ctrl.Text = (System.Convert.ToString(Container.DataItem("BMN_NETAMT"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Row label lbTotCopayment, bound to RPN_TOTCOPAYMENT and aligned under the FootrCoPay total.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control282() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "lbTotCopayment"

        __ctrl.Attributes("class") = "Amnt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control282

        ctrl = __ctrl
        Return ctrl
    End Function

    Public Sub __DataBinding__control282(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' A DBNull co-payment renders as an empty label rather than zero.
        ctrl.Text = (System.Convert.ToString(Container.DataItem("RPN_TOTCOPAYMENT"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Opens the row's first tax cell with the same bind-time style rule as the footer's
    ''' __BuildControl__control266. This keeps the row and footer columns aligned when tax is
    ''' hidden.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control283() As System.Web.UI.DataBoundLiteralControl

        Dim myDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        myDataBoundLiteralControl.TemplateControl = Me

        myDataBoundLiteralControl.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style='")
        myDataBoundLiteralControl.SetStaticString(1, "'>" & vbCrLf & "                                        ")
        AddHandler myDataBoundLiteralControl.DataBinding, AddressOf Me.__DataBind__control283

        Return myDataBoundLiteralControl
    End Function

    ''' <summary>
    ''' "N" in hidTaxenabled hides this row cell; any other value right-aligns it.
    ''' </summary>
    Public Sub __DataBind__control283(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(myDataBoundLiteralControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        myDataBoundLiteralControl.SetDataBoundString(0, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Row label lblTotptpaytax, shown in the first tax cell and bound to the TAXCH column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control284() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "lblTotptpaytax"

        __ctrl.Attributes("class") = "Amnt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control284

        ctrl = __ctrl
        Return ctrl
    End Function

    Public Sub __DataBinding__control284(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' The TAXCH text still renders when the cell is hidden; Display:none only stops the
        ' browser from showing it.
        ctrl.Text = (System.Convert.ToString(Container.DataItem("TAXCH"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Opens the row's second tax cell, which matches the footer cell opened by
    ''' __BuildControl__control268.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control285() As System.Web.UI.DataBoundLiteralControl

        Dim myDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        myDataBoundLiteralControl.TemplateControl = Me

        myDataBoundLiteralControl.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style='")
        myDataBoundLiteralControl.SetStaticString(1, "'>" & vbCrLf & "                                        ")
        AddHandler myDataBoundLiteralControl.DataBinding, AddressOf Me.__DataBind__control285

        Return myDataBoundLiteralControl
    End Function

    ''' <summary>
    ''' Uses the same hidTaxenabled test, so both row tax cells follow one setting.
    ''' </summary>
    Public Sub __DataBind__control285(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myDataBoundLiteralControl As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(myDataBoundLiteralControl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        myDataBoundLiteralControl.SetDataBoundString(0, System.Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "text-align: right;"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Row label lblTotcredittax, bound to the TAXCR column inside the second tax cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control286() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "lblTotcredittax"

        __ctrl.Attributes("class") = "Amnt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control286

        ctrl = __ctrl
        Return ctrl
    End Function

    Public Sub __DataBinding__control286(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Converted without a fixed decimal format, so the text follows the value's own type.
        ctrl.Text = (System.Convert.ToString(Container.DataItem("TAXCR"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Row label lbPtPayable, bound to RPN_PTPAYABLE. It lines up with the always-visible
    ''' FootrPatientPay total.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control287() As System.Web.UI.WebControls.Label
        Dim ctrl As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "lbPtPayable"

        __ctrl.Attributes("class") = "Amnt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control287

        ctrl = __ctrl
        Return ctrl
    End Function

    Public Sub __DataBinding__control287(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' A DBNull payable amount becomes an empty string, so the label renders blank.
        ctrl.Text = (System.Convert.ToString(Container.DataItem("RPN_PTPAYABLE"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub


End Class
End Namespace
