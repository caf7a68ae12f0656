' Builds part of a page's control tree: a scrolling repeater of modified bills inside an update
' panel, a scheme select row, reason inputs, an authority drop-down, two panels of print-option
' rows, and the header and row-opening templates of a room rent table. Each build method creates
' one control, stores it in the page field of the same name when it has one, sets its ID and
' attributes, and adds children with IParserAccessor.AddParsedSubObject in the order they render.
' Template methods are wrapped in CompiledTemplateBuilder delegates and only run when their
' repeater or update panel instantiates the template. DataBinding handlers then fill literal slots
' and hidden values from the current RepeaterItem, so those controls work only when bound inside a
' Repeater.
Imports CylazaFx40.Sysatro.CAS.Core
Imports System.Globalization
Imports System.Web.Script.Serialization
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    ''' <summary>
    ''' Builds one repeater item: the delegate wired as ItemTemplate calls this once per bound row
    ''' with that RepeaterItem as __ctrl. Every literal and hidden input made here is therefore a
    ''' fresh instance owned by that item. Children render in exactly the order they are added,
    ''' alternating data-bound literals and hidden inputs from the numbered helpers.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control76(ByVal __ctrl As Control)
        Dim literal1 As DataBoundLiteralControl = Me.__BuildControl__control77()
        Dim hidden1, hidden2 As HtmlInputHidden
        Dim literal2 As DataBoundLiteralControl
        Dim hidden3 As HtmlInputHidden
        Dim literal3 As DataBoundLiteralControl
        Dim hidden4 As HtmlInputHidden
        Dim literal4 As DataBoundLiteralControl
        Dim hidden5 As HtmlInputHidden
        ' AddParsedSubObject puts each child into __ctrl's Controls collection as if it had been
        ' parsed from markup, so reordering these calls reorders the emitted HTML.
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(literal1)
        hidden1 = Me.__BuildControl__control78()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden2 = Me.__BuildControl__control79()
        parser.AddParsedSubObject(hidden2)
        literal2 = Me.__BuildControl__control80()
        parser.AddParsedSubObject(literal2)
        hidden3 = Me.__BuildControl__control81()
        parser.AddParsedSubObject(hidden3)
        literal3 = Me.__BuildControl__control82()
        parser.AddParsedSubObject(literal3)
        hidden4 = Me.__BuildControl__control83()
        parser.AddParsedSubObject(hidden4)
        literal4 = Me.__BuildControl__control84()
        parser.AddParsedSubObject(literal4)
        hidden5 = Me.__BuildControl__control85()
        parser.AddParsedSubObject(hidden5)
        ' Emits the cell and row end tags, so it has to stay the last child added to the item.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </body>" & vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Footer template: runs once after all items and emits only the table's end tag plus
    ''' whitespace.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control86(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </table>" & vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Stores the new repeater in rptModifiedBills before returning it, so page code can reach it
    ''' to set a data source and bind. The three templates are delegates rather than controls.
    ''' Nothing inside them exists until the repeater binds and instantiates the header, then each
    ''' item, then the footer.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrptModifiedBills() As Repeater
        Dim result As Repeater
        Dim repeater As Repeater = New Repeater()
        rptModifiedBills = repeater
        repeater.TemplateControl = Me
        repeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control75))
        repeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control76))
        repeater.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control86))
        repeater.ID = "rptModifiedBills"
        result = repeater
        Return result
    End Function

    ''' <summary>
    ''' Content of UpdatePanel10. The repeater sits inside a div fixed at 400px high with overflow
    ''' auto, so a long bill list scrolls inside that box instead of stretching the page.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control74(ByVal __ctrl As Control)
        Dim repeater As Repeater
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div style=""margin-top: 10px; min-height: 400px; max-height: 400px; overflow: auto;"">" & vbCrLf & "                        "))
        repeater = Me.__BuildControlrptModifiedBills()
        parser.AddParsedSubObject(repeater)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' Creates UpdatePanel10 with control74 as its content template. Because the bill repeater
    ''' lives in this panel, an asynchronous refresh of the panel re-renders the bill list without
    ''' the rest of the page.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel10() As UpdatePanel
        Dim result As UpdatePanel
        Dim panel As UpdatePanel = New UpdatePanel()
        UpdatePanel10 = panel
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control74))
        panel.ID = "UpdatePanel10"
        result = panel
        Return result
    End Function

    ''' <summary>
    ''' Label cell of the scheme row: fixed text and inline sizing, with no server state of its own.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control88() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: center; width: 30%; height: 20%;")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("Scheme" & vbCrLf & "                    "))
        result = cell
        Return result
    End Function

    ''' <summary>
    ''' cmbscheme is an HtmlSelect built with no options. Any choices it shows must be added at run
    ''' time before render.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlcmbscheme() As HtmlSelect
        Dim result As HtmlSelect
        Dim selectControl As HtmlSelect = New HtmlSelect()
        cmbscheme = selectControl
        selectControl.ID = "cmbscheme"
        CType(selectControl, IAttributeAccessor).SetAttribute("style", "width: 92%")
        result = selectControl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control89() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("td")
        Dim selectControl As HtmlSelect
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        selectControl = Me.__BuildControlcmbscheme()
        parser.AddParsedSubObject(selectControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        result = cell
        Return result
    End Function

    ''' <summary>
    ''' Cells are added label first, select second; Add order is column order in the rendered row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control87(ByVal __ctrl As HtmlTableCellCollection)
        Dim firstCell As HtmlTableCell = Me.__BuildControl__control88()
        __ctrl.Add(firstCell)
        Dim secondCell As HtmlTableCell = Me.__BuildControl__control89()
        __ctrl.Add(secondCell)
    End Sub

    ''' <summary>
    ''' The row gets the server ID "scheme" and a page field, so the label and the select can be
    ''' reached from page code as a single unit.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlscheme() As HtmlTableRow
        Dim result As HtmlTableRow
        Dim row As HtmlTableRow = New HtmlTableRow()
        scheme = row
        row.ID = "scheme"
        Me.__BuildControl__control87(row.Cells)
        result = row
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtreason() As TextBox
        Dim result As TextBox
        Dim textBox As TextBox = New TextBox()
        txtreason = textBox
        ' The skin is applied before the explicit properties below, so CssClass, style and
        ' MaxLength set afterwards override any theme skin values. Moving this call after them
        ' would let the skin win.
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtreason"
        textBox.CssClass = "Mandatory"
        CType(textBox, IAttributeAccessor).SetAttribute("Style", "width: 85%;")
        ' Renders a maxlength attribute of 200 on the single-line input. The limit is applied by
        ' the browser while typing.
        textBox.MaxLength = 200
        result = textBox
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control91() As ListItem
        Dim result As ListItem
        Dim item As ListItem = New ListItem()
        item.Text = "--Select--"
        result = item
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control90(ByVal __ctrl As ListItemCollection)
        Dim item As ListItem = Me.__BuildControl__control91()
        __ctrl.Add(item)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDdlAuthority() As DropDownList
        Dim result As DropDownList
        Dim list As DropDownList = New DropDownList()
        DdlAuthority = list
        ' Same ordering as the text box: the skin first, then the ID, class and width, which take
        ' precedence.
        list.ApplyStyleSheetSkin(Me)
        list.ID = "DdlAuthority"
        ' The classes go out as a raw attribute instead of through CssClass, so both class names
        ' render exactly as written.
        CType(list, IAttributeAccessor).SetAttribute("class", "chooseCombo Mandatory")
        ' 88 percent of the containing element's width.
        Dim listWidth As Unit = New Unit(88.0R, UnitType.Percentage)
        list.Width = listWidth
        ' The placeholder item has Text only. ListItem.Value falls back to Text when no value is
        ' set, so with it selected SelectedValue is "--Select--", not an empty string. A check for
        ' "nothing chosen" has to compare against that text or against SelectedIndex 0.
        Me.__BuildControl__control90(list.Items)
        result = list
        Return result
    End Function

    ''' <summary>
    ''' HtmlTextArea has no MaxLength property, so the 200-character cap is sent as a plain
    ''' maxlength attribute. Rows is 10 but the inline height is 80px, and the CSS height governs
    ''' the displayed size.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtPackreason() As HtmlTextArea
        Dim result As HtmlTextArea
        Dim textArea As HtmlTextArea = New HtmlTextArea()
        txtPackreason = textArea
        textArea.ID = "txtPackreason"
        CType(textArea, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
        CType(textArea, IAttributeAccessor).SetAttribute("placeholder", "")
        textArea.Rows = 10
        CType(textArea, IAttributeAccessor).SetAttribute("maxlength", "200")
        CType(textArea, IAttributeAccessor).SetAttribute("style", "width: 85%; height: 80px;")
        result = textArea
        Return result
    End Function

    ''' <summary>
    ''' Label cell of the summary print row, taking 60% of the table width.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control94() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 60%;")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("Summary Print" & vbCrLf & "                            "))
        result = cell
        Return result
    End Function

    ''' <summary>
    ''' Clickable print cell with a pointer cursor. Its content comes from
    ''' CreateResourceBasedLiteralControl, which reads markup stored in the page's resource block by
    ''' offset and length instead of holding the text inline.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control95() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("td")
        cell.Align = "center"
        cell.VAlign = "middle"
        CType(cell, IAttributeAccessor).SetAttribute("style", "cursor: pointer")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(261273, 543, True))
        result = cell
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control93(ByVal __ctrl As HtmlTableCellCollection)
        Dim firstCell As HtmlTableCell = Me.__BuildControl__control94()
        __ctrl.Add(firstCell)
        Dim secondCell As HtmlTableCell = Me.__BuildControl__control95()
        __ctrl.Add(secondCell)
    End Sub

    ''' <summary>
    ''' trSum is kept in a page field with its own ID, so page code can address this print option
    ''' independently of the other rows in upPrint.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltrSum() As HtmlTableRow
        Dim result As HtmlTableRow
        Dim row As HtmlTableRow = New HtmlTableRow()
        trSum = row
        ' TemplateControl links the row to this page, which is used when resolving relative paths
        ' and resources for the row and its children.
        row.TemplateControl = Me
        row.ID = "trSum"
        Me.__BuildControl__control93(row.Cells)
        result = row
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control97() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("Non Insured Items Detailed Print" & vbCrLf & "                            "))
        result = cell
        Return result
    End Function

    ''' <summary>
    ''' Same pattern as the summary print cell: centered, pointer cursor, content read from the page
    ''' resource.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control98() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("td")
        cell.Align = "center"
        cell.VAlign = "middle"
        CType(cell, IAttributeAccessor).SetAttribute("style", "cursor: pointer")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(261816, 268, True))
        result = cell
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control96(ByVal __ctrl As HtmlTableCellCollection)
        Dim firstCell As HtmlTableCell = Me.__BuildControl__control97()
        __ctrl.Add(firstCell)
        Dim secondCell As HtmlTableCell = Me.__BuildControl__control98()
        __ctrl.Add(secondCell)
    End Sub

    ''' <summary>
    ''' Detailed non-insured print row, reachable through trNIDetail independently of its siblings
    ''' in the same table.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltrNIDetail() As HtmlTableRow
        Dim result As HtmlTableRow
        Dim row As HtmlTableRow = New HtmlTableRow()
        trNIDetail = row
        row.TemplateControl = Me
        row.ID = "trNIDetail"
        Me.__BuildControl__control96(row.Cells)
        result = row
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control100() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("Digital Bill" & vbCrLf & "                            "))
        result = cell
        Return result
    End Function

    ''' <summary>
    ''' Print cell for the digital bill option; its markup is also resource-based.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control101() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("td")
        cell.Align = "center"
        cell.VAlign = "middle"
        CType(cell, IAttributeAccessor).SetAttribute("style", "cursor: pointer")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(262084, 272, True))
        result = cell
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control99(ByVal __ctrl As HtmlTableCellCollection)
        Dim firstCell As HtmlTableCell = Me.__BuildControl__control100()
        __ctrl.Add(firstCell)
        Dim secondCell As HtmlTableCell = Me.__BuildControl__control101()
        __ctrl.Add(secondCell)
    End Sub

    ''' <summary>
    ''' trDigitalBill is the third option row in upPrint, built the same way as the other two.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltrDigitalBill() As HtmlTableRow
        Dim result As HtmlTableRow
        Dim row As HtmlTableRow = New HtmlTableRow()
        trDigitalBill = row
        row.TemplateControl = Me
        row.ID = "trDigitalBill"
        Me.__BuildControl__control99(row.Cells)
        result = row
        Return result
    End Function

    ''' <summary>
    ''' Template for upPrint. It opens a table, then adds the summary, non-insured detail and
    ''' digital bill rows in that order, with a resource-based literal between the first two. The
    ''' closing literal must come last so the end tag follows all three rows.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control92(ByVal __ctrl As Control)
        Dim sumRow, detailRow, digitalRow As HtmlTableRow
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <table style=""width: 100%; margin-top: 10px; height: 100px"">" & vbCrLf & "                        "))
        sumRow = Me.__BuildControltrSum()
        parser.AddParsedSubObject(sumRow)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(262356, 804, True))
        detailRow = Me.__BuildControltrNIDetail()
        parser.AddParsedSubObject(detailRow)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
        digitalRow = Me.__BuildControltrDigitalBill()
        parser.AddParsedSubObject(digitalRow)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </table>" & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' Creates upPrint with control92 as its content; the print-option rows exist only once the
    ''' panel instantiates this template.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlupPrint() As UpdatePanel
        Dim result As UpdatePanel
        Dim panel As UpdatePanel = New UpdatePanel()
        upPrint = panel
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control92))
        panel.ID = "upPrint"
        result = panel
        Return result
    End Function

    ''' <summary>
    ''' Same label text as control97, but built as a separate instance for trTopNIDetail. A control
    ''' can have only one parent, so the two panels cannot share one cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control104() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("td")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("Non Insured Items Detailed Print" & vbCrLf & "                            "))
        result = cell
        Return result
    End Function

    ''' <summary>
    ''' This print cell's markup is inline. divToNoninsured is plain HTML inside a literal, so its
    ''' id renders exactly as written, with no naming-container prefix and no server-side events.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control105() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("td")
        cell.Align = "center"
        cell.VAlign = "middle"
        CType(cell, IAttributeAccessor).SetAttribute("style", "cursor: pointer")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <div id=""divToNoninsured"" class=""mouse-visible divprint"">" & vbCrLf & "                                    <img src=""../img/print.png"" class=""ButtonImg"" />Print" & vbCrLf & "                                </div>" & vbCrLf & "                            "))
        result = cell
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control103(ByVal __ctrl As HtmlTableCellCollection)
        Dim firstCell As HtmlTableCell = Me.__BuildControl__control104()
        __ctrl.Add(firstCell)
        Dim secondCell As HtmlTableCell = Me.__BuildControl__control105()
        __ctrl.Add(secondCell)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltrTopNIDetail() As HtmlTableRow
        Dim result As HtmlTableRow
        Dim row As HtmlTableRow = New HtmlTableRow()
        trTopNIDetail = row
        row.TemplateControl = Me
        row.ID = "trTopNIDetail"
        Me.__BuildControl__control103(row.Cells)
        result = row
        Return result
    End Function

    ''' <summary>
    ''' Content of UpdatePanel6: a resource-based literal first, then trTopNIDetail, then the
    ''' literal that emits the end tag of the table.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control102(ByVal __ctrl As Control)
        Dim row As HtmlTableRow
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(263160, 1093, True))
        row = Me.__BuildControltrTopNIDetail()
        parser.AddParsedSubObject(row)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </table>" & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' Creates UpdatePanel6 with control102 as its content template, so trTopNIDetail can be
    ''' refreshed apart from upPrint.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel6() As UpdatePanel
        Dim result As UpdatePanel
        Dim panel As UpdatePanel = New UpdatePanel()
        UpdatePanel6 = panel
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control102))
        panel.ID = "UpdatePanel6"
        result = panel
        Return result
    End Function

    ''' <summary>
    ''' Absolutely positioned title bar with the fixed text "Room Rent Details"; Div1 lets page code
    ''' reach it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv1() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim div As HtmlGenericControl = New HtmlGenericControl("div")
        Div1 = div
        div.TemplateControl = Me
        div.ID = "Div1"
        CType(div, IAttributeAccessor).SetAttribute("class", "TitleDisplay")
        CType(div, IAttributeAccessor).SetAttribute("style", "position: absolute; width: 98%; margin: 3px; top: 0px; color: black;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        Room Rent Details" & vbCrLf & "                    "))
        result = div
        Return result
    End Function

    ''' <summary>
    ''' Header literal of the room rent table: two static strings and one bound slot, rendered as
    ''' static 0, bound 0, static 1. The static strings split inside the single quotes of the Total
    ''' Tax heading's style attribute, so the bound value becomes that style.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control108() As DataBoundLiteralControl
        Dim result As DataBoundLiteralControl
        Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf &
            "                                <table id=""SearchDetails"" style=""margin-top: 1px; padding: 0px; width: 100% !important;"" border=""0"" class=""CommonTable"" cellspacing=""0"" cellpadding=""0"">" & vbCrLf &
            "                                    <thead>" & vbCrLf &
            "                                        <tr>" & vbCrLf &
            "                                            <th style=""text-align: left; width: 3%;"">Sl#" & vbCrLf &
            "                                            </th>" & vbCrLf &
            "                                            <th style=""text-align: left; width: 5%;"">Bed" & vbCrLf &
            "                                            </th>" & vbCrLf &
            "                                            <th style=""text-align: left; width: 15%;"">RoomType" & vbCrLf &
            "                                            </th>" & vbCrLf &
            "                                            <th style=""text-align: left; width: 10%;"">From Date" & vbCrLf &
            "                                            </th>" & vbCrLf &
            "                                            <th style=""text-align: left; width: 10%;"">End Date" & vbCrLf &
            "                                            </th>" & vbCrLf &
            "                                            <th style=""text-align: left; width: 7%;"">Occupied By" & vbCrLf &
            "                                            </th>" & vbCrLf &
            "                                            <th style=""width: 10%; text-align: right;"">Room Rent" & vbCrLf &
            "                                            </th>" & vbCrLf &
            "                                            <th style=""width: 10%; text-align: right;"">Days/Hr." & vbCrLf &
            "                                            </th>" & vbCrLf &
            "                                            <th style=""width: 10%; text-align: right;"">Total Rent" & vbCrLf &
            "                                            </th>" & vbCrLf &
            "                                            <th style=""width: 10%; text-align: right;"">Discount" & vbCrLf &
            "                                            </th>" & vbCrLf &
            "                                            <th style='")
        literal.SetStaticString(1, "'>Total Tax" & vbCrLf &
            "                                            </th>" & vbCrLf &
            "                                        </tr>" & vbCrLf &
            "                                    </thead>" & vbCrLf &
            "                            ")
        ' The bound slot stays empty until DataBinding raises this handler, which happens when the
        ' repeater instantiates the header.
        AddHandler literal.DataBinding, AddressOf Me.__DataBind__control108
        result = literal
        Return result
    End Function

    ''' <summary>
    ''' If hidTaxenabled.Value is exactly "N", the Total Tax heading gets style Display:none. Any
    ''' other value, for example "Y", gives it the 10% right-aligned style used by the other numeric
    ''' columns. The hidden field is read at bind time, so it must hold its final value before the
    ''' repeater is bound. The cast throws InvalidCastException if the literal is bound outside a
    ''' RepeaterItem.
    ''' </summary>
    Public Sub __DataBind__control108(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(IIf(hidTaxenabled.Value = "N", "Display:none", "width: 10%;text-align: right;"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Header template builder: its single child is the header literal.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control107(ByVal __ctrl As Control)
        Dim literal As DataBoundLiteralControl = Me.__BuildControl__control108()
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(literal)
    End Sub

    ''' <summary>
    ''' Opens each room rent row using five static strings and four bound slots, rendered s0 b0 s1
    ''' b1 s2 b2 s3 b3 s4. The static strings break exactly where values go: inside the data-slno
    ''' attribute, then inside three successive cells.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control110() As DataBoundLiteralControl
        Dim result As DataBoundLiteralControl
        Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(5, 4)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf &
            "                                <body>" & vbCrLf &
            "                                     <tr data-slno=""")
        literal.SetStaticString(1, """>" & vbCrLf &
            "                                        <td style=""text-align: left; width: 3%;"">" & vbCrLf &
            "                                            ")
        literal.SetStaticString(2, vbCrLf &
            "                                        </td>" & vbCrLf &
            "                                        <td style=""text-align: left; width: 5%;"">" & vbCrLf &
            "                                            ")
        literal.SetStaticString(3, vbCrLf &
            "                                        </td>" & vbCrLf &
            "                                        <td style=""text-align: left; width: 15%;"">" & vbCrLf &
            "                                            ")
        literal.SetStaticString(4, vbCrLf & "                                            ")
        AddHandler literal.DataBinding, AddressOf Me.__DataBind__control110
        result = literal
        Return result
    End Function

    ''' <summary>
    ''' Trace for the third row: ItemIndex is 2, so data-slno="2", the serial cell shows 3, and the
    ''' next two cells show that row's BDC_NO and rtc_desc. DataItem is typed Object, so the column
    ''' lookup is late-bound and the bound item must accept a string column name, as a DataRowView
    ''' does. A DBNull value converts to an empty string and renders nothing.
    ''' </summary>
    Public Sub __DataBind__control110(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(container.ItemIndex, CultureInfo.CurrentCulture))
        target.SetDataBoundString(1, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
        target.SetDataBoundString(2, Convert.ToString(container.DataItem("BDC_NO"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(3, Convert.ToString(container.DataItem("rtc_desc"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden input carrying the row's RM_SLNO. The ID hidrmslno repeats in every item, but
    ''' RepeaterItem is a naming container, so rendered ids stay unique and
    ''' item.FindControl("hidrmslno") returns that row's input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control111() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidrmslno"
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control111
        result = hidden
        Return result
    End Function

    Public Sub __DataBinding__control111(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Set during binding. The value posts back with the form, so it can be read per item on a
        ' later postback.
        target.Value = Convert.ToString(container.DataItem("RM_SLNO"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Same per-row hidden pattern as hidrmslno, carrying RT_CODE under the ID hfRtCode.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control112() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hfRtCode"
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control112
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' As with the other row handlers, this assumes the input sits directly in a RepeaterItem whose
    ''' DataItem has an RT_CODE column.
    ''' </summary>
    Public Sub __DataBinding__control112(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("RT_CODE"), CultureInfo.CurrentCulture)
    End Sub

End Class
End Namespace
