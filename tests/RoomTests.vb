' The room jobs on PT0002's loaded bill (two stays: SP-01 for 2 days, then PV-01 for 3): the rent breakdown, corrected days
' and rates, the tariff rate, the billing room category; and the bill type on PT0001's cash bill.
Public Class RoomTests
    Implements IDisposable

    Private ReadOnly Client As New PageClient
    ' What the page's room dialog posts when the private-room stay (second row) is opened for correction.
    Private Shared ReadOnly PrivateStay As New Dictionary(Of String, String) From {{"hfIndex", "1"}, {"hfRmSlno", "3"}, {"hfRtCode", "PV"}, {"hfOccupBy", "P"}, {"hfDays", "3"}}

    Public Sub New()
        Db.Scalar("DELETE FROM tracelock")
    End Sub

    ' Puts back the seeded private-room rent, services and general-ward stay that the tests change.
    Public Sub Dispose() Implements IDisposable.Dispose
        Db.Scalar("UPDATE roomrentdetl SET rdn_amount = 3000, rdn_discountper = 10, rdc_scheme = 'Y' WHERE rm_slno = 3 AND pc_code = 'RENT'; " &
            "UPDATE ipcharge SET chn_rate = 500, chn_gross = 2000, chn_copay = 200, chn_ptpay = 200, chn_noninsured = 0 WHERE ip_no = 'IP0002' AND pc_code = 'PHYS'; " &
            "UPDATE ipcharge SET chn_rate = 800, chn_gross = 800, chn_copay = 0, chn_ptpay = 800, chn_noninsured = 800 WHERE ip_no = 'IP0002' AND pc_code = 'SPNU'; " &
            "UPDATE roommove SET rmd_occupdate = '2024-03-01 10:00', rmd_relesedate = '2024-03-05 09:00' WHERE rm_slno = 1")
    End Sub

    ' Posts the form back for the target control with the given fields and then the name/value pairs over it.
    Private Function Post(ByVal html As String, ByVal target As String, ByVal fields As IDictionary(Of String, String), ParamArray pairs() As String) As String
        Dim form As New Dictionary(Of String, String)(If(fields, New Dictionary(Of String, String)))
        For i As Integer = 0 To pairs.Length - 1 Step 2
            form(pairs(i)) = pairs(i + 1)
        Next
        form("__EVENTTARGET") = target
        Return Client.PostBack(html, form)
    End Function

    <Fact>
    Public Sub RentBreakdownCountsTheDaysOfEachStayAcrossTheRoomChange()
        Dim html As String = Post(Client.LoadPatient("ADMIN", "PT0002"), "btnRentCorr", Nothing)
        Assert.Contains("$('#divPatientRoomRentDetl').addClass('RoomRentDetailShow');", html)
        ' Rent and nursing of each stay; the transfer day (12/03) counts once, in the private room.
        Assert.Equal({"2", "2", "3", "3"}, PageClient.Column(html, "rptRoomRentDetl", "lblDays"))
        Assert.Equal({"4000.00", "600.00", "9000.00", "1200.00"}, PageClient.Column(html, "rptRoomRentDetl", "lblGross"))
        Assert.Equal({"0.00", "0.00", "900.00", "0.00"}, PageClient.Column(html, "rptRoomRentDetl", "txtDiscount"))
    End Sub

    <Fact>
    Public Sub CorrectedDaysCountForTheChosenStayOnly()
        Dim html As String = Post(Client.LoadPatient("ADMIN", "PT0002"), "btnRentCorr", PrivateStay, "hfDays", "4")
        Assert.Equal({"4", "4"}, PageClient.Column(html, "rptRoomRentDetl", "lblDays"))
        Assert.Equal({"12000.00", "1600.00"}, PageClient.Column(html, "rptRoomRentDetl", "lblGross"))
        Assert.Equal({"2", "4.00"}, PageClient.Column(html, "rptPtRoomSearch", "lblDays"))
    End Sub

    <Fact>
    Public Sub CorrectedRateIsSavedAndTheBillsRoomRentFollows()
        Dim html As String = Post(Client.LoadPatient("ADMIN", "PT0002"), "btnRentCorr", PrivateStay)
        html = Post(html, "btnRoomRent", PrivateStay, "rptRoomRentDetl$ctl01$hidRate", "2500", "rptRoomRentDetl$ctl01$txtRate", "2500")
        Assert.Equal("2500.00|10.00|Y", Db.Scalar("SELECT rdn_amount || '|' || rdn_discountper || '|' || rdc_scheme FROM roomrentdetl WHERE rm_slno = 3 AND pc_code = 'RENT'"))
        ' 3 days of 2500 less 10 %, and nursing 1200.
        Assert.Equal("7950.00", PageClient.Column(html, "rptPtRoomSearch", "txtTotalNet")(1))
        ' Closing the dialog drops the chosen stay; the room grid is reloaded, then the bill.
        Dim closed As Dictionary(Of String, String) = PrivateStay.ToDictionary(Function(f) f.Key, Function(f) "")
        html = Post(html, "ButRoomLoad", closed, "hfEditRoomFlag", "1")
        Assert.Equal({"2,300.00", "2,900.00"}, PageClient.Column(html, "rptPtRoomSearch", "lblRent"))
        html = Post(html, "txtptIDserver", closed)
        Assert.Equal({"11500", "1800"}, PageClient.Column(html, "rptcrdetails", "tblGRAMNT").Skip(10))
    End Sub

    <Fact>
    Public Sub TariffRateOfTheSchemeReplacesACorrectedLine()
        Dim html As String = Post(Client.LoadPatient("ADMIN", "PT0002"), "btnRentCorr", PrivateStay)
        Post(html, "btnRoomRent", PrivateStay, "rptRoomRentDetl$ctl01$hidRate", "2500", "rptRoomRentDetl$ctl01$txtDiscountPerc", "0", "hfDetIndex", "1")
        ' The Employee Health Scheme's private-room rent, not the hospital's 3500.
        Assert.Equal("3000.00|10.00", Db.Scalar("SELECT rdn_amount || '|' || rdn_discountper FROM roomrentdetl WHERE rm_slno = 3 AND pc_code = 'RENT'"))
    End Sub

    <Fact>
    Public Sub RoomCategoryChangeRepricesTheServices()
        Dim html As String = Post(Client.LoadPatient("ADMIN", "PT0002"), "btnRoomcategoryChange", Nothing, "hidRccodeChged", "SEMI")
        ' Semi-private under the scheme: physiotherapy 4 x 400 with 10 % co-payment; special nursing 700, not covered.
        Assert.Equal({"1600", "700"}, PageClient.Column(html, "rptcrdetails", "tblGRAMNT").Take(2))
        Assert.Equal({"160", "700"}, PageClient.Column(html, "rptcrdetails", "tblPTPAY").Take(2))
        Assert.Equal("4580.00", PageClient.Value(html, "txtptpay"))
        html = Post(html, "btnRoomcategoryChange", Nothing, "hidRccodeChged", "PVT")
        Assert.Equal("4720.00", PageClient.Value(html, "txtptpay"))
        ' An unknown category is not taken and reprices nothing.
        html = Post(html, "btnRoomcategoryChange", Nothing, "hidRccodeChged", "XX")
        Assert.Equal("", PageClient.Value(html, "hidrccode"))
        Assert.Equal({"2000", "800"}, PageClient.Column(html, "rptcrdetails", "tblGRAMNT").Take(2))
    End Sub

    <Fact>
    Public Sub BillTypeChangeRecalculatesTheTotals()
        Dim html As String = Post(Client.LoadPatient("ADMIN", "PT0001"), "cmbtype", Nothing, "cmbtype", "R")
        Assert.Equal("9100", PageClient.Value(html, "txtcramnt"))
        Assert.Equal("0.00", PageClient.Value(html, "txtnoninsured"))
        html = Post(html, "cmbtype", Nothing, "cmbtype", "C")
        Assert.Equal("9100", PageClient.Value(html, "txtnoninsured"))
        Assert.Equal("4100", PageClient.Value(html, "txtptpay"))
    End Sub

    <Fact>
    Public Sub ReopenedRoomRentComputesTheStaysAgainFromTheCorrectedRate()
        Dim html As String = Post(Client.LoadPatient("ADMIN", "PT0002"), "btnRentCorr", PrivateStay)
        html = Post(html, "btnRoomRent", PrivateStay, "rptRoomRentDetl$ctl01$hidRate", "2500", "rptRoomRentDetl$ctl01$txtRate", "2500")
        ' Closed (the chosen stay dropped) and opened again: 3 days of 2500 and nursing 400.
        html = Post(html, "ButRoomLoad", PrivateStay.ToDictionary(Function(f) f.Key, Function(f) ""))
        Assert.Equal("2,900.00", PageClient.Column(html, "rptPtRoomSearch", "lblRent")(1))
        Assert.Equal("8,700.00", PageClient.Column(html, "rptPtRoomSearch", "txtTotalNet")(1))
    End Sub

    <Fact>
    Public Sub AnotherPatientEnteredGetsItsOwnStaysAndRoomLines()
        Dim html As String = Post(Client.LoadPatient("ADMIN", "PT0002"), "btnRentCorr", PrivateStay, "hfDays", "4")
        html = Post(html, "btnRoomRent", PrivateStay, "hfDays", "4")
        ' The dialog closed (the chosen stay dropped), the page loading the same patient again keeps the corrected days.
        Dim closed As Dictionary(Of String, String) = PrivateStay.ToDictionary(Function(f) f.Key, Function(f) "")
        html = Post(html, "txtptIDserver", closed)
        Assert.Equal({"2", "4.00"}, PageClient.Column(html, "rptPtRoomSearch", "lblDays"))
        html = Post(html, "txtptIDserver", closed, "txtPatientID", "PT0001")
        Assert.Equal({"4"}, PageClient.Column(html, "rptPtRoomSearch", "lblDays"))
        Assert.Equal({"4000", "800"}, PageClient.Column(html, "rptcrdetails", "tblGRAMNT").Skip(5))
        Assert.Equal("9100", PageClient.Value(html, "txtnetamount"))
    End Sub

    <Fact>
    Public Sub PaymentTypeOfAnInsuredPatientIsRenderedDisabled()
        Dim html As String = Client.LoadPatient("ADMIN", "PT0002")
        Assert.Contains(" disabled=""disabled""", PageClient.Tag(html, "cmbtype"))
        html = Post(html, "txtptIDserver", Nothing, "txtPatientID", "PT0001")
        Assert.DoesNotContain(" disabled", PageClient.Tag(html, "cmbtype"))
    End Sub

    <Fact>
    Public Sub ReleaseWithinTheGraceHoursOfALateOccupancyAddsNoDay()
        ' In at 22:30, out four days later at 23:00: within the two grace hours, so four days, not five.
        Db.Scalar("UPDATE roommove SET rmd_occupdate = '2024-03-01 22:30', rmd_relesedate = '2024-03-05 23:00' WHERE rm_slno = 1")
        Assert.Equal({"4"}, PageClient.Column(Client.LoadPatient("ADMIN", "PT0001"), "rptPtRoomSearch", "lblDays"))
    End Sub

End Class
