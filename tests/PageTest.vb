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

    ' The page's address for the seed's patient IP2001 (or another), as the hospital system links to it.
    Protected Function PageUrl(Optional ByVal IpNo As String = "IP2001", Optional ByVal PtNo As String = "P1001") As String
        Return Host.BaseUrl & "NS/DrugScheduling.aspx?IpNo=" & IpNo & "&Pt_No=" & PtNo & "&DoCode=D001&AdmitDate=" &
            Date.Today.AddDays(-3).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    Protected Function OpenPage(Optional ByVal IpNo As String = "IP2001", Optional ByVal PtNo As String = "P1001") As String
        Return Page.Open(PageUrl(IpNo, PtNo))
    End Function

    ' The page's text from the element with one ID to the element with another, tags left out.
    Protected Function TextOf(ByVal StartId As String, ByVal EndId As String) As String
        Dim start As Integer = Page.Html.IndexOf("id=""" & StartId & """")
        Dim text As String = Page.Html.Substring(start, Page.Html.IndexOf("id=""" & EndId & """", start) - start)
        Return Regex.Replace(Regex.Replace(text, "<[^>]*>", " "), "\s+", " ")
    End Function
    Protected Shared Function At(ByVal Time As Date) As String
        Return Time.ToString("dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
    End Function

    ' Fills the footer with a brand of the seed as its look-ups do and takes the frequency's dose times with the
    ' clock button. The default time, tomorrow night, is after the seed's
    ' running schedules of paracetamol and amoxicillin end. Fields the page hides are left out.
    Protected Sub FillFooter(ByVal Brand As String, Optional ByVal Frequency As String = "BD", Optional ByVal Period As String = "2",
                          Optional ByVal PeriodType As String = "D", Optional ByVal Time As Date = Nothing)
        Dim drug As DataRow = Host.Query("SELECT I.*, G.CMC_DESC, U.UOM_DESC FROM ITEM I JOIN GENERIC G ON G.CM_CODE = I.CM_CODE " &
            "JOIN UOM U ON U.UOM_CODE = I.UOM_CODE WHERE I.IT_CODE = @p0", Brand).Rows(0)
        Dim dosage As DataRow = Host.Query("SELECT * FROM FREQUENCY WHERE FM_CODE = @p0", Frequency).Rows(0)
        Dim fields As New Dictionary(Of String, Object) From {{"txt_FooterGenericType", drug("CMC_DESC")}, {"hdn_FooterGenericCode", drug("CM_CODE")},
            {"txt_FooterMedName", drug("ITC_DESC")}, {"hdn_FooterMedCode", Brand}, {"hdn_FooterCateg", drug("CATAGORY")},
            {"txt_FooterStrength", drug("STRENGTH")}, {"txt_FooterUom", drug("UOM_DESC")}, {"hdn_FooterUomCode", drug("UOM_CODE")},
            {"txt_FooterQty", "1"}, {"txt_FooterDosage", dosage("FMC_DESC")}, {"hdn_FooterDosageCode", Frequency},
            {"hdn_FooterDosageDSCode", dosage("FMN_DSCODE")}, {"hdn_FooterDoseTime", ""},
            {"txt_FooterTime", At(If(Time = Nothing, Date.Today.AddDays(1).AddHours(21), Time))}}
        For Each field In fields.Where(Function(f) Page.Has(f.Key))
            Page.Field(field.Key) = field.Value.ToString
        Next
        Page.Click("ImageButton2")
        Page.Field("txt_FooterRoute") = "Oral"
        Page.Field("hdn_FooterRouteCode") = "R01"
        If Page.Has("txt_FooterDay") Then
            Page.Field("txt_FooterDay") = Period
            Page.Field("cmdPeriodType") = PeriodType
        End If
    End Sub

    ' The same, and adds the drug to the schedule list.
    Protected Sub AddDrug(ByVal Brand As String, Optional ByVal Frequency As String = "BD", Optional ByVal Period As String = "2",
                          Optional ByVal PeriodType As String = "D", Optional ByVal Time As Date = Nothing)
        FillFooter(Brand, Frequency, Period, PeriodType, Time)
        Page.Click("Rptr_DrugSchedule$ExtrFoodBtnAdd")
    End Sub

    ' The brand names of the schedule list's rows that show.
    Protected Function ListedBrands() As String()
        Return Regex.Matches(Page.Html, "name=""Rptr_DrugSchedule\$ctl\d+\$hdnMedName""[^>]*value=""([^""]*)""").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray
    End Function
End Class
