Imports System.Globalization
Imports System.IO

Namespace GlobalUtility

    ''' <summary>General helpers the page uses: script registration, session check, dates, the error log.</summary>
    Public Class GenFunction

        ''' <summary>Appends a line for the message and the exception to App_Data/Logs/ErrorLog.txt.</summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal moduleCode As String, ByVal screen As String)
            Dim folder As String = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data", "Logs")
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "ErrorLog.txt"), DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & " " & message & Environment.NewLine & If(ex Is Nothing, "", ex.ToString() & Environment.NewLine))
        End Sub

        ''' <summary>Sends a request that has no signed-in user to the sign-in page.</summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session Is Nothing OrElse context.Session("UserCode") Is Nothing Then
                context.Response.Redirect("~/SignIn.aspx")
            End If
        End Sub

        ''' <summary>Reads a date written in the given format (a date value passes through); False when it is none.</summary>
        Public Function ConvertToDate(ByVal value As Object, ByRef result As Date, ByVal format As String) As Boolean
            If TypeOf value Is Date Then
                result = value
                Return True
            End If
            Return Date.TryParseExact(Convert.ToString(value).Trim(), format, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, result)
        End Function

        Public Function GetClientIPAddress() As String
            Return HttpContext.Current.Request.UserHostAddress
        End Function

        Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Registers a script through the page's ScriptManager, inside $(document).ready when documentReady is set.</summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, Optional ByVal documentReady As Boolean = False)
            If documentReady Then
                script = "$(document).ready(function() { " & script & " });"
            End If
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

    End Class

End Namespace
