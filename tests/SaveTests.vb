''' <summary>
''' Saves drugs added through the footer with btSave and checks what reaches the database: the dose
''' rows each schedule gets, the flags of a brought drug, and the pharmacy request with its
''' quantity. Expected dose times are built by Tomorrow and compared with the formatted rows that
''' Doses returns. The empty-list case checks the page's warning instead.
''' </summary>
Public Class SaveTests
    Inherits PageTest

    Public Sub New(ByVal Host As HostFixture)
        MyBase.New(Host)
    End Sub

    Private Function Doses(ByVal Brand As String) As String()
        ' Lists the dose times of a brand's schedules numbered above 3 in time order. They are
        ' formatted as yyyy-MM-dd HH:mm so they compare as plain strings.
        Return Host.Query("SELECT D.PDD_DATE FROM DRUG_SCHEDULE_DOSE D JOIN DRUG_SCHEDULE S ON S.PDC_SLNO = D.PDC_SLNO WHERE S.IT_CODE = @p0 " &
            "AND S.PDC_SLNO > 3 ORDER BY D.PDD_DATE", Brand).Rows.Cast(Of DataRow).Select(Function(row) CDate(row(0)).ToString("yyyy-MM-dd HH:mm", Globalization.CultureInfo.InvariantCulture)).ToArray
    End Function

    Private Shared Function Tomorrow(ByVal Days As Integer, ByVal Hour As Integer) As String
        ' Days counts on from tomorrow, so Tomorrow(1, 20) is the day after tomorrow at 20:00.
        Return Date.Today.AddDays(1 + Days).AddHours(Hour).ToString("yyyy-MM-dd HH:mm", Globalization.CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub SavesTheDrugsWithTheirDoseTimes()
        OpenPage()
        AddDrug("IT001", "BD", "2")
        AddDrug("IT006", "TDS", "1")
        Page.Click("btSave")
        Assert.Contains("ShowError('Info','Drug Scheduled');", Page.Html)
        Dim today As String = TextOf("tblScheduledToday", "divOtherAdvice")
        Assert.Contains("Calpol 500 Twice a day, Oral " & Date.Today.AddDays(1).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture) & " 08:00:00 AM " &
                        Date.Today.AddDays(2).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture) & " 08:00:00 PM 2 Days 1", today)
        Assert.Contains("Emeset 4 Three times a day, Oral", today)
        ' BD for 2 days gives 08:00 and 20:00 on each of two days, four doses in all; TDS for 1
        ' day gives three.
        Assert.Equal({Tomorrow(0, 8), Tomorrow(0, 20), Tomorrow(1, 8), Tomorrow(1, 20)}, Doses("IT001"))
        Assert.Equal({Tomorrow(0, 8), Tomorrow(0, 14), Tomorrow(0, 20)}, Doses("IT006"))
        Assert.Empty(ListedBrands())
    End Sub

    <Fact>
    Public Sub DaysToGiveFollowThePeriodTypeAndTheFrequencyDuration()
        OpenPage()
        AddDrug("IT001", "OD", "1", "M")
        AddDrug("IT002", "BD", "1", "W")
        AddDrug("IT003", "EOD", "6", "D")
        AddDrug("IT006", "OD", "1", "H")
        Page.Click("btSave")
        ' One month of OD gives 30 doses and one week of BD gives 14. EOD over 6 days falls on
        ' days 1, 3 and 5. One hour of OD still gives a single dose.
        Assert.Equal(30, Doses("IT001").Length)
        Assert.Equal(14, Doses("IT002").Length)
        Assert.Equal({Tomorrow(0, 9), Tomorrow(2, 9), Tomorrow(4, 9)}, Doses("IT003"))
        Assert.Equal({Tomorrow(0, 8)}, Doses("IT006"))
    End Sub

    <Fact>
    Public Sub OnceOnlyGivesOneDose()
        OpenPage()
        FillFooter("IT006", "TDS", "3")
        ' Ticking once-only makes a three-day TDS schedule save just one dose.
        Page.Field("chk_FooterOneTime") = "on"
        Page.Click("Rptr_DrugSchedule$ExtrFoodBtnAdd")
        Page.Click("btSave")
        Assert.Equal({Tomorrow(0, 8)}, Doses("IT006"))
    End Sub

    <Fact>
    Public Sub BroughtDrugWaitsForApproval()
        OpenPage()
        FillFooter("IT006")
        Page.Field("chk_FooterExtrMed") = "on"
        Page.Click("Rptr_DrugSchedule$ExtrFoodBtnAdd")
        Page.Click("btSave")
        Dim saved As DataRow = Host.Query("SELECT * FROM DRUG_SCHEDULE WHERE IT_CODE = 'IT006'").Rows(0)
        ' A brought drug is saved with BROUGHT_DRUG and APPROVED both Y, and no pharmacy request
        ' is made for it.
        Assert.Equal({"Y", "Y"}, {saved("BROUGHT_DRUG"), saved("APPROVED")})
        Dim row As String = TextOf("tblScheduledToday", "divOtherAdvice")
        Assert.Matches("Emeset 4.*BD", row)
        Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Page.Html, "title='Approval Pending'").Count)
        Assert.Equal(0, Host.Query("SELECT * FROM PHARMACY_REQUEST").Rows.Count)
    End Sub

    <Fact>
    Public Sub PharmacyRequestFollowsTheNurseStation()
        OpenPage()
        FillFooter("IT001")
        ' The Total typed here becomes the request's quantity, sent to PH02, the pharmacy selected
        ' when the page opens.
        Page.Field("txt_FooterTotal") = "4"
        Page.Click("Rptr_DrugSchedule$ExtrFoodBtnAdd")
        Page.Click("btSave")
        Assert.Equal({"PH02", "IT001", "4"}, Host.Query("SELECT PH_CODE, IT_CODE, QTY FROM PHARMACY_REQUEST").Rows(0).ItemArray.Select(Function(v) v.ToString))
        ' Once requests are disabled for the station, a later save adds none, so the count stays
        ' at one.
        Host.Query("UPDATE NURSE_STATION SET ENABLE_PHARM_REQ = 'N' WHERE NS_CODE = 'NS01'")
        OpenPage()
        Assert.Contains("Medicine Request to Pharmacy Not Allowed", Page.Html)
        AddDrug("IT006")
        Page.Click("btSave")
        Assert.Equal(1, Host.Query("SELECT * FROM PHARMACY_REQUEST").Rows.Count)
    End Sub

    <Fact>
    Public Sub EmptyListIsNotSaved()
        OpenPage()
        Page.Click("btSave")
        Assert.Contains("ShowError('Warning','Invalid Action Performed [Schedule List is Empty]')", Page.Html)
    End Sub
End Class
