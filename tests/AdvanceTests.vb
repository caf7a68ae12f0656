' The jobs on a loaded bill: keep advance, tax setting, temporary scheme, and the page methods that change the insurance and cover all procedures.
Public Class AdvanceTests

    Public Sub New()
        Db.Scalar("DELETE FROM tracelock")
    End Sub

    ' Posts paramData to a page method as the page's script does (JSON); returns the JSON answer.
    Private Shared Function CallPageMethod(ByVal client As PageClient, ByVal name As String, ByVal paramData As String) As String
        Return client.PageMethod(name, "{""paramData"":" & paramData & "}")
    End Function

    ' Loads the bill's patient again, as pressing Enter in the patient number does.
    Private Shared Function Reload(ByVal client As PageClient, ByVal html As String) As String
        Return client.PostBack(html, New Dictionary(Of String, String) From {{"__EVENTTARGET", "txtptIDserver"}, {"txtPatientID", PageClient.Value(html, "txtPatientID")}})
    End Function

    ' The text of the element whose id is given.
    Private Shared Function Text(ByVal html As String, ByVal id As String) As String
        Return Regex.Match(html, "\sid=""" & id & """[^>]*>([^<]*)<").Groups(1).Value
    End Function

    <Fact>
    Public Sub KeepAdvanceSettlesOnlyTheBillAndKeepsTheRest()
        Dim client As New PageClient
        Dim html As String = client.LoadPatient("ADMIN", "PT0601")
        ' Advances of 4000 and 1000 against a bill of 3000: without keeping, 2000 goes back to the patient.
        Assert.Equal("5000.00", PageClient.Value(html, "txtptpayadv"))
        Assert.Equal("-2000.00", PageClient.Value(html, "txtptpay"))
        html = client.PostBack(html, New Dictionary(Of String, String) From {{"__EVENTTARGET", "chkKeepAdvance"}, {"chkKeepAdvance", "on"}})
        Assert.Equal({"3000.00", "0.00"}, PageClient.Column(html, "rptAdvance", "txtAdvSettled"))
        Assert.Equal("3000.00", PageClient.Value(html, "txtptpayadv"))
        Assert.Equal("0.00", PageClient.Value(html, "txtptpay"))
        ' Unticked, the bill takes all advances again.
        html = client.PostBack(html, New Dictionary(Of String, String) From {{"__EVENTTARGET", "chkKeepAdvance"}, {"chkKeepAdvance", Nothing}})
        Assert.Equal("5000.00", PageClient.Value(html, "txtptpayadv"))
    End Sub

    <Fact>
    Public Sub TaxSettingAddsTheRoomTaxSharesWhileIncludeTaxIsTicked()
        Dim client As New PageClient
        Dim html As String = client.LoadPatient("RIVER", "PT0604")
        Assert.Equal({"0.00"}, PageClient.Column(html, "rptPtRoomSearch", "txtTotalTax"))
        html = client.PostBack(html, New Dictionary(Of String, String) From {{"__EVENTTARGET", "btnTaxSetting"}, {"chkIncludeTax", "on"}})
        ' 12 % of two days of 3000 rent and 400 nursing, the patient's, half of it the first share.
        Assert.Equal({"816.00"}, PageClient.Column(html, "rptPtRoomSearch", "txtTotalTax"))
        Assert.Equal(360D, CDec(Db.Scalar("SELECT rdn_taxsplit1ch FROM roomrentdetl d JOIN roommove m USING (rm_slno) WHERE m.ip_no = 'IP0604' AND d.pc_code = 'RENT'")))
        Assert.Equal("7616.00", PageClient.Value(Reload(client, html), "txtptpay"))
        html = client.PostBack(html, New Dictionary(Of String, String) From {{"__EVENTTARGET", "btnTaxSetting"}, {"chkIncludeTax", Nothing}})
        Assert.Equal({"0.00"}, PageClient.Column(html, "rptPtRoomSearch", "txtTotalTax"))
        Assert.Equal(0D, CDec(Db.Scalar("SELECT SUM(rdn_tottax) FROM roomrentdetl d JOIN roommove m USING (rm_slno) WHERE m.ip_no = 'IP0604'")))
    End Sub

    <Fact>
    Public Sub TemporarySchemeRepricesByItsRatesAndNoSchemeRestoresThem()
        Dim client As New PageClient
        Dim html As String = client.LoadPatient("ADMIN", "PT0602")
        html = client.PostBack(html, New Dictionary(Of String, String) From {{"__EVENTTARGET", "BtnTemScheme"}, {"cmbscheme", "SC02"}})
        Assert.Contains("ShowError('Info','Scheme changed')", html)
        html = Reload(client, html)
        ' The scheme's 400 a session and 250 a visit; the room has no scheme rate.
        Assert.Equal({"800", "750", "1000", "200"}, PageClient.Column(html, "rptcrdetails", "tblNETAMT"))
        Assert.Equal("Employee Health Scheme", Text(html, "lblscheme"))
        html = client.PostBack(html, New Dictionary(Of String, String) From {{"__EVENTTARGET", "BtnTemScheme"}, {"cmbscheme", ""}})
        Assert.Equal({"1000", "900", "1000", "200"}, PageClient.Column(Reload(client, html), "rptcrdetails", "tblNETAMT"))
    End Sub

    <Fact>
    Public Sub ChangeInsBillsAnotherInsuranceOfThePatientOnly()
        Dim client As New PageClient
        Dim html As String = client.LoadPatient("ADMIN", "PT0603")
        Dim param As String = "{""ipno"":""IP0603"",""ptno"":""PT0603"",""mhcode"":""MH01"",""sccode"":"""",""insslno"":"""
        ' Serial 1 is PT0002's insurance.
        Assert.Equal("{""d"":false}", CallPageMethod(client, "ChangeIns", param & "1""}"))
        Assert.Equal("{""d"":true}", CallPageMethod(client, "ChangeIns", param & "602""}"))
        Assert.Equal("Star Medicover", Text(Reload(client, html), "lblinsurance"))
        Assert.Equal("{""d"":true}", CallPageMethod(client, "ChangeIns", param & "601""}"))
        Assert.Equal("National Health Assurance", Text(Reload(client, html), "lblinsurance"))
    End Sub

    <Fact>
    Public Sub ChangeInsMakesTheNewInsurancesCustomerTheClientTheBillIsSavedWith()
        Dim client As New PageClient
        Dim html As String = client.LoadPatient("ADMIN", "PT0603")
        Dim param As String = "{""ipno"":""IP0603"",""ptno"":""PT0603"",""mhcode"":""MH01"",""sccode"":"""",""insslno"":"""
        CallPageMethod(client, "ChangeIns", param & "602""}")
        client.Click(Reload(client, html), "BtnTempsave")
        Dim saved As Object = Db.Scalar("SELECT cu_code FROM dischargebill WHERE ip_no = 'IP0603'")
        Db.RemoveBills()
        CallPageMethod(client, "ChangeIns", param & "601""}")
        ' Star Medicover's customer, not National Health Assurance's (CU04).
        Assert.Equal("CU06", saved)
    End Sub

    <Fact>
    Public Sub CoveredAllProceduresLeavesThePatientTheCoPayment()
        Dim client As New PageClient
        Dim html As String = client.LoadPatient("ADMIN", "PT0603")
        Assert.Equal("{""d"":true}", CallPageMethod(client, "CoveredAllProcedures", "{""ipno"":""IP0603""}"))
        html = Reload(client, html)
        ' Special nursing (800) was not covered: the patient now pays its 10 % co-payment.
        Assert.Equal({"100", "80", "100", "20"}, PageClient.Column(html, "rptcrdetails", "tblPTPAY"))
        Assert.Equal("0", PageClient.Value(html, "txtnoninsured"))
        Db.Scalar("UPDATE ipcharge SET chc_scheme = 'N', chn_copay = 0, chn_ptpay = 800, chn_noninsured = 800 WHERE ip_no = 'IP0603' AND pc_code = 'SPNU'")
    End Sub

    <Fact>
    Public Sub CoveredAllProceduresLeavesAnAdmissionWithoutInsuranceAlone()
        Dim client As New PageClient
        Dim html As String = client.LoadPatient("ADMIN", "PT0602")
        ' The page then says "Nothing was changed."; the cash patient still pays physiotherapy and visits.
        Assert.Equal("{""d"":false}", CallPageMethod(client, "CoveredAllProcedures", "{""ipno"":""IP0602""}"))
        Assert.Equal({"1000", "900", "1000", "200"}, PageClient.Column(Reload(client, html), "rptcrdetails", "tblPTPAY"))
    End Sub

End Class
