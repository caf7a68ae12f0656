' The page's string resource: its markup stays well formed and its script holds every client
' function that the server code calls through RunScript.
Public Class PageResourceTests

    <Fact>
    Public Sub PageMarkupIsBalancedAndScriptDefinesServerCalledFunctions()
        Dim client As New PageClient
        Dim html As String = client.SignIn("ADMIN")
        For Each element In {"div", "table", "tr", "td", "select", "script"}
            Assert.Equal(Regex.Matches(html, "<" & element & "[\s>]").Count, Regex.Matches(html, "</" & element & ">").Count)
        Next
        For Each name In {"ShowError", "adjheight", "setPageNation", "setPageNation1", "setPageNation2", "setPageNationRent",
                          "converttodaecimal", "ShowRecalculation", "ShowRecalculateDialog", "setBckgClr", "dateload",
                          "StaffCreditSetting", "ShowPatientEmpDetail", "ShowParamDialog", "ShowModifiedBills", "PtIdServer",
                          "FormatLabDetail", "ShowPackageDialog", "ShowPackageConfirmDialog", "ShowPrintDialog"}
            Assert.Matches("function " & name & "\s*\(", html)
        Next
    End Sub

End Class
