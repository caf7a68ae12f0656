' Holds the discharge billing page's instance state: business-layer objects, DataTables, billing
' transfer objects and a flag for the class's methods.
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Core.bll
Imports System.Data
Imports Cylaza.Mediware.CAS.Domain
Imports System
Imports System.Data.Objects
Imports System.Web.UI
Imports System.Web.UI.ScriptReference
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web

Partial Class IP_DischargeBilling
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' ASP.NET creates a new page instance for each request, so every field here starts over on
    ''' each postback and keeps nothing between requests by itself.
    ''' </summary>
    Dim _genFun As New GenFunction
    Dim objdisbil As New Cylaza.Mediware.CAS.Domain.IpDischargeBillBLL
    Dim objpat As New Cylaza.Mediware.CAS.Domain.PatientBLL
    Dim _ipAdmissionBLL As New Cylaza.Mediware.CAS.Domain.IPAdmissionBLL
    Dim _BillBLL As New Cylaza.Mediware.CAS.Domain.BillingBLL
    Dim _billEditBll As New Cylaza.Mediware.CAS.Domain.billEditBLL
    Dim crobj As New Cylaza.Mediware.CAS.Domain.IPcreditnoteBLL
    ''' <summary>
    ''' With As New, VB gives each name in this list its own separate DataTable rather than one
    ''' shared table.
    ''' </summary>
    Dim ipadmissDT, pbillDT, serviceDT, visitDT, pastryDT, labbillDT As New DataTable
    Dim surgothrDT, surgdetlDT, patsurgDT As New DataTable
    Dim ipparamDT As New DataTable
    Dim ipadvanceDT As New DataTable
    Dim firstdt As New DataTable
    Dim dt As New DataTable
    Dim Newdt As New DataTable
    Dim LabDt As New DataTable
    Public DmcSlNo As String = ""
    Dim disbillDto As New DischargebillDto
    Dim disbilldetlDto As New DischargebilldetlDto
    Dim roomUpdateflag As Integer = 0

    ''' <summary>
    ''' WithEvents lets methods handle this hidden input's events through Handles clauses.
    ''' </summary>
    Protected WithEvents hidinslnoHidden As HtmlInputHidden

End Class
