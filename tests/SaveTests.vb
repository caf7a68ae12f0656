' The save job: a loaded bill is saved with its lines and totals, is not billed twice, and is updated when opened again.
Public Class SaveTests
    Implements IDisposable

    Public Sub New()
        Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ' Takes the saved bills off the seeded admissions and undoes the discount and the package that tests give.
    Private Shared Sub Reset()
        Db.RemoveBills()
        Db.Scalar("UPDATE roomrentdetl SET rdn_discountper = 0 WHERE rm_slno = 1; DELETE FROM ippackage")
    End Sub

    <Fact>
    Public Sub SaveStoresTheBillAsShownAndPromptsWithItsNumber()
        Dim client As New PageClient()
        Dim loaded As String = client.LoadPatient("ADMIN", "PT0001")
        Dim html As String = client.Click(loaded, "BtnTempsave")
        Dim dmno As String = Db.Scalar("SELECT dm_no FROM dischargebill WHERE ip_no = 'IP0001'")
        Assert.Matches("^\d{6}$", dmno)
        Assert.Contains("Saved successfully. Bill #:" & dmno & " .Do you want to print?", html)
        ' A line per category with the net the page showed; the totals, the advance settled and the room stay.
        Dim shown = PageClient.Column(loaded, "rptcrdetails", "tblPRCD").Zip(PageClient.Column(loaded, "rptcrdetails", "tblNETAMT"), Function(c, n) c & " " & n)
        Assert.Equal(String.Join(", ", shown), Db.Scalar("SELECT string_agg(p.pcc_desc || ' ' || (d.dsn_room + d.dsn_service + d.dsn_visit + d.dsn_other - d.dsn_discount)::int, ', ' " &
                                                        "ORDER BY d.ds_slno) FROM dischargebilldetl d JOIN proccategory p ON p.pc_code = d.pc_code"))
        Assert.Equal(PageClient.Value(loaded, "txtnetamount") & " " & PageClient.Value(loaded, "txtptpay") & " 5000",
                     Db.Scalar("SELECT dmn_netamt::int || ' ' || dmn_finalptpayable || ' ' || (SELECT SUM(oac_amount)::int FROM disbilladvance) FROM dischargebill"))
        Assert.Equal("4 1200.00 4800.00", Db.Scalar("SELECT drn_days::int || ' ' || drn_rent || ' ' || drn_totalnet FROM dischargeroom"))
        ' The admission's lines are on the bill and its lock is released.
        Assert.Equal(0L, Db.Scalar("SELECT (SELECT COUNT(*) FROM ipcharge WHERE ip_no = 'IP0001' AND dmc_slno IS NULL) + (SELECT COUNT(*) FROM tracelock)"))
    End Sub

    <Fact>
    Public Sub DiscountAuthorityPickedInTheListIsStored()
        Dim client As New PageClient()
        client.PostBack(client.LoadPatient("ADMIN", "PT0001"), New Dictionary(Of String, String) From {{"__EVENTTARGET", "BtnTempsave"}, {"Cmbdiscount", "DA01"}})
        Assert.Equal("DA01", Db.Scalar("SELECT dmc_dacode FROM dischargebill"))
    End Sub

    <Fact>
    Public Sub SecondBillOfTheAdmissionIsRefused()
        Dim client As New PageClient()
        Dim loaded As String = client.LoadPatient("ADMIN", "PT0001")
        client.Click(loaded, "BtnTempsave")
        Assert.Contains("ShowError('Warning','Patient already billed')", client.LoadPatient("ADMIN", "PT0001"))
        ' The page method CheckBilled answers for the billed admission and for one not billed.
        Assert.Equal("{""d"":""Y""} {""d"":""N""}", client.PageMethod("CheckBilled", "{""ptno"":""PT0001"",""ipno"":""IP0001""}") & " " &
                     client.PageMethod("CheckBilled", "{""ptno"":""PT0002"",""ipno"":""IP0002""}"))
    End Sub

    <Fact>
    Public Sub OpenedBillSavedAfterADiscountIsUpdated()
        Dim client As New PageClient()
        client.Click(client.LoadPatient("ADMIN", "PT0001"), "BtnTempsave")
        Dim slno As String = Db.Scalar("SELECT dmc_slno FROM dischargebill")
        Dim dmno As String = Db.Scalar("SELECT dm_no FROM dischargebill")
        ' 10 % off the room rent (as the rent correction writes it), then the bill is opened with the fields the search sets and saved.
        Db.Scalar("UPDATE roomrentdetl SET rdn_discountper = 10 WHERE rm_slno = 1 AND pc_code = 'RENT'")
        Dim opened As String = client.PostBack(client.SignIn("ADMIN"), New Dictionary(Of String, String) From {
            {"__EVENTTARGET", "txtptIDserver"}, {"txtPatientID", "PT0001"}, {"hidmode", "E"}, {"hddmcslnoforprint", slno}, {"hidsrchbmno", dmno},
            {"hidAdmit", "01/03/2024 10:00:00 AM"}, {"hidDischarge", "05/03/2024 09:00:00 AM"}})
        Assert.Equal("8700", PageClient.Value(opened, "txtnetamount"))
        Assert.Contains("Updated successfully.", client.Click(opened, "BtnTempsave"))
        Assert.Equal(dmno & " 8700.00 500.00 400.00", Db.Scalar("SELECT dm_no || ' ' || dmn_netamt || ' ' || dmn_discount || ' ' || " &
                                                                "(SELECT drn_discount FROM dischargeroom) FROM dischargebill"))
        Assert.Equal(7L, Db.Scalar("SELECT COUNT(*) FROM dischargebilldetl"))
    End Sub

    <Fact>
    Public Sub PackageOverTwoCategoriesIsBilledOnceOnEachLine()
        Db.Scalar("INSERT INTO ippackage VALUES ('IP0001', 'PK01', 'KNEE PACKAGE', 'OPER', 3000, 3000, 'N'), ('IP0001', 'PK01', 'KNEE PACKAGE', 'THEA', 2000, 2000, 'N')")
        Dim client As New PageClient()
        ' Saved past the package-limit prompt with a reason in hidPackReason, then opened and saved again as an update.
        Dim reason As New Dictionary(Of String, String) From {{"__EVENTTARGET", "BtnTempsave"}, {"hidPackReason", "Agreed"}}
        client.PostBack(client.LoadPatient("ADMIN", "PT0001"), reason)
        Dim lines As String = "SELECT string_agg(pc_code || ' ' || dsn_packageamt, ', ' ORDER BY pc_code) || ' | ' || MAX(b.dmn_packageamt) FROM dischargebilldetl d JOIN dischargebill b ON b.dmc_slno = d.dmc_slno WHERE d.pk_code = 'PK01'"
        Assert.Equal("OPER 3000.00, THEA 2000.00 | 5000.00", Db.Scalar(lines))
        client.PostBack(client.ReopenSavedBill("ADMIN"), reason)
        Assert.Equal("OPER 3000.00, THEA 2000.00 | 5000.00", Db.Scalar(lines))
    End Sub

End Class
