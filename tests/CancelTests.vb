' The cancel job: an opened bill is cancelled with its reason by a user with the delete right; New clears the page and its lock.
Public Class CancelTests
    Implements IDisposable

    Public Sub New()
        Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
    End Sub

    ' Takes the saved bills, their log and the accounts postings off the seeded data.
    Private Shared Sub Reset()
        Db.Scalar("DELETE FROM applog; DELETE FROM accountpost")
        Db.RemoveBills()
    End Sub

    ' Saves PT0001's bill as ADMIN, then opens it in the user's page as the search does.
    Private Shared Function OpenSavedBill(ByVal client As PageClient, ByVal user As String) As String
        client.Click(client.LoadPatient("ADMIN", "PT0001"), "BtnTempsave")
        Return client.ReopenSavedBill(user)
    End Function

    <Fact>
    Public Sub CancelMarksTheBillCancelledAndFreesItsChargesAndAdvance()
        Dim client As New PageClient()
        Dim opened As String = OpenSavedBill(client, "ADMIN")
        Assert.DoesNotContain("$('#btndelete').css('pointer-events', 'none')", opened)
        Dim html As String = client.PostBack(opened, New Dictionary(Of String, String) From {{"__EVENTTARGET", "btDeleteBill"}, {"hfreason", "Wrong patient"}})
        Assert.Contains("ShowError('Info','Bill cancelled  successfully.')", html)
        Assert.Contains("display:block", PageClient.Tag(html, "lblcancel"))
        Assert.Equal("C Wrong patient ADMIN", Db.Scalar("SELECT dmc_cancel || ' ' || dmc_cancelreason || ' ' || dmc_cancelus FROM dischargebill"))
        ' The charges and the advance are free for a new bill of the admission; the cancel is logged with the bill's number and net.
        Assert.Equal("N", client.PageMethod("CheckBilled", "{""ptno"":""PT0001"",""ipno"":""IP0001""}").Split(""""c)(3))
        Assert.Equal("0 Y", Db.Scalar("SELECT (SELECT COUNT(*) FROM ipcharge WHERE dmc_slno IS NOT NULL) || ' ' || (SELECT string_agg(oac_cancel, ',') FROM disbilladvance)"))
        Assert.Equal(PageClient.Value(opened, "txtbillno") & " 9100.00 Wrong patient", Db.Scalar("SELECT a.alc_refno || ' ' || a.aln_amount || ' ' || a.alc_reason FROM applog a"))
        Assert.Equal("9100", PageClient.Value(client.LoadPatient("ADMIN", "PT0001"), "txtnetamount"))
    End Sub

    <Fact>
    Public Sub DeleteWithNoBillOpenCancelsNothing()
        Dim client As New PageClient()
        Dim cleared As String = client.PostBack(client.Click(client.LoadPatient("ADMIN", "PT0001"), "BtnTempsave"), New Dictionary(Of String, String) From {{"__EVENTTARGET", "Btnew"}, {"hidmode", ""}})
        client.PostBack(cleared, New Dictionary(Of String, String) From {{"__EVENTTARGET", "btDeleteBill"}, {"hfreason", "Wrong patient"}})
        Assert.Equal("N", Db.Scalar("SELECT dmc_cancel FROM dischargebill"))
    End Sub

    <Fact>
    Public Sub UserWithoutDeleteRightHasTheDeleteButtonDisabled()
        Assert.Contains("$('#btndelete').css('pointer-events', 'none')", OpenSavedBill(New PageClient(), "CLERK"))
    End Sub

    <Fact>
    Public Sub BillOfADayPostedToTheAccountsIsNotCancelled()
        Dim client As New PageClient()
        Dim opened As String = OpenSavedBill(client, "ADMIN")
        Db.Scalar("INSERT INTO accountpost VALUES ('MH01', 'IPP', CURRENT_DATE)")
        Assert.Contains("Cannot delete this bill.FA posting had done", client.PostBack(opened, New Dictionary(Of String, String) From {{"__EVENTTARGET", "btDeleteBill"}, {"hfreason", "Late"}}))
        Assert.Equal("N", Db.Scalar("SELECT dmc_cancel FROM dischargebill"))
    End Sub

    <Fact>
    Public Sub NewClearsThePageAndReleasesTheLockForAnotherSession()
        Dim first As New PageClient()
        Dim loaded As String = first.LoadPatient("ADMIN", "PT0001")
        Assert.Contains("Bill is already taken by Administrator", New PageClient().LoadPatient("CLERK", "PT0001"))
        Dim cleared As String = first.PostBack(loaded, New Dictionary(Of String, String) From {{"__EVENTTARGET", "Btnew"}, {"hidmode", ""}})
        Assert.Equal(",,,,", String.Join(",", {"txtPatientID", "txtname", "txtnetamount", "txtptpay", "MainTOTNETAMNT"}.Select(Function(id) PageClient.Value(cleared, id))))
        Assert.Empty(PageClient.Column(cleared, "rptcrdetails", "tblPRCD"))
        Dim second As New PageClient()
        Assert.Equal("John Mathew", PageClient.Value(second.LoadPatient("CLERK", "PT0001"), "txtname"))
        ' The page method ReleaseLock releases it as well.
        Assert.Equal("{""d"":{""success"":""1""}}", second.PageMethod("ReleaseLock", "{""paramData"":{""Ipno"":""IP0001"",""Slno"":"""",""Mode"":""""}}"))
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM tracelock"))
    End Sub

End Class
