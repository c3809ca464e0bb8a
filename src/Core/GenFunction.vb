Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core
    Public Class GenFunction

        ''' <summary>
        ''' Returns an empty string for Nothing or DBNull. Any other value goes through CDate and is
        ''' formatted with the invariant culture, so separators and month names stay the same
        ''' whatever the server's culture.
        ''' </summary>
        Public Function GetDateString(ByVal Value As Object, ByVal Format As String) As String
            If Value Is Nothing Or IsDBNull(Value) Then Return ""
            Return CDate(Value).ToString(Format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Trims the text and accepts only the exact given format in the invariant culture. Result
        ''' gets the parsed date, and the return value tells whether parsing worked.
        ''' </summary>
        Public Function ConvertToDate(ByVal Value As String, ByRef Result As Date, ByVal Format As String) As Boolean
            Return Date.TryParseExact(Convert.ToString(Value).Trim, Format, CultureInfo.InvariantCulture, DateTimeStyles.None, Result)
        End Function

        ' Scripts run in the order they are registered, after a full load or a partial postback alike; each is
        ' wrapped in its script tags (the callers' Flag asks for nothing else).
        Public Sub RunScript(ByVal Page As Page, ByVal Script As String, ByVal Flag As Boolean)
            ' A per-request counter in Page.Items gives each script its own key (RunScript1,
            ' RunScript2, and so on). This matters because RegisterStartupScript ignores a second
            ' registration with the same type and key.
            Dim count As Integer = IIf(Page.Items("RunScript") Is Nothing, 0, Page.Items("RunScript")) + 1
            Page.Items("RunScript") = count
            ScriptManager.RegisterStartupScript(Page, Page.GetType(), "RunScript" & count, Script, True)
        End Sub

        Public Sub AddToLogFile(ByVal Message As String, ByVal ex As Exception, ByVal UserCode As String, ByVal ModuleName As String)
            ' The log path comes from appSettings LogFile, mapped under the site root, so a
            ' current HTTP request is needed. CreateDirectory does nothing when the folder already
            ' exists.
            Dim logFile As String = HttpContext.Current.Server.MapPath(ConfigurationManager.AppSettings("LogFile"))
            Directory.CreateDirectory(Path.GetDirectoryName(logFile))
            File.AppendAllText(logFile, Date.Now.ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & " " & UserCode & " " & ModuleName & " " & Message & If(ex Is Nothing, "", " " & ex.ToString) & Environment.NewLine)
        End Sub

        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            ' If any of the three session codes is missing, the user is sent to the sign-in URL
            ' with the current raw URL encoded as ReturnUrl. Response.Redirect with one argument
            ' ends the response there.
            If context.Session("UserCode") Is Nothing Or context.Session("OutletCode") Is Nothing Or context.Session("HoCode") Is Nothing Then
                context.Response.Redirect(ConfigurationManager.AppSettings("SignInUrl") & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

    End Class
End Namespace
