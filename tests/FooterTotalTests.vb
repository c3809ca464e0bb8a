Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome
Imports OpenQA.Selenium.Support.UI

' The footer's Total is counted by the page's script: these tests run it in a real browser (Debian's Chromium,
' headless, through its chromedriver), picking from the look-ups and clicking as the nurse does.
Public Class FooterTotalTests
    Inherits PageTest

    Public Sub New(ByVal Host As HostFixture)
        MyBase.New(Host)
    End Sub

    <Fact>
    Public Sub FrequencyOfTwoDaysIsSavedWithTheTotalOfItsDaysToGive()
        Dim options As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        options.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-background-networking", "--disable-component-update", "--disable-sync")
        Using driver As New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), options)
            ' The implicit wait lets each FindElement retry for up to ten seconds while the page's
            ' script and partial postbacks render elements.
            driver.Manage().Timeouts().ImplicitWait = TimeSpan.FromSeconds(10)
            Dim wait As New WebDriverWait(driver, TimeSpan.FromSeconds(10))
            ' A partial postback replaces the elements a wait may have found a moment before.
            wait.IgnoreExceptionTypes(GetType(StaleElementReferenceException))
            ' Footer controls are found by ID suffix inside the schedule table, because ASP.NET
            ' prefixes their client IDs with their container's.
            Dim footer = Function(Id As String) driver.FindElement(By.CssSelector("#tblDrugSchedule [id$='_" & Id & "']"))
            ' Typing part of a name opens the jQuery UI autocomplete list, and clicking the item
            ' whose text is exactly Item makes the pick.
            Dim pick = Sub(Id As String, Typed As String, Item As String)
                           footer(Id).SendKeys(Typed)
                           driver.FindElement(By.XPath("//ul[contains(@class, 'ui-autocomplete')]//*[text() = '" & Item & "']")).Click()
                       End Sub
            driver.Navigate().GoToUrl(PageUrl())
            driver.FindElement(By.Id("chkDispAllGeneric")).Click()
            driver.FindElement(By.Id("chkDispAllMedicine")).Click()
            pick("txt_FooterGenericType", "Ondan", "Ondansetron")
            pick("txt_FooterMedName", "Eme", "Emeset 4")
            footer("txt_FooterQty").SendKeys("1")
            pick("txt_FooterDosage", "Every", "Every two days")
            pick("txt_FooterRoute", "Or", "Oral")
            footer("txt_FooterDay").SendKeys("6")
            footer("ImageButton2").Click()
            ' The clock button opens the dose-time table, and the Total is read only after that
            ' table is displayed.
            wait.Until(Function(d) d.FindElement(By.Id("Div_DosageTimeTable")).Displayed)
            ' Every two days over six days gives doses on days 1, 3 and 5, so with a quantity of 1
            ' the Total is 3.
            Assert.Equal("3", footer("txt_FooterTotal").GetAttribute("value"))
            footer("ExtrFoodBtnAdd").Click()
            ' Finding a listed row whose hidden brand is Emeset 4 confirms the add's postback has
            ' finished before saving.
            driver.FindElement(By.CssSelector("input[id*='hdnMedName'][value='Emeset 4']"))
            driver.FindElement(By.Id("btSave")).Click()
            wait.Until(Function(d) d.FindElement(By.Id("divMessage")).Text = "Drug Scheduled")
        End Using
        ' The Total counted in the browser must be saved both on the schedule and as the pharmacy
        ' request's quantity.
        Assert.Equal({"3", "3"}, Host.Query("SELECT S.TOTAL, R.QTY FROM DRUG_SCHEDULE S JOIN PHARMACY_REQUEST R ON R.PDC_SLNO = S.PDC_SLNO " &
            "WHERE S.IT_CODE = @p0", "IT006").Rows(0).ItemArray.Select(Function(v) v.ToString))
    End Sub
End Class
