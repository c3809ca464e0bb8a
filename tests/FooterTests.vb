Imports System.Globalization

Public Class FooterTests
    Inherits PageTest

    Public Sub New(ByVal Host As HostFixture)
        MyBase.New(Host)
    End Sub

    ''' <summary>
    ''' Calls the page's look-up endpoint directly with a GET and returns the JSON body. The Browser
    ''' still parses it for form fields and finds none.
    ''' </summary>
    Private Function LookUp(ByVal Query As String) As String
        Return Page.Open(Host.BaseUrl & "AjaxRequest.aspx?ReqType=EMR-GetMedicine&DoCode=D001&" & Query)
    End Function

    <Fact>
    Public Sub LookUpAnswersFromTheDatabase()
        Assert.Equal("[{""Code"":""G001"",""Name"":""Paracetamol""}]", LookUp("Mode=GENERIC&Filter=par&Favourite=false"))
        Assert.Equal("[{""Code"":""IT001"",""Name"":""Calpol 500"",""Categ"":""T"",""Strength"":""500 mg"",""UomCode"":""U01"",""Uom"":""Tablet"",""External"":""N""}]",
                     LookUp("Mode=MEDICINE&Filter=&Favourite=false&Generic=G001&External=false"))
        Assert.Equal("[{""Code"":""TDS"",""Name"":""Three times a day"",""DSCode"":3,""Days"":1}]", LookUp("Mode=FREQUENCY&Filter=three"))
        Assert.Equal("[{""Code"":""R03"",""Name"":""Subcutaneous""}]", LookUp("Mode=ROUTE&Filter=sub"))
    End Sub

    <Fact>
    Public Sub LookUpFavouritesAnywhereAndExternalMedicines()
        Assert.DoesNotContain("Pantoprazole", LookUp("Mode=GENERIC&Filter=p&Favourite=false"))
        Assert.Contains("Pantoprazole", LookUp("Mode=GENERIC&Filter=p&Favourite=true"))
        ' With AnyWhere=N the filter matches only the start of a name, so "cetam" finds nothing.
        ' With Y it matches anywhere, and Paracetamol is found.
        Assert.Equal("[]", LookUp("Mode=GENERIC&Filter=cetam&Favourite=true&AnyWhere=N"))
        Assert.Contains("Paracetamol", LookUp("Mode=GENERIC&Filter=cetam&Favourite=true&AnyWhere=Y"))
        Assert.Contains("Dolo 650", LookUp("Mode=MEDICINE&Filter=&Favourite=true&Generic=G001&External=false"))
        ' External=true lists own-supply medicines instead, each with a numeric Code and External
        ' set to Y.
        Assert.Equal("[{""Code"":""2"",""Name"":""Crocin Syrup (own supply)"",""Categ"":""S"",""Strength"":""120 mg/5 ml"",""UomCode"":""U04"",""Uom"":""ml"",""External"":""Y""}]",
                     LookUp("Mode=MEDICINE&Filter=&Favourite=false&Generic=G001&External=true"))
    End Sub

    <Fact>
    Public Sub DosageButtonSplitsTheFrequencyIntoDoseTimes()
        OpenPage()
        ' A start of 07:00 today comes before the first TDS slot, so the clock button yields
        ' 08:00, 14:00 and 20:00 today. They are joined with commas in the dd/MM/yyyy hh:mm tt
        ' form that At produces.
        FillFooter("IT001", "TDS", Time:=Date.Today.AddHours(7))
        Assert.Equal(String.Join(",", {8, 14, 20}.Select(Function(hour) At(Date.Today.AddHours(hour)))), Page.Field("hdn_FooterDoseTime"))
        ' Splitting on the repeater's name prefix leaves one part per control. Only the parts
        ' starting with ctl and naming txtFreqTime are time boxes, and TDS renders three of them.
        Assert.Equal(3, Page.Html.Split({"name=""Rptr_TimeTable$"}, StringSplitOptions.None).Count(Function(part) part.StartsWith("ctl") AndAlso part.Contains("$txtFreqTime""")))
        Assert.Contains("FrequenctSetDiv();", Page.Html)
    End Sub

    <Fact>
    Public Sub StatIsGivenInTwoMinutes()
        OpenPage()
        FillFooter("IT006", "STAT")
        ' STAT gets a single dose time about two minutes ahead. The one-minute margin on each side
        ' absorbs the postback's time and the rounding to whole minutes.
        Dim doseTime As Date = Date.ParseExact(Page.Field("hdn_FooterDoseTime"), "dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
        Assert.InRange(doseTime, Date.Now.AddMinutes(1), Date.Now.AddMinutes(3))
    End Sub

    <Fact>
    Public Sub InsulinTimesAreAddedOnceEach()
        OpenPage()
        FillFooter("IT004", "OD")
        ' For insulin the page keeps its own repeater of times, and the first one is set to the
        ' current time when the footer is filled.
        Dim firstTime As Date = Date.ParseExact(Page.Field("rptr_InsulineDropFreqTime$ctl01$hdnItemTime"), "dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
        Assert.InRange(firstTime, Date.Now.AddMinutes(-2), Date.Now)
        Page.Field("txtinsulDropDosage") = "6 units before meals"
        Page.Field("txtInsulDropTime") = At(Date.Today.AddHours(22))
        Page.Click("rptr_InsulineDropFreqTime$ExtrFoodBtnAdd")
        ' Adding 22:00 appends a second time to the comma-separated list, raises the dose count to
        ' 2, and copies the typed dosage text into the footer's dosage.
        Assert.Equal(2, Page.Field("hdn_FooterDoseTime").Split(","c).Length)
        Assert.EndsWith(At(Date.Today.AddHours(22)), Page.Field("hdn_FooterDoseTime"))
        Assert.Equal("2", Page.Field("hdn_FooterDoseQty"))
        Assert.Equal("6 units before meals", Page.Field("txt_FooterDosage"))
        Page.Field("txtInsulDropTime") = At(Date.Today.AddHours(22))
        Page.Click("rptr_InsulineDropFreqTime$ExtrFoodBtnAdd")
        ' Adding the same time again is refused, and the list keeps its two entries.
        Assert.Contains("ShowError('Warning','Entry already added');", Page.Html)
        Assert.Equal(2, Page.Field("hdn_FooterDoseTime").Split(","c).Length)
    End Sub
End Class
