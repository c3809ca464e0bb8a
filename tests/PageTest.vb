Imports System.Globalization
Imports System.Text.RegularExpressions

' A test of the Drug Scheduling page through its real host, with a fresh database and a new browser.
<Collection("Host")>
Public MustInherit Class PageTest
    Protected ReadOnly Host As HostFixture
    Protected ReadOnly Page As New Browser

    Protected Sub New(ByVal Host As HostFixture)
        Me.Host = Host
        Host.ResetDatabase()
    End Sub

    ' Opens the page for the seed's patient IP2001 (or another), as the hospital system links to it.
    Protected Function OpenPage(Optional ByVal IpNo As String = "IP2001", Optional ByVal PtNo As String = "P1001") As String
        Return Page.Open(Host.BaseUrl & "NS/DrugScheduling.aspx?IpNo=" & IpNo & "&Pt_No=" & PtNo & "&DoCode=D001&AdmitDate=" &
            Date.Today.AddDays(-3).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
    End Function

    ' The page's text from the element with one ID to the element with another, tags left out.
    Protected Function TextOf(ByVal StartId As String, ByVal EndId As String) As String
        Dim start As Integer = Page.Html.IndexOf("id=""" & StartId & """")
        Dim text As String = Page.Html.Substring(start, Page.Html.IndexOf("id=""" & EndId & """", start) - start)
        Return Regex.Replace(Regex.Replace(text, "<[^>]*>", " "), "\s+", " ")
    End Function
End Class
