' Builds the server control tree for one part of the discharge billing page: a top-up table of
' label and value rows, several check boxes, date and photo fields, hidden inputs and a strip of
' read-only text inputs styled as buttons. Each builder method creates one control, assigns it to
' the page field of the same name where there is one so page code can reach it, sets its ID and
' attributes, and returns it. Container builders call their child builders and attach the results
' through IParserAccessor.AddParsedSubObject or by adding to a Rows or Cells collection, so the
' order of those calls is the order of the rendered HTML. A control built with Visible = False is
' left out of the response entirely until server code turns it on, while a control hidden with CSS
' display: none is still sent to the browser.
Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    ''' <summary>
    ''' Makes the first row of the top-up table, stretched to full width by an inline style. The
    ''' row's Cells collection is handed to __BuildControl__control13 so that method can add cells
    ''' straight into this row before it is returned.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As HtmlTableRow
        Dim built As HtmlTableRow
        Dim row As New HtmlTableRow()
        CType(row, IAttributeAccessor).SetAttribute("style", "width: 100%;")
        __BuildControl__control13(row.Cells)
        built = row
        Return built
    End Function

    ''' <summary>
    ''' Label cell for the Co-Payment row. The caption and its trailing whitespace go in as a single
    ''' LiteralControl, so the cell holds plain text and no addressable server child. Its 23% width
    ''' pairs with the 70% value cell beside it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As HtmlTableCell
        Dim built As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 23%")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("Co-Payment" & vbCrLf & "                                                                    "))
        built = cell
        Return built
    End Function

    ''' <summary>
    ''' Creates the read-only value box of the Co-Payment row. The field is assigned before any
    ''' property is set, so page code reading txtcopayamttopup sees this same instance. The readonly
    ''' attribute blocks typing in the browser, but a readonly input is still submitted with the
    ''' form, so a value placed here by script or server code comes back on postback.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtcopayamttopup() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        txtcopayamttopup = input
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "txtcopayamttopup"
        CType(input, IAttributeAccessor).SetAttribute("style", "width: 30%; text-align: right;")
        CType(input, IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' Value cell for the Co-Payment row. The children are whitespace, input, whitespace, and
    ''' AddParsedSubObject appends in call order, so moving the builder call moves the input within
    ''' the cell's HTML.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As HtmlTableCell
        Dim built As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 70%")
        Dim child As HtmlInputText
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                        "))
        child = __BuildControltxtcopayamttopup()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        built = cell
        Return built
    End Function

    ''' <summary>
    ''' Fills a row's Cells collection with the label cell first and the value cell second. Swapping
    ''' the two Add calls would put the value on the left.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control16(ByVal __ctrl As HtmlTableCellCollection)
        Dim firstCell As HtmlTableCell = __BuildControl__control17()
        __ctrl.Add(firstCell)
        Dim secondCell As HtmlTableCell = __BuildControl__control18()
        __ctrl.Add(secondCell)
    End Sub

    ''' <summary>
    ''' Wraps the Co-Payment cells in a row. Unlike the first row from __BuildControl__control12,
    ''' this row carries no width style of its own.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As HtmlTableRow
        Dim built As HtmlTableRow
        Dim row As New HtmlTableRow()
        __BuildControl__control16(row.Cells)
        built = row
        Return built
    End Function

    ''' <summary>
    ''' Label cell for the Customer row, built the same way as the Co-Payment label cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control21() As HtmlTableCell
        Dim built As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 23%;")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("Customer" & vbCrLf & "                                                                    "))
        built = cell
        Return built
    End Function

    ''' <summary>
    ''' Builds an HTML label element for the customer value. It has no for attribute, so it is tied
    ''' to no input. Its only content is whitespace, so it renders blank until server code fills it
    ''' through lblcustomertopup.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblcustomertopup() As HtmlGenericControl
        Dim built As HtmlGenericControl
        Dim label As New HtmlGenericControl("label")
        lblcustomertopup = label
        label.ID = "lblcustomertopup"
        CType(label, IAttributeAccessor).SetAttribute("style", "")
        Dim parser As IParserAccessor = label
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                        "))
        built = label
        Return built
    End Function

    ''' <summary>
    ''' Value cell for the Customer row, holding the label between two whitespace literals in that
    ''' order.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control22() As HtmlTableCell
        Dim built As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 70%")
        Dim child As HtmlGenericControl
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                        "))
        child = __BuildControllblcustomertopup()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        built = cell
        Return built
    End Function

    ''' <summary>
    ''' Applies the same label-then-value ordering used for Co-Payment to the Customer cells.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control20(ByVal __ctrl As HtmlTableCellCollection)
        Dim firstCell As HtmlTableCell = __BuildControl__control21()
        __ctrl.Add(firstCell)
        Dim secondCell As HtmlTableCell = __BuildControl__control22()
        __ctrl.Add(secondCell)
    End Sub

    ''' <summary>
    ''' Row for the Customer cells, added third by __BuildControl__control11.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control19() As HtmlTableRow
        Dim built As HtmlTableRow
        Dim row As New HtmlTableRow()
        __BuildControl__control20(row.Cells)
        built = row
        Return built
    End Function

    ''' <summary>
    ''' Label cell for the Credit Amount row, matching the other two label cells in width.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control25() As HtmlTableCell
        Dim built As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 23%;")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("Credit Amount" & vbCrLf & "                                                                    "))
        built = cell
        Return built
    End Function

    ''' <summary>
    ''' Read-only value box of the Credit Amount row, set up like the Co-Payment box with the same
    ''' classes, autocomplete off and readonly. Its style string has no trailing semicolon, which
    ''' browsers parse the same way.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtcredittopup() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        txtcredittopup = input
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "txtcredittopup"
        CType(input, IAttributeAccessor).SetAttribute("style", "width: 30%; text-align: right")
        CType(input, IAttributeAccessor).SetAttribute("class", "txtreadonly deciml")
        CType(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' Value cell for the Credit Amount row, with the input between two whitespace literals.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control26() As HtmlTableCell
        Dim built As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 70%")
        Dim child As HtmlInputText
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                        "))
        child = __BuildControltxtcredittopup()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        built = cell
        Return built
    End Function

    ''' <summary>
    ''' Label cell first, value cell second, as in the other two rows.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control24(ByVal __ctrl As HtmlTableCellCollection)
        Dim firstCell As HtmlTableCell = __BuildControl__control25()
        __ctrl.Add(firstCell)
        Dim secondCell As HtmlTableCell = __BuildControl__control26()
        __ctrl.Add(secondCell)
    End Sub

    ''' <summary>
    ''' Row for the Credit Amount cells, added last.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control23() As HtmlTableRow
        Dim built As HtmlTableRow
        Dim row As New HtmlTableRow()
        __BuildControl__control24(row.Cells)
        built = row
        Return built
    End Function

    ''' <summary>
    ''' Adds the table's rows in display order: the row from __BuildControl__control12, then
    ''' Co-Payment, Customer and Credit Amount. HtmlTable renders its Rows collection in insertion
    ''' order, so this sequence is the top-to-bottom order on screen.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control11(ByVal __ctrl As HtmlTableRowCollection)
        Dim headerRow As HtmlTableRow = __BuildControl__control12()
        __ctrl.Add(headerRow)
        Dim copayRow As HtmlTableRow = __BuildControl__control15()
        __ctrl.Add(copayRow)
        Dim customerRow As HtmlTableRow = __BuildControl__control19()
        __ctrl.Add(customerRow)
        Dim creditRow As HtmlTableRow = __BuildControl__control23()
        __ctrl.Add(creditRow)
    End Sub

    ''' <summary>
    ''' Builds the top-up table. Because Visible starts False, neither the table nor any row, cell
    ''' or input inside it is written to the HTML on a normal request. Browser script cannot find
    ''' txtcopayamttopup or the other inner controls until server code sets tbTopup.Visible to True,
    ''' though all of them exist and can be set on the server meanwhile.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltbTopup() As HtmlTable
        Dim built As HtmlTable
        Dim table As New HtmlTable()
        tbTopup = table
        table.TemplateControl = Me
        table.ID = "tbTopup"
        CType(table, IAttributeAccessor).SetAttribute("style", "width: 100%;")
        table.Visible = False
        __BuildControl__control11(table.Rows)
        built = table
        Return built
    End Function

    ''' <summary>
    ''' Builds a web-forms CheckBox. ApplyStyleSheetSkin runs before the explicit properties, so
    ''' values set afterwards override anything a stylesheet-theme skin supplies. AutoPostBack makes
    ''' each tick or untick submit the form at once, so a server CheckedChanged handler can react.
    ''' It starts hidden, so it neither renders nor posts back until made visible.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlchkKeepAdvance() As CheckBox
        Dim built As CheckBox
        Dim check As New CheckBox()
        chkKeepAdvance = check
        check.TemplateControl = Me
        check.ApplyStyleSheetSkin(Me)
        check.ID = "chkKeepAdvance"
        check.Enabled = True
        check.AutoPostBack = True
        check.Visible = False
        built = check
        Return built
    End Function

    ''' <summary>
    ''' Set up like chkKeepAdvance except for AutoPostBack, which stays at its default of False.
    ''' Toggling it does not submit the page, and its state reaches the server only with the next
    ''' postback caused by some other control.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlchkAllAdvance() As CheckBox
        Dim built As CheckBox
        Dim check As New CheckBox()
        chkAllAdvance = check
        check.TemplateControl = Me
        check.ApplyStyleSheetSkin(Me)
        check.ID = "chkAllAdvance"
        check.Enabled = True
        check.Visible = False
        built = check
        Return built
    End Function

    ''' <summary>
    ''' Clickable caption for chkSendApproval. The for attribute is a fixed string, so clicking the
    ''' text toggles the box only while that check box is rendered with the client id
    ''' chkSendApproval. The label and the box are both built hidden, so server code has to make
    ''' both visible for the pair to work.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblSendApproval() As HtmlGenericControl
        Dim built As HtmlGenericControl
        Dim label As New HtmlGenericControl("label")
        lblSendApproval = label
        label.TemplateControl = Me
        CType(label, IAttributeAccessor).SetAttribute("for", "chkSendApproval")
        CType(label, IAttributeAccessor).SetAttribute("style", "cursor: pointer;")
        label.Visible = False
        label.ID = "lblSendApproval"
        Dim parser As IParserAccessor = label
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    Send for approval"))
        built = label
        Return built
    End Function

    ''' <summary>
    ''' Plain HTML check box that starts ticked. A browser sends nothing for an unticked check box,
    ''' so on postback the server sees it as unchecked when no value arrives for it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlchkSendApproval() As HtmlInputCheckBox
        Dim built As HtmlInputCheckBox
        Dim check As New HtmlInputCheckBox()
        chkSendApproval = check
        check.TemplateControl = Me
        CType(check, IAttributeAccessor).SetAttribute("type", "checkbox")
        check.Name = "chkSendApproval"
        check.ID = "chkSendApproval"
        CType(check, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;")
        check.Checked = True
        check.Visible = False
        built = check
        Return built
    End Function

    ''' <summary>
    ''' Photo element floated to the right, starting with a relative path to a default image.
    ''' TemplateControl is set to the page first, which gives the path a base for resolution when
    ''' the src is rendered. Server code can swap Src for another image through imgPhoto.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlimgPhoto() As HtmlImage
        Dim built As HtmlImage
        Dim image As New HtmlImage()
        imgPhoto = image
        image.TemplateControl = Me
        image.ID = "imgPhoto"
        CType(image, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
        image.Src = "../img/nophoto.png"
        CType(image, IAttributeAccessor).SetAttribute("style", "padding: 4px; border-color: rgb(168, 168, 168); height: 75px; float: right; margin: 5px 5px;")
        built = image
        Return built
    End Function

    ''' <summary>
    ''' Read-only, borderless date display on an orange band. It is a text input rather than a
    ''' label, so its Value is sent back with the form and survives postbacks.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtdate() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        txtdate = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "txtdate"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(input, IAttributeAccessor).SetAttribute("style", "border: none; margin-top: 4px; font-weight: bold; font-size: 14px; text-align: center; margin-left: 10px; background-color: Orange; color: Black; height: 20px; width: 100%;")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' Same read-only banner layout as txtdate; only the background and text colours differ.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtadmdate() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        txtadmdate = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "txtadmdate"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(input, IAttributeAccessor).SetAttribute("style", "border: none; margin-top: 4px; font-weight: bold; font-size: 14px; text-align: center; margin-left: 10px; background: rgb(169, 16, 16); height: 20px; color: White; width: 100%;")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' Hidden form field with no initial value. It shows nothing, but its Value is submitted on
    ''' every postback, so it can carry a value between browser script and the server.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidAdmit() As HtmlInputHidden
        Dim built As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidAdmit = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidAdmit"
        built = hidden
        Return built
    End Function

    ''' <summary>
    ''' Third date banner, in blue with white text. Its margin-left comes last in the style string,
    ''' which has no effect on layout.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtdisdate() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        txtdisdate = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "txtdisdate"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(input, IAttributeAccessor).SetAttribute("style", "border: none; margin-top: 4px; font-weight: bold; font-size: 14px; text-align: center; background: rgba(9, 121, 179, 0.97); color: White; height: 20px; width: 100%; margin-left: 10px;")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' Second hidden form field, built exactly like hidAdmit apart from its ID and field.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidDischarge() As HtmlInputHidden
        Dim built As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidDischarge = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidDischarge"
        built = hidden
        Return built
    End Function

    ''' <summary>
    ''' Red Cancelled caption. Unlike the controls built with Visible = False, this one is always
    ''' rendered and hidden only by display: none. Browser script can reveal it without a round
    ''' trip, and server code must change the style, not Visible, to show it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblcancel() As HtmlGenericControl
        Dim built As HtmlGenericControl
        Dim label As New HtmlGenericControl("label")
        lblcancel = label
        label.TemplateControl = Me
        label.ID = "lblcancel"
        CType(label, IAttributeAccessor).SetAttribute("style", "font-size: 18px; display: none; font-weight: bold; color: Red; margin-right: 25px;")
        Dim parser As IParserAccessor = label
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Cancelled"))
        built = label
        Return built
    End Function

    ''' <summary>
    ''' First of a run of read-only text inputs given the NewButton btnStyle classes so they look
    ''' like buttons; Value holds the caption and title the tooltip. They are text inputs with no
    ''' server event, so clicking one does not submit the form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlrrbtn() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        rrbtn = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "rrbtn"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        input.Value = "Room Rent"
        CType(input, IAttributeAccessor).SetAttribute("class", "NewButton btnStyle")
        CType(input, IAttributeAccessor).SetAttribute("title", "Room Rent")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' Service caption, set up the same way as the Room Rent input.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlserbtn() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        serbtn = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "serbtn"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        input.Value = "Service"
        CType(input, IAttributeAccessor).SetAttribute("class", "NewButton btnStyle")
        CType(input, IAttributeAccessor).SetAttribute("title", "Service")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' Visit caption, same pattern.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlvisbtn() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        visbtn = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "visbtn"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        input.Value = "Visit"
        CType(input, IAttributeAccessor).SetAttribute("class", "NewButton btnStyle")
        CType(input, IAttributeAccessor).SetAttribute("title", "Visit")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' Surgery caption, same pattern.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlsurbtn() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        surbtn = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "surbtn"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        input.Value = "Surgery"
        CType(input, IAttributeAccessor).SetAttribute("class", "NewButton btnStyle")
        CType(input, IAttributeAccessor).SetAttribute("title", "Surgery")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' Advance caption, same pattern.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControladvbtn() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        advbtn = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "advbtn"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        input.Value = "Advance"
        CType(input, IAttributeAccessor).SetAttribute("class", "NewButton btnStyle")
        CType(input, IAttributeAccessor).SetAttribute("title", "Advance")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' From here on title is set before class. Attribute order does not change how the control
    ''' behaves.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlphybtn() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        phybtn = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "phybtn"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        input.Value = "Pharmacy Bills"
        CType(input, IAttributeAccessor).SetAttribute("title", "Pharmacy Bills")
        CType(input, IAttributeAccessor).SetAttribute("class", "NewButton btnStyle")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' Procedure Bills caption, same pattern.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlprcbtn() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        prcbtn = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "prcbtn"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        input.Value = "Procedure Bills"
        CType(input, IAttributeAccessor).SetAttribute("title", "Procedure Bills")
        CType(input, IAttributeAccessor).SetAttribute("class", "NewButton btnStyle")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' The tooltip reads Allocation Details while the caption is shorter, so caption and title need
    ''' not match.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlallocBtn() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        allocBtn = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "allocBtn"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        input.Value = "Allocation"
        CType(input, IAttributeAccessor).SetAttribute("title", "Allocation Details")
        CType(input, IAttributeAccessor).SetAttribute("class", "NewButton btnStyle")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' Package Billing caption, same pattern.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnPackBilling() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        btnPackBilling = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "btnPackBilling"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        input.Value = "Package Billing"
        CType(input, IAttributeAccessor).SetAttribute("title", "Package Billing")
        CType(input, IAttributeAccessor).SetAttribute("class", "NewButton btnStyle")
        built = input
        Return built
    End Function

    ''' <summary>
    ''' The only button-styled input built with Visible = False. It is not rendered until server
    ''' code enables it through chgbtn.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlchgbtn() As HtmlInputText
        Dim built As HtmlInputText
        Dim input As New HtmlInputText()
        chgbtn = input
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "chgbtn"
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        input.Value = "Change Category"
        CType(input, IAttributeAccessor).SetAttribute("title", "Change Category Name in Print")
        CType(input, IAttributeAccessor).SetAttribute("class", "NewButton btnStyle")
        input.Visible = False
        built = input
        Return built
    End Function

    ''' <summary>
    ''' Check box for the category-wise total. Unlike most controls here it gets no TemplateControl,
    ''' and its caption is literal HTML in the enclosing div rather than a server control.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlchkCategoryTotal() As HtmlInputCheckBox
        Dim built As HtmlInputCheckBox
        Dim check As New HtmlInputCheckBox()
        chkCategoryTotal = check
        CType(check, IAttributeAccessor).SetAttribute("type", "checkbox")
        check.ID = "chkCategoryTotal"
        CType(check, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;")
        built = check
        Return built
    End Function

    ''' <summary>
    ''' Inline-block wrapper holding chkCategoryTotal and its caption. The caption is a raw label
    ''' tag inside a LiteralControl whose for points at chkCategoryTotal. Renaming the check box's
    ''' ID means editing that string too, or clicking the caption will stop toggling the box.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivCatwiseTotal() As HtmlGenericControl
        Dim built As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divCatwiseTotal = div
        div.TemplateControl = Me
        div.ID = "divCatwiseTotal"
        CType(div, IAttributeAccessor).SetAttribute("style", "display: inline-block;")
        Dim child As HtmlInputCheckBox
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        child = __BuildControlchkCategoryTotal()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <label for=""chkCategoryTotal"" style=""cursor: pointer;"">" & vbCrLf & "                                            Category wise total</label>" & vbCrLf & "                                    "))
        built = div
        Return built
    End Function
End Class
End Namespace
