' The search job: saved bills are found by name and dates, a chosen bill opens for editing, bills changed behind their master are listed.
Public Class SearchTests
    Implements IDisposable

    Public Sub New()
        Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ' Takes the saved bills and the charge added after billing off the seeded admissions.
    Private Shared Sub Reset()
        Db.Scalar("DELETE FROM ipcharge WHERE chc_desc = 'Added after billing'")
        Db.RemoveBills()
    End Sub

    ' Saves the patient's bill through the page as a user does.
    Private Shared Sub SaveBill(ByVal client As PageClient, ByVal patient As String)
        client.Click(client.LoadPatient("ADMIN", patient), "BtnTempsave")
    End Sub

    ' The number of the admission's bill.
    Private Shared Function BillNo(ByVal ipno As String) As String
        Return Db.Scalar("SELECT dm_no FROM dischargebill WHERE ip_no = @p0", ipno)
    End Function

    ' Presses the search dialog's Search with the given criteria; returns the bill numbers listed.
    Private Shared Function Search(ByVal client As PageClient, ByVal ParamArray criteria() As String) As List(Of String)
        Dim fields As New Dictionary(Of String, String) From {{"__EVENTTARGET", "srchbtnservr"}}
        For i As Integer = 0 To criteria.Length - 1 Step 2
            fields(criteria(i)) = criteria(i + 1)
        Next
        Return PageClient.Column(client.PostBack(client.SignIn("ADMIN"), fields), "rptsearch", "srchdisnohidden")
    End Function

    ' Chooses the saved bill of the admission in the search list, as the page's script does.
    Private Shared Function OpenBill(ByVal client As PageClient, ByVal patient As String, ByVal ipno As String) As String
        Dim bill As String = Db.Scalar("SELECT dmc_slno || ' ' || dm_no || ' ' || dmc_cancel FROM dischargebill WHERE ip_no = @p0", ipno)
        Return client.PostBack(client.SignIn("ADMIN"), New Dictionary(Of String, String) From {{"__EVENTTARGET", "srchloadbtnserver"},
            {"txtPatientID", patient}, {"hddmcslnoforprint", bill.Split(" "c)(0)}, {"hidsrchbmno", bill.Split(" "c)(1)}, {"hidsrchcncl", bill.Split(" "c)(2)}, {"hidmode", "E"}})
    End Function

    <Fact>
    Public Sub SearchFindsBillsByNameAndDatesAndShowsCancelled()
        Dim client As New PageClient()
        SaveBill(client, "PT0001")
        SaveBill(client, "PT0002")
        Db.Scalar("UPDATE dischargebill SET dmc_cancel = 'C' WHERE ip_no = 'IP0002'")
        Dim today As String = Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        Assert.Equal({BillNo("IP0001")}, Search(client, "Srchptname", "mathew"))
        ' The range takes the bills of its last day (its To_Date keeps the time), latest first; the cancelled one is marked.
        Dim html As String = client.PostBack(client.SignIn("ADMIN"), New Dictionary(Of String, String) From {{"__EVENTTARGET", "srchbtnservr"}, {"txtfrom", today}, {"txtto", today}})
        Assert.Equal({BillNo("IP0002"), BillNo("IP0001")}, PageClient.Column(html, "rptsearch", "srchdisnohidden"))
        Assert.Equal({"C", "N"}, PageClient.Column(html, "rptsearch", "hidrptcncl"))
        Assert.Contains("National Health Assurance", html)
        Assert.Empty(Search(client, "Srchptname", "nobody"))
    End Sub

    <Fact>
    Public Sub ChosenBillOpensWithItsSavedLinesAndTotalsInEditMode()
        Dim client As New PageClient()
        SaveBill(client, "PT0002")
        Dim opened As String = OpenBill(client, "PT0002", "IP0002")
        Assert.Equal("E " & BillNo("IP0002"), PageClient.Value(opened, "hidmode") & " " & PageClient.Value(opened, "txtbillno"))
        Dim shown = PageClient.Column(opened, "rptcrdetails", "tblPRCD").Zip(PageClient.Column(opened, "rptcrdetails", "tblNETAMT"), Function(c, n) c & " " & CDec(n).ToString("0"))
        Assert.Equal(Db.Scalar("SELECT string_agg(p.pcc_desc || ' ' || (d.dsn_room + d.dsn_service + d.dsn_visit + d.dsn_surgery + d.dsn_other - d.dsn_discount)::int, ', ' " &
                               "ORDER BY d.ds_slno) FROM dischargebilldetl d JOIN proccategory p ON p.pc_code = d.pc_code"), String.Join(", ", shown))
        Assert.Equal(Db.Scalar("SELECT dmn_netamt::int || ' ' || dmn_finalptpayable::int || ' ' || dmn_credit::int FROM dischargebill"),
                     CDec(PageClient.Value(opened, "txtnetamount")).ToString("0") & " " & CDec(PageClient.Value(opened, "txtptpay")).ToString("0") & " " &
                     CDec(PageClient.Value(opened, "txtinsured")).ToString("0"))
        ' The bill is held for this user's editing.
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM tracelock t JOIN dischargebill b ON b.dmc_slno = t.trc_pkslno WHERE t.trc_screen = 'DBED'"))
    End Sub

    <Fact>
    Public Sub ChosenBillIsUpdatedInPlaceWithItsRemarkAndAuthority()
        Dim client As New PageClient()
        SaveBill(client, "PT0001")
        Dim bill As String = Db.Scalar("SELECT dmc_slno || ' ' || dm_no FROM dischargebill")
        Dim html As String = client.PostBack(OpenBill(client, "PT0001", "IP0001"), New Dictionary(Of String, String) From {
            {"__EVENTTARGET", "BtnTempsave"}, {"txtremarks", "Changed"}, {"Cmbdiscount", "DA02"}})
        Assert.Contains("Updated successfully.", html)
        Assert.Equal(bill & " Changed DA02 1", Db.Scalar("SELECT dmc_slno || ' ' || dm_no || ' ' || dmc_desc || ' ' || dmc_dacode || ' ' || COUNT(*) OVER () FROM dischargebill"))
    End Sub

    <Fact>
    Public Sub CancelledBillOpensForViewingOnly()
        Dim client As New PageClient()
        SaveBill(client, "PT0001")
        Db.Scalar("UPDATE dischargebill SET dmc_cancel = 'C'")
        Dim opened As String = OpenBill(client, "PT0001", "IP0001")
        Assert.Contains("ShowError('Warning','Cannot Delete.Bill Already Cancelled.')", opened)
        Assert.Contains(">Cancelled<", opened)
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM tracelock"))
    End Sub

    <Fact>
    Public Sub BillWhoseChargesChangedAfterBillingIsListedAsModified()
        Dim client As New PageClient()
        SaveBill(client, "PT0001")
        Dim modified As New Dictionary(Of String, String) From {{"__EVENTTARGET", "btnModifiedBills"}}
        Assert.Empty(PageClient.Column(client.PostBack(client.SignIn("ADMIN"), modified), "rptModifiedBills", "srchdisnohidden"))
        Db.Scalar("INSERT INTO ipcharge (ip_no, chc_type, chd_date, pc_code, chc_desc, chn_gross, chn_ptpay) " &
                  "SELECT ip_no, chc_type, chd_date, pc_code, 'Added after billing', 100, 100 FROM ipcharge WHERE ip_no = 'IP0001' LIMIT 1")
        Dim html As String = client.PostBack(client.SignIn("ADMIN"), modified)
        Assert.Equal({BillNo("IP0001")}, PageClient.Column(html, "rptModifiedBills", "srchdisnohidden"))
        Assert.Contains("$('#divModifiedBills').dialog('open');", html)
        ' Opened, it asks for the recalculation that brings master and detail together again.
        Assert.Contains("Bill details modification found..", OpenBill(client, "PT0001", "IP0001"))
        ' Recalculated (loaded again in edit mode) and saved, it agrees with its details and leaves the list.
        Dim reloaded As String = client.PostBack(client.SignIn("ADMIN"), New Dictionary(Of String, String) From {{"__EVENTTARGET", "txtptIDserver"},
            {"txtPatientID", "PT0001"}, {"hidmode", "E"}, {"hddmcslnoforprint", Db.Scalar("SELECT dmc_slno FROM dischargebill")}, {"hidsrchbmno", BillNo("IP0001")},
            {"hidAdmit", "01/03/2024 10:00:00 AM"}, {"hidDischarge", "05/03/2024 09:00:00 AM"}})
        Assert.Contains("Updated successfully.", client.Click(reloaded, "BtnTempsave"))
        Assert.Empty(PageClient.Column(client.PostBack(client.SignIn("ADMIN"), modified), "rptModifiedBills", "srchdisnohidden"))
    End Sub

End Class
