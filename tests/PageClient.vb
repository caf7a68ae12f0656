' Drives the hosted site as a browser does: keeps the session cookie, signs in through the
' stand-in, GETs the page, posts its form back and calls its page methods.
Public Class PageClient
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    Public Const PagePath As String = "/IP/DischargeBilling.aspx"
    Public ReadOnly Cookies As New CookieContainer
    Public Status As HttpStatusCode
    Public Location As String

    ' GET (form and json Nothing), POST of url-encoded fields or POST of a JSON body; returns the body, sets Status and Location.
    Public Function Send(ByVal path As String, Optional ByVal form As IDictionary(Of String, String) = Nothing, Optional ByVal follow As Boolean = True, Optional ByVal json As String = Nothing) As String
        Dim req As HttpWebRequest = CType(WebRequest.Create(BaseUrl & path), HttpWebRequest)
        req.CookieContainer = Cookies
        req.AllowAutoRedirect = follow
        If form IsNot Nothing OrElse json IsNot Nothing Then
            req.Method = "POST"
            req.ContentType = If(json Is Nothing, "application/x-www-form-urlencoded", "application/json")
            Using w As New IO.StreamWriter(req.GetRequestStream())
                w.Write(If(json, String.Join("&", form.Select(Function(f) WebUtility.UrlEncode(f.Key) & "=" & WebUtility.UrlEncode(If(f.Value, ""))))))
            End Using
        End If
        Dim resp As HttpWebResponse
        Try
            resp = CType(req.GetResponse(), HttpWebResponse)
        Catch ex As WebException When ex.Response IsNot Nothing
            resp = CType(ex.Response, HttpWebResponse)
        End Try
        Using resp
            Status = resp.StatusCode
            Location = resp.Headers("Location")
            Using r As New IO.StreamReader(resp.GetResponseStream())
                Return r.ReadToEnd()
            End Using
        End Using
    End Function

    Public Function SignIn(ByVal user As String) As String
        Return Send("/SignIn.aspx?user=" & Uri.EscapeDataString(user))
    End Function

    ' Posts the page's form back as a browser does: its fields (inputs, ticked boxes, chosen options; not disabled ones), then
    ' the given fields over them (Nothing leaves a field out, as an unticked box).
    Public Function PostBack(ByVal html As String, ByVal fields As IDictionary(Of String, String)) As String
        Dim form As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(html, "<input[^>]*>|<select[^>]*>.*?</select>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim tag As String = Regex.Match(m.Value, "^<[^>]*>").Value
            Dim name As String = Attr(tag, "name")
            Dim type As String = If(Attr(tag, "type"), "select").ToLower()
            If name Is Nothing OrElse tag.Contains(" disabled") OrElse {"submit", "button", "image"}.Contains(type) OrElse
                ({"checkbox", "radio"}.Contains(type) AndAlso Not tag.Contains(" checked")) Then Continue For
            If type = "select" Then tag = Regex.Match(m.Value, "<option[^>]*selected[^>]*>|$", RegexOptions.IgnoreCase).Value & Regex.Match(m.Value, "<option[^>]*>").Value
            form(name) = WebUtility.HtmlDecode(If(Attr(tag, "value"), If(type = "checkbox", "on", "")))
        Next
        For Each f In fields
            If f.Value Is Nothing Then form.Remove(f.Key) Else form(f.Key) = f.Value
        Next
        Return Send(PagePath, form)
    End Function

    ' Calls a page method with a JSON body, as the page's script does; returns its JSON answer.
    Public Function PageMethod(ByVal name As String, ByVal json As String) As String
        Return Send(PagePath & "/" & name, json:=json)
    End Function

    ' Clicks a server button of the page: posts the form back for it.
    Public Function Click(ByVal html As String, ByVal target As String) As String
        Return PostBack(html, New Dictionary(Of String, String) From {{"__EVENTTARGET", target}, {"__EVENTARGUMENT", ""}})
    End Function

    ' Signs in and loads a patient into a new bill, as entering the number in the page does.
    Public Function LoadPatient(ByVal user As String, ByVal number As String) As String
        Dim html As String = SignIn(user)
        Return PostBack(html, New Dictionary(Of String, String) From {{"__EVENTTARGET", "txtptIDserver"}, {"__EVENTARGUMENT", ""}, {"txtPatientID", number}})
    End Function

    ' Opens the one saved bill (PT0001's) in the user's page in edit mode, with the fields the search sets.
    Public Function ReopenSavedBill(ByVal user As String) As String
        Return PostBack(SignIn(user), New Dictionary(Of String, String) From {
            {"__EVENTTARGET", "txtptIDserver"}, {"txtPatientID", "PT0001"}, {"hidmode", "E"}, {"hddmcslnoforprint", Db.Scalar("SELECT dmc_slno FROM dischargebill")},
            {"hidsrchbmno", Db.Scalar("SELECT dm_no FROM dischargebill")}, {"hidAdmit", "01/03/2024 10:00:00 AM"}, {"hidDischarge", "05/03/2024 09:00:00 AM"}})
    End Function

    ' The value attribute of the element whose id is given.
    Public Shared Function Value(ByVal html As String, ByVal id As String) As String
        Return WebUtility.HtmlDecode(Attr(Tag(html, id), "value"))
    End Function

    ' The values of one column (by control id) of a repeater, row by row.
    Public Shared Function Column(ByVal html As String, ByVal repeater As String, ByVal control As String) As List(Of String)
        Return Regex.Matches(html, "<[a-z]+[^>]*\sid=""" & repeater & "_ctl\d+_" & control & "_\d+""[^>]*>", RegexOptions.IgnoreCase).Cast(Of Match)().Select(Function(m) WebUtility.HtmlDecode(Attr(m.Value, "value"))).ToList()
    End Function

    Public Shared Function Attr(ByVal tag As String, ByVal name As String) As String
        Dim m As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(m.Success, m.Groups(1).Value, Nothing)
    End Function

    ' The opening tag of the element whose id is given.
    Public Shared Function Tag(ByVal html As String, ByVal id As String) As String
        Return Regex.Match(html, "<[a-z]+[^>]*\sid=""" & id & """[^>]*>", RegexOptions.IgnoreCase).Value
    End Function

    ' The option texts of the select whose id is given.
    Public Shared Function Options(ByVal html As String, ByVal id As String) As List(Of String)
        Dim sel As String = Regex.Match(html, "<select[^>]*\sid=""" & id & """[^>]*>.*?</select>", RegexOptions.IgnoreCase Or RegexOptions.Singleline).Value
        Return Regex.Matches(sel, "<option[^>]*>([^<]*)</option>", RegexOptions.IgnoreCase).Cast(Of Match)().Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value).Trim()).ToList()
    End Function
End Class

' Reads and prepares the test database that the site uses.
Public Class Db
    Public Shared ReadOnly ConnectionString As String = If(Environment.GetEnvironmentVariable("DB_CONNECTION"), "Host=127.0.0.1;Port=5432;Database=dischargebilling;Username=app;Password=app")

    Public Shared Function Scalar(ByVal sql As String, ParamArray values() As Object) As Object
        Using con As New Npgsql.NpgsqlConnection(ConnectionString), cmd As New Npgsql.NpgsqlCommand(sql, con)
            con.Open()
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ' Takes every saved discharge bill, with its lines, room lines, advances and locks, off the seeded admissions.
    Public Shared Sub RemoveBills()
        Scalar("DELETE FROM tracelock; DELETE FROM disbilladvance; DELETE FROM dischargebilldetl; DELETE FROM dischargeroomdetl; DELETE FROM dischargeroom; " &
               "DELETE FROM dischargebill; UPDATE ipcharge SET dmc_slno = NULL; UPDATE billmaster SET dmc_slno = NULL; UPDATE surgery SET dmc_slno = NULL")
    End Sub
End Class
