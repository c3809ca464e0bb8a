Imports System.Globalization

Public Class FooterTests
    Inherits PageTest

    Public Sub New(ByVal Host As HostFixture)
        MyBase.New(Host)
    End Sub

    Private Shared Function At(ByVal Time As Date) As String
        Return Time.ToString("dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub DosageButtonSplitsTheFrequencyIntoDoseTimes()
        OpenPage()
        Page.Field("hdn_FooterDosageCode") = "TDS"
        Page.Field("txt_FooterDosage") = "Three times a day"
        Page.Field("txt_FooterTime") = At(Date.Today.AddHours(7))
        Page.Click("ImageButton2")
        Assert.Equal(String.Join(",", {8, 14, 20}.Select(Function(hour) At(Date.Today.AddHours(hour)))), Page.Field("hdn_FooterDoseTime"))
        Assert.Contains("FrequenctSetDiv();", Page.Html)
    End Sub
End Class
