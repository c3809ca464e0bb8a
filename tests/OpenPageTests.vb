''' <summary>
''' Checks what the page shows when opened for the seed's two patients: the patient banner, the
''' doctor and pharmacy lists, the history and today's schedules, and the doctors' other advice.
''' Text is compared within sections cut between two element IDs by TextOf, with tags turned into
''' spaces, so markup does not split the expected strings.
''' </summary>
Public Class OpenPageTests
    Inherits PageTest

    Public Sub New(ByVal Host As HostFixture)
        MyBase.New(Host)
    End Sub

    <Fact>
    Public Sub OpensWithBannerListsAndAdvice()
        OpenPage()
        Dim banner As String = TextOf("divPatientBanner", "divOptions")
        Assert.Contains("Ravi Menon, M/ 45Y 3M", banner)
        Assert.Contains("Private Room Room Room 204 Bed No B-12", banner)
        Assert.Contains("Second Floor Station", banner)
        Assert.Contains("<option value=""D003"">Dr. Farid Rahman</option>", Page.Html)
        Assert.Contains("<option selected=""selected"" value=""PH02"">Ward Pharmacy</option>", Page.Html)
        Assert.Contains("Medicine Request to Pharmacy Allowed", Page.Html)
        ' Only the digit pattern of the date is matched, because the date changes with each run.
        Assert.Matches("Amoxicillin Mox 250 Twice a day, Oral \d\d/\d\d/\d{4} 08:00:00 AM", TextOf("tblHistory", "divScheduledToday"))
        Dim today As String = TextOf("tblScheduledToday", "divOtherAdvice")
        Assert.Contains("Calpol 500 Three times a day, Oral", today)
        Assert.Contains("08:00:00 PM 1 Days 1", today)
        Assert.Contains("Pan 40", today)
        ' The approval image must appear within the same row as the Pan 40 entry, since the
        ' pattern may not cross a </tr>.
        Assert.Matches("(?s)rptr_TableScheduledToday\$ctl\d+\$hdnMedDesc""[^>]*value=""Pan 40""(?:(?!</tr>).)*ApprovalReq\.png", Page.Html)
        Dim advice As String = TextOf("divOtherAdviceData", "divButtons")
        Assert.Contains("1 Dr. Anil Kumar", advice)
        Assert.Contains("2 Dr. Farid Rahman", advice)
        Assert.Contains("Low salt diet; keep the head end raised.", advice)
    End Sub

    <Fact>
    Public Sub PatientWithoutAdviceSaysSo()
        OpenPage("IP2002", "P1002")
        Assert.Contains("Asha Das, F/ 8M 12D", TextOf("divPatientBanner", "divOptions"))
        Assert.Contains("There are no Other Advice Entered by Doctors for this Patient", TextOf("divOtherAdviceData", "divButtons"))
        ' No row controls may appear between the history table and the advice section for this
        ' patient.
        Assert.DoesNotMatch("(?s)id=""tblHistory"".*(hdnRowNumber|ExtrFoodBtn).*id=""divOtherAdvice""", Page.Html)
    End Sub
End Class
