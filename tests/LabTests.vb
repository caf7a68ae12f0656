' Lab bill corrections from a loaded bill: the patient's lab bills and their lines, a line's new discount saved, a bill's refunds.
' PT0008 has LB-0008 (two lines, refund RF-0008) and LB-0009 (three lines), co-payment 10 % of the net amount.
Public Class LabTests

    Private ReadOnly Client As New PageClient

    Public Sub New()
        Db.Scalar("DELETE FROM tracelock")
    End Sub

    ' Loads the patient and opens the lab bills dialog.
    Private Function OpenLabBills(ByVal number As String) As String
        Return Post(Client.LoadPatient("ADMIN", number), "btLabBill")
    End Function

    ' Posts the form back for the target control with the given fields, named by the end of their names (an image button by
    ' its name and ".x", its point posted).
    Private Function Post(ByVal html As String, ByVal target As String, ParamArray fields() As String) As String
        Dim form As New Dictionary(Of String, String) From {{"__EVENTTARGET", target}, {"__EVENTARGUMENT", ""}}
        For i As Integer = 0 To fields.Length - 1 Step 2
            Dim name As String = Regex.Match(html, "name=""([^""]*" & Regex.Escape(fields(i).Replace(".x", "")) & ")""").Groups(1).Value
            For Each key As String In If(fields(i).EndsWith(".x"), {name & ".x", name & ".y"}, {name})
                form(key) = fields(i + 1)
            Next
        Next
        Return Client.PostBack(html, form)
    End Function

    <Fact>
    Public Sub LabBillsShowWithTheLinesOfTheLastOrChosenBill()
        Dim html As String = OpenLabBills("PT0008")
        Assert.Equal({"LB-0008", "LB-0009"}, PageClient.Column(html, "rptLabBills", "hdLabBillNo"))
        Assert.Equal({"LIPID PROFILE", "LIVER FUNCTION TEST", "VITAMIN D"}, PageClient.Column(html, "rptLabBillBottom", "hidPdcDesc"))
        html = Post(html, "btLabBillDetl", "hdBmcSlNo", PageClient.Column(html, "rptLabBills", "hdLabBmcSlno")(0))
        Assert.Equal({"CT HEAD", "X-RAY KNEE"}, PageClient.Column(html, "rptLabBillBottom", "hidPdcDesc"))
    End Sub

    <Fact>
    Public Sub NewDiscountOfALineIsSavedAndTheLabTotalFollows()
        Dim html As String = Post(OpenLabBills("PT0008"), "", "ctl01$imgEdit.x", "1")
        html = Post(html, "btLabBottomRate", "$txtFooterDis", "10", "$txtFooterCoPercent", "10.00")
        ' 10 % off 800; the co-payment is 10 % of the net amount.
        Assert.Equal({"80", "720", "72"}, {"DisAmnt", "Amount", "CoPaymnt"}.Select(Function(c) PageClient.Value(html, "rptLabBillBottom_ctl04_txtFooter" & c)))
        html = Post(Post(html, "", "$imgAdd.x", "1", "$txtFooterDis", "10", "$txtFooterCoPercent", "10.00"), "btnLabSave")
        Assert.Contains("Data updated successfully", html)
        Assert.Equal("800.00 80.00 720.00 72.00", Db.Scalar("SELECT concat_ws(' ', pdn_rate, pdn_disamt, pdn_netamt, pdn_copayment) FROM billdetl WHERE pdc_desc = 'LIPID PROFILE'"))
        ' Only the bill of the lines changes: patient pays 72 + 120 + 1500 (not covered).
        Assert.Equal("LB-0008 3500.00 350.00 3150.00, LB-0009 3420.00 1692.00 1728.00", Db.Scalar("SELECT string_agg(concat_ws(' ', bm_no, bmn_netamt, " &
            "rpn_ptpayable, bmn_credit), ', ' ORDER BY bm_no) FROM billmaster WHERE ip_no = 'IP0008'"))
        Db.Scalar("DELETE FROM tracelock")
        html = New PageClient().LoadPatient("ADMIN", "PT0008")
        Assert.Equal({"3000", "3420", "6000"}, PageClient.Column(html, "rptcrdetails", "tblNETAMT"))
    End Sub

    <Fact>
    Public Sub CoPaymentOnGrossStaysWhenTheDiscountChanges()
        Dim html As String = Post(OpenLabBills("PT0002"), "", "ctl01$imgEdit.x", "1")
        html = Post(html, "btLabBottomRate", "$txtFooterDis", "10", "$txtFooterCoPercent", "10.00")
        Assert.Equal({"360", "40"}, {"Amount", "CoPaymnt"}.Select(Function(c) PageClient.Value(html, "rptLabBillBottom_ctl03_txtFooter" & c)))
    End Sub

    <Fact>
    Public Sub RefundViewListsTheRefundOfTheBill()
        Dim html As String = OpenLabBills("PT0008")
        ' Only the refunded bill offers its refunds.
        Assert.Equal({"Refund"}, PageClient.Column(html, "rptLabBills", "imgSearch"))
        html = Post(html, "btnLabRefund", "hdBmcSlNo", PageClient.Column(html, "rptLabBills", "hdLabBmcSlno")(0))
        Assert.Equal({"RF-0008"}, PageClient.Column(html, "rptBillRefund", "hidrfno"))
        Assert.Matches("RF-0008[\s\S]*?06/03/2024 03:30:00 pm\s*</td>\s*<td[^>]*>\s*500.00", html)
    End Sub

End Class
