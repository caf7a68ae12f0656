' Builds three regions of the discharge billing page as server controls: an allocation repeater
' inside a partial-refresh panel, an employee search bar inside a second panel, and a floating box
' of read-only dependant fields inside a third. Each builder creates one control and stores it in
' the page field of the same name, so page code can reach it. It then sets the control's ID and
' attributes and returns it to a parent builder, which adds it in markup order. The Repeater and
' UpdatePanel contents are not built at once. Their builders register delegates, and the repeater
' or panel calls those delegates later, when it instantiates its template.
Option Strict On
Option Explicit On

Namespace ASP
Partial Public Class ip_dischargebilling_aspx
    Inherits Global.IP_DischargeBilling

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrptAllocation() As Global.System.Web.UI.WebControls.Repeater
        Dim result As Global.System.Web.UI.WebControls.Repeater
        Dim built As Global.System.Web.UI.WebControls.Repeater = New Global.System.Web.UI.WebControls.Repeater()
        ' This field is the page's handle for binding the repeater. Code that calls DataBind on
        ' rptAllocation reaches this instance.
        rptAllocation = built
        built.TemplateControl = Me
        ' Each CompiledTemplateBuilder only wraps a delegate. Nothing inside the header, item or
        ' footer exists until the repeater instantiates that template.
        built.HeaderTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control363))
        built.ItemTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control364))
        built.FooterTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control366))
        ' The repeater is a naming container, so this ID becomes part of the client IDs of every
        ' control created inside its items.
        built.ID = "rptAllocation"
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub BuildAllocationPanelContent(ByVal container As Global.System.Web.UI.Control)
        Dim allocation As Global.System.Web.UI.WebControls.Repeater
        Dim parser As Global.System.Web.UI.IParserAccessor = container
        ' The whitespace literals reproduce the indentation of the page markup around the
        ' repeater. They change only the emitted HTML text, not the control tree's behavior.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                    "))
        allocation = __BuildControlrptAllocation()
        parser.AddParsedSubObject(allocation)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                "))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel9() As Global.System.Web.UI.UpdatePanel
        Dim result As Global.System.Web.UI.UpdatePanel
        Dim built As Global.System.Web.UI.UpdatePanel = New Global.System.Web.UI.UpdatePanel()
        UpdatePanel9 = built
        ' The panel keeps this delegate and invokes it when it creates its content. Pointing it at
        ' another method changes everything this panel renders.
        built.ContentTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf BuildAllocationPanelContent))
        built.ID = "UpdatePanel9"
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtEmpcode() As Global.System.Web.UI.WebControls.TextBox
        Dim result As Global.System.Web.UI.WebControls.TextBox
        Dim built As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        ' The field is set before any property, so page code holding txtEmpcode refers to this
        ' exact instance.
        txtEmpcode = built
        built.TemplateControl = Me
        ' Any stylesheet-theme skin is applied first, so the explicit style, text and length set
        ' below override the skin's values.
        built.ApplyStyleSheetSkin(Me)
        built.ID = "txtEmpcode"
        ' The width is given as a raw inline style in percent, so it scales with the width of the
        ' containing element.
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "margin-left: 0%; width: 7%")
        built.Text = ""
        ' MaxLength renders as a maxlength attribute that the browser enforces while typing. A
        ' posted value is not truncated on the server, so server code reading Text cannot rely on
        ' a 10-character limit.
        built.MaxLength = 10
        ' Each keypress calls the client function ValidAlphabet. When a keypress handler returns
        ' false, the browser cancels the key, so which characters reach this box depends on that
        ' function's result.
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event)")
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtEmpname() As Global.System.Web.UI.WebControls.TextBox
        Dim result As Global.System.Web.UI.WebControls.TextBox
        Dim built As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        txtEmpname = built
        built.TemplateControl = Me
        built.ApplyStyleSheetSkin(Me)
        built.ID = "txtEmpname"
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "margin-left: 0%; width: 40%")
        built.Text = ""
        ' The name box accepts up to 60 characters in the browser and, unlike the code box, has no
        ' keypress handler.
        built.MaxLength = 60
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildSearchAnywhereItem() As Global.System.Web.UI.WebControls.ListItem
        Dim result As Global.System.Web.UI.WebControls.ListItem
        Dim built As Global.System.Web.UI.WebControls.ListItem = New Global.System.Web.UI.WebControls.ListItem()
        built.Text = "Anywhere"
        ' Code reading the dropdown's SelectedValue gets these single letters (A, E, X or S), not
        ' the display text.
        built.Value = "A"
        ' Only this item is marked selected, so Anywhere is the default on first render. After a
        ' postback, the posted selection replaces it.
        built.Selected = True
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildSearchEndItem() As Global.System.Web.UI.WebControls.ListItem
        Dim result As Global.System.Web.UI.WebControls.ListItem
        Dim built As Global.System.Web.UI.WebControls.ListItem = New Global.System.Web.UI.WebControls.ListItem()
        built.Text = "End"
        built.Value = "E"
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildSearchExactItem() As Global.System.Web.UI.WebControls.ListItem
        Dim result As Global.System.Web.UI.WebControls.ListItem
        Dim built As Global.System.Web.UI.WebControls.ListItem = New Global.System.Web.UI.WebControls.ListItem()
        built.Text = "Exact"
        built.Value = "X"
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildSearchStartItem() As Global.System.Web.UI.WebControls.ListItem
        Dim result As Global.System.Web.UI.WebControls.ListItem
        Dim built As Global.System.Web.UI.WebControls.ListItem = New Global.System.Web.UI.WebControls.ListItem()
        built.Text = "Start"
        built.Value = "S"
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub BuildSearchTypeItems(ByVal items As Global.System.Web.UI.WebControls.ListItemCollection)
        Dim anywhereItem As Global.System.Web.UI.WebControls.ListItem = BuildSearchAnywhereItem()
        items.Add(anywhereItem)
        Dim endItem As Global.System.Web.UI.WebControls.ListItem = BuildSearchEndItem()
        items.Add(endItem)
        Dim exactItem As Global.System.Web.UI.WebControls.ListItem = BuildSearchExactItem()
        items.Add(exactItem)
        Dim startItem As Global.System.Web.UI.WebControls.ListItem = BuildSearchStartItem()
        items.Add(startItem)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlddlSearchType() As Global.System.Web.UI.WebControls.DropDownList
        Dim result As Global.System.Web.UI.WebControls.DropDownList
        Dim built As Global.System.Web.UI.WebControls.DropDownList = New Global.System.Web.UI.WebControls.DropDownList()
        ddlSearchType = built
        built.TemplateControl = Me
        built.ApplyStyleSheetSkin(Me)
        built.ID = "ddlSearchType"
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "margin-left: 0%; width: 10%")
        ' The items are filled while the control is built, so they already exist when view state
        ' and post data load. The posted value can then be matched to one of them.
        BuildSearchTypeItems(built.Items)
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnShowEmployee() As Global.System.Web.UI.HtmlControls.HtmlInputButton
        Dim result As Global.System.Web.UI.HtmlControls.HtmlInputButton
        Dim built As Global.System.Web.UI.HtmlControls.HtmlInputButton = New Global.System.Web.UI.HtmlControls.HtmlInputButton()
        btnShowEmployee = built
        built.TemplateControl = Me
        ' With type button, the browser does not submit the form on click. No ServerClick handler
        ' is attached in this builder, so clicking causes no postback by itself.
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton search")
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin: 1%; width: 9%;")
        built.ID = "btnShowEmployee"
        ' Value is the caption the user sees on the button.
        built.Value = "Show"
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub BuildEmployeeSearchContent(ByVal container As Global.System.Web.UI.Control)
        Dim codeBox, nameBox As Global.System.Web.UI.WebControls.TextBox
        Dim searchType As Global.System.Web.UI.WebControls.DropDownList
        Dim showButton As Global.System.Web.UI.HtmlControls.HtmlInputButton
        Dim parser As Global.System.Web.UI.IParserAccessor = container
        ' CreateResourceBasedLiteralControl reads this markup from the page's resource data. The
        ' final argument marks the text as ASCII-only.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(273130, 336, True))
        codeBox = __BuildControltxtEmpcode()
        parser.AddParsedSubObject(codeBox)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                            <label style=""margin-left: 2%;"">" & vbCrLf & "                                Employee Name</label>" & vbCrLf & "                            "))
        nameBox = __BuildControltxtEmpname()
        parser.AddParsedSubObject(nameBox)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                            <label style=""margin-left: 2%; text-align: right"">" & vbCrLf & "                                Search With</label>" & vbCrLf & "                            "))
        searchType = __BuildControlddlSearchType()
        parser.AddParsedSubObject(searchType)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                            "))
        showButton = __BuildControlbtnShowEmployee()
        parser.AddParsedSubObject(showButton)
        ' This second resource literal closes the layout opened around the search controls and
        ' follows the Show button.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(273466, 410, True))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatepanelMaster1() As Global.System.Web.UI.UpdatePanel
        Dim result As Global.System.Web.UI.UpdatePanel
        Dim built As Global.System.Web.UI.UpdatePanel = New Global.System.Web.UI.UpdatePanel()
        UpdatepanelMaster1 = built
        ' Controls inside this panel post back asynchronously. With UpdateMode left at its default
        ' of Always, this panel is also re-rendered on every asynchronous postback of the page,
        ' not only on its own.
        built.ContentTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf BuildEmployeeSearchContent))
        built.ID = "UpdatepanelMaster1"
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblEDTitle() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim result As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Passing "label" to HtmlGenericControl makes it render a label element. The visible text
        ' is added as a child literal, not through InnerText.
        Dim built As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        lblEDTitle = built
        built.ID = "lblEDTitle"
        ' The title attribute shows the same text as a browser tooltip.
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("title", "Employee Dependant Details")
        Dim parser As Global.System.Web.UI.IParserAccessor = built
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("Employee Dependant Details"))
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivEDTitle() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim result As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' The title bar is built before it is added to divEmpDepMain, and it is stored in
        ' divEDTitle so page code can change it.
        Dim built As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divEDTitle = built
        built.ID = "divEDTitle"
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("class", "TitleDisplay")
        ' Absolute positioning at top 0 pins this bar to the top edge of the dependant box. The
        ' box reserves that space with its 42px top padding.
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "position: absolute; width: 96%; top: 0px;")
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("title", "Room Rent Details")
        Dim titleLabel As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim parser As Global.System.Web.UI.IParserAccessor = built
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbTab & vbTab & "                                "))
        titleLabel = __BuildControllblEDTitle()
        parser.AddParsedSubObject(titleLabel)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbTab & "                                "))
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildRelationLabelCell() As Global.System.Web.UI.HtmlControls.HtmlTableCell
        Dim result As Global.System.Web.UI.HtmlControls.HtmlTableCell
        Dim built As Global.System.Web.UI.HtmlControls.HtmlTableCell = New Global.System.Web.UI.HtmlControls.HtmlTableCell("td")
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:20%;text-align:left")
        Dim parser As Global.System.Web.UI.IParserAccessor = built
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("Relation" & vbCrLf & vbTab & vbTab & vbTab & "                                "))
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtEDRelation() As Global.System.Web.UI.WebControls.TextBox
        Dim result As Global.System.Web.UI.WebControls.TextBox
        Dim built As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        txtEDRelation = built
        ' The relation box gets the theme skin like the other dependant boxes, and its width is
        ' 85% of its 50% cell.
        built.ApplyStyleSheetSkin(Me)
        built.ID = "txtEDRelation"
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 85%;")
        ' With Enabled False, the box renders disabled. Browsers do not post disabled inputs, so
        ' its text comes only from what server code sets and what view state keeps.
        built.Enabled = False
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildRelationTextCell() As Global.System.Web.UI.HtmlControls.HtmlTableCell
        Dim result As Global.System.Web.UI.HtmlControls.HtmlTableCell
        Dim built As Global.System.Web.UI.HtmlControls.HtmlTableCell = New Global.System.Web.UI.HtmlControls.HtmlTableCell("td")
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:50%;text-align:left")
        Dim relationBox As Global.System.Web.UI.WebControls.TextBox
        Dim parser As Global.System.Web.UI.IParserAccessor = built
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & "                                "))
        relationBox = __BuildControltxtEDRelation()
        parser.AddParsedSubObject(relationBox)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbTab & vbTab & vbTab & "                                "))
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildRelationEmptyCell() As Global.System.Web.UI.HtmlControls.HtmlTableCell
        Dim result As Global.System.Web.UI.HtmlControls.HtmlTableCell
        Dim built As Global.System.Web.UI.HtmlControls.HtmlTableCell = New Global.System.Web.UI.HtmlControls.HtmlTableCell("td")
        Dim parser As Global.System.Web.UI.IParserAccessor = built
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbTab & vbTab & vbTab & "                                "))
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function BuildRelationSpacerCell() As Global.System.Web.UI.HtmlControls.HtmlTableCell
        Dim result As Global.System.Web.UI.HtmlControls.HtmlTableCell
        Dim built As Global.System.Web.UI.HtmlControls.HtmlTableCell = New Global.System.Web.UI.HtmlControls.HtmlTableCell("td")
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align:left")
        Dim parser As Global.System.Web.UI.IParserAccessor = built
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbTab & vbTab & vbTab & vbTab & "                               " & vbCrLf & vbTab & vbTab & vbTab & "                                "))
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub BuildRelationCells(ByVal cells As Global.System.Web.UI.HtmlControls.HtmlTableCellCollection)
        Dim labelCell As Global.System.Web.UI.HtmlControls.HtmlTableCell = BuildRelationLabelCell()
        cells.Add(labelCell)
        Dim textCell As Global.System.Web.UI.HtmlControls.HtmlTableCell = BuildRelationTextCell()
        cells.Add(textCell)
        Dim emptyCell As Global.System.Web.UI.HtmlControls.HtmlTableCell = BuildRelationEmptyCell()
        cells.Add(emptyCell)
        Dim spacerCell As Global.System.Web.UI.HtmlControls.HtmlTableCell = BuildRelationSpacerCell()
        cells.Add(spacerCell)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltrEDRelation() As Global.System.Web.UI.HtmlControls.HtmlTableRow
        Dim result As Global.System.Web.UI.HtmlControls.HtmlTableRow
        Dim built As Global.System.Web.UI.HtmlControls.HtmlTableRow = New Global.System.Web.UI.HtmlControls.HtmlTableRow()
        ' This row is the only part of the dependant table built as a server control with a page
        ' field. Server code can therefore hide or change the relation row alone while the rest of
        ' the table stays as markup.
        trEDRelation = built
        built.TemplateControl = Me
        built.ID = "trEDRelation"
        BuildRelationCells(built.Cells)
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtEDStaff() As Global.System.Web.UI.WebControls.TextBox
        Dim result As Global.System.Web.UI.WebControls.TextBox
        Dim built As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        txtEDStaff = built
        built.TemplateControl = Me
        built.ApplyStyleSheetSkin(Me)
        built.ID = "txtEDStaff"
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 85%;")
        ' The staff box is also disabled, so it is display-only and its value is not posted back.
        built.Enabled = False
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtEDAge() As Global.System.Web.UI.WebControls.TextBox
        Dim result As Global.System.Web.UI.WebControls.TextBox
        Dim built As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        txtEDAge = built
        built.TemplateControl = Me
        built.ApplyStyleSheetSkin(Me)
        built.ID = "txtEDAge"
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width:75%;")
        ' The age box is narrower (75%) than the staff box because it shares the row with it.
        built.Enabled = False
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtEDName() As Global.System.Web.UI.WebControls.TextBox
        Dim result As Global.System.Web.UI.WebControls.TextBox
        Dim built As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        txtEDName = built
        built.TemplateControl = Me
        built.ApplyStyleSheetSkin(Me)
        built.ID = "txtEDName"
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 85%;")
        built.Enabled = False
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtEDDoj() As Global.System.Web.UI.WebControls.TextBox
        Dim result As Global.System.Web.UI.WebControls.TextBox
        Dim built As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        txtEDDoj = built
        built.TemplateControl = Me
        built.ApplyStyleSheetSkin(Me)
        built.ID = "txtEDDoj"
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 75%;")
        ' DOJ uses the same 75% width as age, since it sits in the second pair of columns beside
        ' the name box.
        built.Enabled = False
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtEDCompany() As Global.System.Web.UI.WebControls.TextBox
        Dim result As Global.System.Web.UI.WebControls.TextBox
        Dim built As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        txtEDCompany = built
        built.TemplateControl = Me
        built.ApplyStyleSheetSkin(Me)
        built.ID = "txtEDCompany"
        ' The company, designation and department boxes are each 92.5% wide. That suggests they
        ' span wider cells set in the surrounding resource markup.
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 92.5%;")
        built.Enabled = False
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtEDDesignation() As Global.System.Web.UI.WebControls.TextBox
        Dim result As Global.System.Web.UI.WebControls.TextBox
        Dim built As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        txtEDDesignation = built
        built.TemplateControl = Me
        built.ApplyStyleSheetSkin(Me)
        built.ID = "txtEDDesignation"
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 92.5%;")
        built.Enabled = False
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtEDDepartment() As Global.System.Web.UI.WebControls.TextBox
        Dim result As Global.System.Web.UI.WebControls.TextBox
        Dim built As Global.System.Web.UI.WebControls.TextBox = New Global.System.Web.UI.WebControls.TextBox()
        txtEDDepartment = built
        built.TemplateControl = Me
        built.ApplyStyleSheetSkin(Me)
        built.ID = "txtEDDepartment"
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 92.5%;")
        built.Enabled = False
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub BuildEmpDependantContent(ByVal container As Global.System.Web.UI.Control)
        Dim relationRow As Global.System.Web.UI.HtmlControls.HtmlTableRow
        Dim staffBox, ageBox, nameBox, dojBox, companyBox, designationBox, departmentBox As Global.System.Web.UI.WebControls.TextBox
        Dim parser As Global.System.Web.UI.IParserAccessor = container
        ' This literal opens the table that the final literal of this method closes. The relation
        ' row is added directly after it as the first row.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("  " & vbCrLf & vbTab & "                                <table width=""100%"" style=""height: 100%;padding:10px"">" & vbCrLf & vbTab & vbTab & "                                "))
        relationRow = __BuildControltrEDRelation()
        parser.AddParsedSubObject(relationRow)
        ' Resource-based literals supply the markup between boxes where it is too long to inline.
        ' Their order here fixes where each box appears.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(273876, 281, True))
        staffBox = __BuildControltxtEDStaff()
        parser.AddParsedSubObject(staffBox)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbTab & vbTab & vbTab & "                                </td>" & vbCrLf & vbTab & vbTab & vbTab & "                                <td>Age" & vbCrLf & vbTab & vbTab & vbTab & "                                </td>" & vbCrLf & vbTab & vbTab & vbTab & "                                <td style=""text-align:left"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "                                "))
        ageBox = __BuildControltxtEDAge()
        parser.AddParsedSubObject(ageBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(274157, 348, True))
        nameBox = __BuildControltxtEDName()
        parser.AddParsedSubObject(nameBox)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbTab & vbTab & vbTab & "                                </td>" & vbCrLf & vbTab & vbTab & vbTab & "                                <td>DOJ" & vbCrLf & vbTab & vbTab & vbTab & "                                </td>" & vbCrLf & vbTab & vbTab & vbTab & "                                <td style=""text-align:left"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "                                "))
        dojBox = __BuildControltxtEDDoj()
        parser.AddParsedSubObject(dojBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(274505, 363, True))
        companyBox = __BuildControltxtEDCompany()
        parser.AddParsedSubObject(companyBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(274868, 369, True))
        designationBox = __BuildControltxtEDDesignation()
        parser.AddParsedSubObject(designationBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(275237, 366, True))
        departmentBox = __BuildControltxtEDDepartment()
        parser.AddParsedSubObject(departmentBox)
        ' The closing literal ends the department cell, the last row and the table.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbTab & vbTab & vbTab & "                                </td>" & vbCrLf & vbTab & vbTab & "                                </tr>                                        " & vbCrLf & vbTab & "                                </table>" & vbCrLf & "                                    "))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatepanel11() As Global.System.Web.UI.UpdatePanel
        Dim result As Global.System.Web.UI.UpdatePanel
        Dim built As Global.System.Web.UI.UpdatePanel = New Global.System.Web.UI.UpdatePanel()
        Updatepanel11 = built
        ' The dependant fields live in their own update panel, so an asynchronous postback can
        ' refresh their values while the surrounding box and its title stay outside the panel.
        built.ContentTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(New Global.System.Web.UI.BuildTemplateMethod(AddressOf BuildEmpDependantContent))
        built.ID = "Updatepanel11"
        result = built
        Return result
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivEmpDepMain() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim result As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim built As Global.System.Web.UI.HtmlControls.HtmlGenericControl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        divEmpDepMain = built
        built.ID = "divEmpDepMain"
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("title", "Employee Dependant Details")
        ' The box's geometry is: top 120px, right 21px, width 40%, height 165px. Of that height,
        ' the top 42px is padding occupied by the absolutely placed title bar.
        CType(built, Global.System.Web.UI.IAttributeAccessor).SetAttribute("style", "position: absolute;box-shadow: 4px 4px 7px 2px grey;top:120px; width: 40%;height:165px; right:21px; background-color: white; padding-top: 42px; border: solid 2px; border-color: #d5d3d3;display :none; ")
        Dim titleDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim dependantPanel As Global.System.Web.UI.UpdatePanel
        Dim parser As Global.System.Web.UI.IParserAccessor = built
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                    "))
        titleDiv = __BuildControldivEDTitle()
        parser.AddParsedSubObject(titleDiv)
        ' This resource literal sits between the title bar and the dependant update panel.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(275603, 464, True))
        dependantPanel = __BuildControlUpdatepanel11()
        parser.AddParsedSubObject(dependantPanel)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "                                "))
        result = built
        Return result
    End Function

End Class
End Namespace
