''' <summary>
''' Checks the footer's add, edit and cancel on the unsaved schedule list, and the warnings that
''' keep a drug out of it. Each action is one postback through the Browser, and the list is read
''' back with ListedBrands.
''' </summary>
Public Class ScheduleListTests
    Inherits PageTest

    Public Sub New(ByVal Host As HostFixture)
        MyBase.New(Host)
    End Sub

    <Fact>
    Public Sub AddsTwoDrugsAsTwoRows()
        OpenPage()
        AddDrug("IT001")
        AddDrug("IT006", "TDS")
        Assert.Equal({"Calpol 500", "Emeset 4"}, ListedBrands())
        ' A successful add clears the footer, including its hidden generic code.
        Assert.Equal("", Page.Field("hdn_FooterGenericCode"))
    End Sub

    <Fact>
    Public Sub EditedRowIsUpdatedByTheAdd()
        OpenPage()
        AddDrug("IT001")
        AddDrug("IT006")
        ' Edit loads the first row back into the footer. The next Add updates that row in place
        ' instead of appending, so there are still two rows.
        Page.Click("Rptr_DrugSchedule$ctl01$ExtrFoodBtnEdit")
        Assert.Equal("IT001", Page.Field("hdn_FooterMedCode"))
        Page.Field("txt_FooterDay") = "5"
        Page.Click("Rptr_DrugSchedule$ExtrFoodBtnAdd")
        Assert.Equal({"Calpol 500", "Emeset 4"}, ListedBrands())
        Assert.Equal("5", Page.Field("Rptr_DrugSchedule$ctl01$hdnDay"))
    End Sub

    <Fact>
    Public Sub DeletedRowIsHidden()
        OpenPage()
        AddDrug("IT001")
        AddDrug("IT006")
        ' Cancel takes the row out of the rendered list, with nothing saved.
        Page.Click("Rptr_DrugSchedule$ctl01$ExtrFoodBtnCancel")
        Assert.Equal({"Emeset 4"}, ListedBrands())
    End Sub

    <Fact>
    Public Sub SameDrugTwiceIsRefused()
        OpenPage()
        AddDrug("IT001")
        AddDrug("IT001")
        Assert.Contains("ShowError('Warning','Entry already added');", Page.Html)
        Assert.Equal({"Calpol 500"}, ListedBrands())
    End Sub

    <Fact>
    Public Sub AlreadyScheduledGenericAsksFirst()
        OpenPage()
        AddDrug("IT005")
        Assert.Contains("This generic is already Scheduled for this patient till", Page.Html)
        Assert.Contains("ShowDialogSchedule();", Page.Html)
        Assert.Empty(ListedBrands())
        Assert.Equal("IT005", Page.Field("hdn_FooterMedCode"))
        ' The dialog is answered by setting hdnScheduleAlert to Yes and adding again, with the
        ' drug still in the footer. The page clears the flag once the row is added.
        Page.Field("hdnScheduleAlert") = "Yes"
        Page.Click("Rptr_DrugSchedule$ExtrFoodBtnAdd")
        Assert.Equal({"Pan 40"}, ListedBrands())
        Assert.Equal("", Page.Field("hdnScheduleAlert"))
    End Sub

    <Fact>
    Public Sub FooterChecksGuardTheAdd()
        OpenPage()
        ' Each check holds the field, the value to set, and the warning expected. A freshly filled
        ' footer per check leaves only one field wrong at a time.
        Dim checks As New List(Of String())
        checks.Add({"hdn_FooterGenericCode", "", "Generic Name cannot be Blank"})
        checks.Add({"hdn_FooterMedCode", "", "Brand Name cannot be blank "})
        checks.Add({"txt_FooterQty", " ", "Dosage cannot be blank"})
        checks.Add({"hdn_FooterUomCode", "", "UOM cannot be blank"})
        checks.Add({"txt_FooterDay", "", "Period cannot be blank"})
        checks.Add({"txt_FooterDay", "0", "Period must be greater than Zero"})
        checks.Add({"chkExtMed", "on", "External medicine schedule for brought drug only"})
        checks.Add({"txt_FooterDosage", "", "Frequency  cannot be blank "})
        ' With only the frequency code cleared, the add reports that the dose times of the default
        ' BD frequency are not set.
        checks.Add({"hdn_FooterDosageCode", "", "Set frequency times for Twice a day"})
        checks.Add({"hdn_FooterRouteCode", "", "Route cannot be blank"})
        checks.Add({"txt_FooterTime", "", "Time Cannot be blank"})
        For Each check As String() In checks
            FillFooter("IT001")
            ' For the blank frequency text, its code is cleared as well, so both parts of the
            ' frequency are empty.
            If check(0) = "txt_FooterDosage" Then Page.Field("hdn_FooterDosageCode") = ""
            Page.Field(check(0)) = check(1)
            Page.Click("Rptr_DrugSchedule$ExtrFoodBtnAdd")
            Assert.Contains("ShowError('Warning','" & check(2) & "');", Page.Html)
            Assert.Empty(ListedBrands())
            ' Reopening the page resets the footer and list before the next check.
            OpenPage()
        Next
    End Sub

    <Fact>
    Public Sub HiddenColumnsCountOneDose()
        OpenPage()
        ' The setting takes effect only when the page is opened again.
        Host.Query("UPDATE NURSE_STATION SET HIDE_DRUG_SCH_COLUMNS = 'Y' WHERE NS_CODE = 'NS01'")
        OpenPage()
        Assert.DoesNotContain("id=""Rptr_DrugSchedule_ctl00_thStrength""", Page.Html)
        Assert.DoesNotContain("tdFooterUom", Page.Html)
        AddDrug("IT001")
        Assert.DoesNotContain("tdStrength", Page.Html)
        ' FillFooter sets only fields the page has, so the hidden quantity box is skipped and the
        ' row still records one dose.
        Assert.Equal("1", Page.Field("Rptr_DrugSchedule$ctl01$hdnQty"))
    End Sub
End Class
