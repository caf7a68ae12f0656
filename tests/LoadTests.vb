' The load job: a discharged patient's number loads the admission and its charges into a new bill.
Public Class LoadTests

    Public Sub New()
        ' Clears every bill lock, so a lock left by an earlier test cannot make a load here be
        ' refused as held by another session.
        Db.Scalar("DELETE FROM tracelock")
    End Sub

    <Fact>
    Public Sub CashPatientLoadsChargesTotalsAdvanceAndLock()
        Dim html As String = New PageClient().LoadPatient("ADMIN", "PT0001")
        Assert.Equal("John Mathew", PageClient.Value(html, "txtname"))
        Assert.Equal("01/03/2024", PageClient.Value(html, "txtadmdate"))
        Assert.Equal({"PHYSIOTHERAPY", "DOCTOR VISIT", "LABORATORY", "RADIOLOGY", "PHARMACY", "ROOM RENT", "NURSING CHARGES"}, PageClient.Column(html, "rptcrdetails", "tblPRCD"))
        Assert.Equal({"1000", "900", "400", "600", "1400", "4000", "800"}, PageClient.Column(html, "rptcrdetails", "tblNETAMT"))
        ' 1000 + 900 + 400 + 600 + 1400 + 4000 + 800 = 9100, the sum of the net column above.
        Assert.Equal("9100", PageClient.Value(html, "MainTOTNETAMNT"))
        Assert.Equal("0", PageClient.Value(html, "MainTOTCREAMNT"))
        ' The advance at admission is settled in full: 9100 less 5000.
        Assert.Equal({"5000.00"}, PageClient.Column(html, "rptAdvance", "txtAdvSettled"))
        Assert.Equal("5000.00", PageClient.Value(html, "txtptpayadv"))
        Assert.Equal("4100.00", PageClient.Value(html, "txtptpay"))
        ' Loading takes exactly one lock row for the admission on screen DBED. This is the lock
        ' that BillHeldBySessionIsRefusedToAnother relies on.
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM tracelock WHERE trc_ipno = 'IP0001' AND trc_screen = 'DBED'"))
    End Sub

    <Fact>
    Public Sub InsuredPatientSplitsCoPaymentFromCredit()
        Dim client As New PageClient()
        ' Loads by admission number rather than patient number. The page still fills in the
        ' patient number.
        Dim html As String = client.LoadPatient("ADMIN", "IP0002")
        Assert.Equal("PT0002", PageClient.Value(html, "txtPatientID"))
        Assert.Contains(">National Health Assurance<", html)
        ' Covered lines: the patient pays the 10 % co-payment; special nursing is not covered.
        Assert.Equal({"200", "800", "200", "40", "400", "300", "1500", "300", "2000", "500", "1300", "180"}, PageClient.Column(html, "rptcrdetails", "tblPTPAY"))
        ' The patient column sums to 7720, which is this 6920 co-payment plus the 800 non-insured
        ' special nursing.
        Assert.Equal("6920.00", PageClient.Value(html, "txtcopaymnt"))
        Assert.Equal("800", PageClient.Value(html, "txtnoninsured"))
        Assert.Equal("61380", PageClient.Value(html, "txtcramnt"))
        Assert.Equal("4720.00", PageClient.Value(html, "txtptpay"))
        ' 100000 less the 61380 credit leaves 38620.
        Assert.Contains("Credit Limit is INR 100000.00 Remaining 38620.00", html)
        ' Loaded again with category totals shown: the credit counted against the limit stays the same.
        html = client.PostBack(html, New Dictionary(Of String, String) From {{"__EVENTTARGET", "txtptIDserver"}, {"chkCategoryTotal", "on"}})
        Assert.Contains("Remaining 38620.00", html)
    End Sub

    <Fact>
    Public Sub RoomRentCountsDaysOfEachStayAcrossARoomChange()
        Dim html As String = New PageClient().LoadPatient("ADMIN", "PT0002")
        ' 10/03 08:00 to 12/03 09:00 (transfer) and 12/03 09:00 to 15/03 11:00: 09:00 plus the two grace hours is not before 11:00.
        Assert.Equal({"2", "3"}, PageClient.Column(html, "rptPtRoomSearch", "lblDays"))
        ' Each stay's total is its days times its rent: 2 × 2300 = 4600 and 3 × 3400 = 10200.
        Assert.Equal({"2,300.00", "3,400.00"}, PageClient.Column(html, "rptPtRoomSearch", "lblRent"))
        Assert.Equal({"4,600.00", "10,200.00"}, PageClient.Column(html, "rptPtRoomSearch", "txtTotalNet"))
        ' Only the second stay carries a discount.
        Assert.Equal({"0.00", "900.00"}, PageClient.Column(html, "rptPtRoomSearch", "txtDiscount"))
    End Sub

    <Fact>
    Public Sub BillHeldBySessionIsRefusedToAnother()
        ' This first session keeps the lock. Call is needed because a VB statement cannot begin
        ' with New.
        Call New PageClient().LoadPatient("ADMIN", "PT0001")
        Dim html As String = New PageClient().LoadPatient("CLERK", "PT0001")
        Assert.Contains("Bill is already taken by Administrator", html)
        ' The refused load fills in none of the patient's fields.
        Assert.Equal("", PageClient.Value(html, "txtname"))
    End Sub

    <Fact>
    Public Sub UnknownOrAdmittedPatientGetsNotDischarged()
        ' PT9999 is an unknown number and PT0003 is still admitted; both get the same warning.
        For Each number In {"PT9999", "PT0003"}
            Dim html As String = New PageClient().LoadPatient("ADMIN", number)
            Assert.Contains("ShowError('Warning','Patient not discharged')", html)
        Next
    End Sub

End Class
