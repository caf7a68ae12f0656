' Declares the server-side fields of an ASP.NET Web Forms page class that exchanges many values
' with the browser through hidden inputs, uses UpdatePanels for partial postbacks and lists rows
' through repeaters. Each Protected WithEvents field is assigned by the page framework to the
' control whose ID matches the field name when the control tree is built, so server code reaches
' the rendered elements through these fields. Besides the controls, the class holds two DataTable
' fields that exist only for one request and one Shared Integer that lives for the whole
' application domain.
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Common
Imports System.Web.Services
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class IP_DischargeBilling
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' An HtmlInputHidden carries its Value as a string that is posted back with the form, so
    ''' numbers and flags kept in these fields must be parsed on the server. Whatever client script
    ''' writes into a field before a postback is what the server reads, and whatever the server sets
    ''' is rendered back for the script to read.
    ''' </summary>
    Protected WithEvents hiddecimalcount As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidAllowMultiCredit As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidUnsettled As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidAlladvance As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidPayroll As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidStaffCust As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidStaffCucode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnRoundFigure As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnCreidtRoundFigure As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidTaxwithslab As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidSplitDisbill As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnDigitalBill As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnExcelPrint As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' A ScriptManager must be on the page for the UpdatePanels and the UpdateProgress declared
    ''' here to work; without one they raise an error when the page loads.
    ''' </summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    ''' <summary>
    ''' An UpdateProgress shows its template only while an asynchronous postback is running and
    ''' hides it again when the response arrives.
    ''' </summary>
    Protected WithEvents divLoadMessage As Global.System.Web.UI.UpdateProgress
    Protected WithEvents hidCheck As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidEntryFrom As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidRccodeChged As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidNoninsured As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidCopay As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidAdvance As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidSchemediv As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidmode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidInsSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidPtmode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidipno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidptcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidsacode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hiddocode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidrccode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidrscode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidbdcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidcucode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hiduscode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidpkcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidinsaprvlcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidadmitypcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidadmitype As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidadmitypecode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidipcinhouse As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidinslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hiddmcslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hddmcslnoforprint As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hiddacode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidempcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidmlc As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidptcpatient As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidvip As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidTaxenabled As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidTaxreqd As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidTaxbasedon As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidsrchptno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidsrchbmno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidsrchcncl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdUpToDate As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdBmcSlNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdSelectdBmcSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdSelectedSlNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdLabDetlEdited As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidfinalnoninscess As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidfinalinstax As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidfinalnoninstax As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidfinalinscess As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hiddmno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidphascheme As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdinsslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnsccode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidsccode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidpatno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidAdvanceSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidAdvanceSettled As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfmhcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfpharmacy As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfbilling As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidTopcucode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidTopInsslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' A Repeater renders its item template once for each row of its DataSource when DataBind is
    ''' called, and with view state on it rebuilds those items on postback without rebinding.
    ''' </summary>
    Protected WithEvents rptBillRefund As Global.System.Web.UI.WebControls.Repeater
    ''' <summary>
    ''' The ServerClick event of an HtmlInputButton runs on the server during a postback; inside an
    ''' UpdatePanel that postback is asynchronous and only the panel's contents are sent back.
    ''' </summary>
    Protected WithEvents btnLabRefund As Global.System.Web.UI.HtmlControls.HtmlInputButton
    ''' <summary>
    ''' During an asynchronous postback the full page lifecycle still runs, but only the contents of
    ''' the panels being updated are returned, so server changes to controls outside this panel do
    ''' not reach the browser.
    ''' </summary>
    Protected WithEvents UpdatePanel8 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents rptRoomcatgory As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents btnRoomcategoryChange As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents upRoomcategory As Global.System.Web.UI.UpdatePanel
    Protected WithEvents divRoomcategory As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents rptAllocation As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents UpdatePanel9 As Global.System.Web.UI.UpdatePanel
    ''' <summary>
    ''' The Text of a TextBox is read from the posted form on each postback, so values typed by the
    ''' user replace whatever the server set earlier.
    ''' </summary>
    Protected WithEvents txtEmpcode As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEmpname As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Items of a DropDownList are kept in view state, so refilling the list on every postback
    ''' instead of only when IsPostBack is False resets SelectedValue to the first item.
    ''' </summary>
    Protected WithEvents ddlSearchType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents btnShowEmployee As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents UpdatepanelMaster1 As Global.System.Web.UI.UpdatePanel
    ''' <summary>
    ''' An HtmlGenericControl renders a plain HTML tag whose InnerText or InnerHtml the server can
    ''' set; setting Visible to False removes the tag from the output entirely, so client script can
    ''' no longer find it by ID.
    ''' </summary>
    Protected WithEvents lblEDTitle As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divEDTitle As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtEDRelation As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Hiding this HtmlTableRow with Visible set to False drops the whole row from the rendered
    ''' table rather than hiding it with a style.
    ''' </summary>
    Protected WithEvents trEDRelation As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents txtEDStaff As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEDAge As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEDName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEDDoj As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEDCompany As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEDDesignation As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEDDepartment As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Updatepanel11 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents divEmpDepMain As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' A page may contain only one server-side HtmlForm, and every server control that posts back
    ''' must sit inside it.
    ''' </summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' A new page instance is created for every request, postbacks included, so this field starts
    ''' as Nothing each time and must be filled within the request before it is read.
    ''' </summary>
    Dim PharmacybillDT As DataTable
    Dim RoomRentDT As DataTable
    ''' <summary>
    ''' As a Shared field this value is kept once per application domain, not per page instance, so
    ''' every request from every user reads and writes the same Integer, and a value set in one
    ''' request is visible to all requests running at the same time.
    ''' </summary>
    Public Shared decimalcount As Integer

End Class
