' Stand-in for the wider hospital program's sign-in, which this project does not hold.
' SignIn.aspx?user=CODE (or its small form) takes a user code, no password, reads that user's row
' from usermaster, sets the session keys the page reads and goes to the page. Mapped in web.config.
Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim userCode As String = context.Request("user")
        If String.IsNullOrEmpty(userCode) Then
            context.Response.ContentType = "text/html"
            context.Response.Write("<form method=""post"">User code <input name=""user"" /> <input type=""submit"" value=""Sign in"" /></form>")
            Return
        End If
        Dim dt As DataTable = GlobalProc.ExecuteDataTable("SELECT us_code, usc_name, mh_code, ou_code FROM usermaster WHERE us_code = @p0", userCode)
        If dt.Rows.Count = 0 Then
            context.Response.StatusCode = 403
            context.Response.Write("Unknown user.")
            Return
        End If
        context.Session("UserCode") = dt.Rows(0)("us_code").ToString()
        context.Session("UserName") = dt.Rows(0)("usc_name").ToString()
        context.Session("HoCode") = dt.Rows(0)("mh_code").ToString()
        context.Session("OutletCode") = dt.Rows(0)("ou_code").ToString()
        ' The wider program's counter selection is not part of this project: a fixed counter code stands in.
        context.Session("IpCounter") = "CN01"
        context.Response.Redirect("~/IP/DischargeBilling.aspx", False)
    End Sub

End Class
