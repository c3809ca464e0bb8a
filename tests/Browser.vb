Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Web

' Drives the page as a browser does: opens it (through the sign-in), reads its form, and posts the whole form
' back with the fields a test sets and the control it clicks, disabled fields too, as the page's UpdatePanel does.
Public Class Browser
    Private ReadOnly Cookies As New CookieContainer
    ''' <summary>
    ''' Each entry is a four-string array: the posted name, the lower-cased type (or "textarea" or
    ''' "select"), the value to send, and "True" or "False" for whether the field goes into the
    ''' post. ReadForm rebuilds the list from every response.
    ''' </summary>
    Private Controls As New List(Of String())   ' name, type, value, checked
    ''' <summary>
    ''' Html and Url hold the last response's body and its final address after any redirects. Click
    ''' resolves the form's action against Url.
    ''' </summary>
    Public Html As String
    Public Url As String

    Public Function Open(ByVal Address As String) As String
        Return Send(Address, Nothing)
    End Function

    ' The value of the form field whose name is Name or ends with $Name; Nothing when it is not posted.
    Public Property Field(ByVal Name As String) As String
        Get
            Dim control As String() = Find(Name)
            ' An unchecked checkbox keeps its value but is flagged False, so the getter reports
            ' Nothing, just as a browser leaves it out of the post.
            Return If(control(3) = "True", control(2), Nothing)
        End Get
        Set(ByVal value As String)
            Dim control As String() = Find(Name)
            ' Setting Nothing drops the field from the post. For a checkbox, any other value only
            ' checks it and keeps the value read from the page, such as "on".
            control(3) = (value IsNot Nothing).ToString
            If value IsNot Nothing AndAlso control(1) <> "checkbox" Then control(2) = value
        End Set
    End Property

    Public Function Has(ByVal Name As String) As Boolean
        ' Matches the whole name or its trailing $-segments, without Find's repeater form. It
        ' returns False instead of throwing when nothing or several fields match.
        Return Controls.Any(Function(c) c(0) = Name OrElse c(0).EndsWith("$" & Name))
    End Function

    ' Posts the form back as the click of a button, an image button, or (with PostBack) a __doPostBack link.
    Public Function Click(ByVal Name As String, Optional ByVal PostBack As Boolean = False) As String
        Dim control As String() = Find(Name)
        Dim posted As New List(Of String)
        For Each field As String() In Controls
            ' Submit, image and button inputs are skipped because only the clicked one is sent.
            ' With PostBack, the page's own __EVENTTARGET is dropped so the one added below is the
            ' only one.
            If field(3) = "True" AndAlso Not {"submit", "image", "button"}.Contains(field(1)) AndAlso Not (PostBack AndAlso field(0) = "__EVENTTARGET") Then
                posted.Add(HttpUtility.UrlEncode(field(0)) & "=" & HttpUtility.UrlEncode(field(2)))
            End If
        Next
        Dim key As String = HttpUtility.UrlEncode(control(0))
        If PostBack Then
            posted.Add("__EVENTTARGET=" & key)
        ElseIf control(1) = "image" Then
            ' ASP.NET recognises an image button's click by the name.x and name.y keys, so any
            ' coordinates will do.
            posted.Add(key & ".x=5")
            posted.Add(key & ".y=5")
        Else
            posted.Add(key & "=" & HttpUtility.UrlEncode(control(2)))
        End If
        ' The action attribute is HTML-encoded, so it is decoded first and then resolved against
        ' Url, which also handles a relative action.
        Dim action As String = HttpUtility.HtmlDecode(Regex.Match(Html, "<form[^>]*action=""([^""]*)""").Groups(1).Value)
        Return Send(New Uri(New Uri(Url), action).ToString, String.Join("&", posted))
    End Function

    ' A field by its whole name, by the end of its name, or as "Repeater$Name" by its repeater and the end of its name.
    Private Function Find(ByVal Name As String) As String()
        Dim found = Controls.Where(Function(c) c(0) = Name).ToList
        ' Fallback: the field's name must end with Name's last $-segment and, when Name has a $,
        ' start with its first segment. For example, "rptr_History$ExtrFoodBtnEdit" matches
        ' "rptr_History$ctl01$ExtrFoodBtnEdit".
        If found.Count = 0 Then found = Controls.Where(Function(c) c(0).EndsWith("$" & Name.Split("$"c).Last) AndAlso
            (Not Name.Contains("$") OrElse c(0).StartsWith(Name.Split("$"c).First & "$"))).ToList
        ' Both no match and several matches throw, so a test never sets or clicks a field it did
        ' not mean.
        If found.Count <> 1 Then Throw New InvalidOperationException(found.Count & " form fields are named " & Name)
        Return found(0)
    End Function

    Private Function Send(ByVal Address As String, ByVal Body As String) As String
        Dim request As HttpWebRequest = WebRequest.Create(Address)
        request.CookieContainer = Cookies
        If Body IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using writer As New StreamWriter(request.GetRequestStream())
                writer.Write(Body)
            End Using
        End If
        Try
            Using response As HttpWebResponse = request.GetResponse(), reader As New StreamReader(response.GetResponseStream())
                Html = reader.ReadToEnd()
                Url = response.ResponseUri.ToString
            End Using
        Catch ex As WebException When ex.Response IsNot Nothing
            ' Error statuses arrive as a WebException. The server's error page is flattened to
            ' text (style and script blocks and tags removed, whitespace collapsed) and added to
            ' the message so a failing test shows it.
            Dim text As String = New StreamReader(ex.Response.GetResponseStream()).ReadToEnd()
            Throw New WebException(ex.Message & " " & Regex.Replace(Regex.Replace(text, "(?s)<(style|script).*?</\1>|<[^>]*>", " "), "\s+", " "), ex)
        End Try
        ' Every response, an Open as well as a Click, reparses the form, so values set before a
        ' Click are replaced by whatever the returned page holds.
        ReadForm()
        Return Html
    End Function

    Private Function Attribute(ByVal Tag As String, ByVal Name As String) As String
        Dim match As Match = Regex.Match(Tag, "\s" & Name & "=""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(match.Success, HttpUtility.HtmlDecode(match.Groups(1).Value), Nothing)
    End Function

    Private Sub ReadForm()
        Controls = New List(Of String())
        For Each match As Match In Regex.Matches(Html, "<input\b[^>]*>|<textarea\b[^>]*>(.*?)</textarea>|<select\b[^>]*>(.*?)</select>", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            Dim tag As String = Regex.Match(match.Value, "^<[^>]*>").Value
            Dim name As String = Attribute(tag, "name")
            If name Is Nothing Then Continue For
            Dim type As String = If(Attribute(tag, "type"), "text").ToLower
            ' A checkbox without a value attribute posts "on", as browsers do; other inputs
            ' default to an empty value.
            Dim value As String = If(Attribute(tag, "value"), If(type = "checkbox", "on", ""))
            Dim posted As Boolean = type <> "checkbox" OrElse Attribute(tag, "checked") IsNot Nothing
            If tag.StartsWith("<textarea", StringComparison.OrdinalIgnoreCase) Then
                type = "textarea"
                ' Leading CR and LF are trimmed because HTML drops a newline that directly follows
                ' the opening textarea tag.
                value = HttpUtility.HtmlDecode(match.Groups(1).Value).TrimStart(ChrW(13), ChrW(10))
            ElseIf tag.StartsWith("<select", StringComparison.OrdinalIgnoreCase) Then
                type = "select"
                Dim options As MatchCollection = Regex.Matches(match.Groups(2).Value, "<option\b[^>]*>")
                ' The first option containing "selected" wins; with none, the first option is
                ' taken, as a browser shows it. A select with no options is not posted.
                Dim chosen = options.Cast(Of Match).FirstOrDefault(Function(o) o.Value.Contains("selected"))
                If chosen Is Nothing AndAlso options.Count > 0 Then chosen = options(0)
                posted = chosen IsNot Nothing
                value = If(chosen Is Nothing, "", If(Attribute(chosen.Value, "value"), ""))
            End If
            Controls.Add({name, type, value, posted.ToString})
        Next
    End Sub
End Class
