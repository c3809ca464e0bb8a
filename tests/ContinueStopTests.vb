''' <summary>
''' Checks the page's actions on schedules already saved. Continuing a drug from the history or from
''' today's list copies it into the footer. Cancelling a schedule either deletes it or, once it has
''' been marked as given, stops it with a reason. Each test opens the seed's patient, clicks row
''' buttons by their repeater names, and answers the page's confirmation by setting a hidden field
''' and clicking MsgButton. Results are checked in the returned HTML and through Host.Query; the
''' queries on PDC_SLNO &gt; 3 look only at schedules the test itself saved.
''' </summary>
Public Class ContinueStopTests
    Inherits PageTest

    Public Sub New(ByVal Host As HostFixture)
        MyBase.New(Host)
    End Sub

    <Fact>
    Public Sub ContinuingFromTheHistoryAsksBeforeSavingAgain()
        OpenPage()
        Page.Click("rptr_History$ctl01$ExtrFoodBtnEdit")
        Assert.Equal({"Amoxicillin", "G002", "Mox 250", "IT003", "C"}, {Page.Field("txt_FooterGenericType"), Page.Field("hdn_FooterGenericCode"),
                     Page.Field("txt_FooterMedName"), Page.Field("hdn_FooterMedCode"), Page.Field("hdn_FooterCateg")})
        ' The brand box must render disabled; the pattern accepts the disabled attribute on either
        ' side of the field's name.
        Assert.Matches("disabled=""disabled""[^>]*txt_FooterMedName|txt_FooterMedName[^>]*disabled=""disabled""", Page.Html)
        ' In the RESCHEDULE state, Save only asks for confirmation. Nothing is written until
        ' MsgButton answers it, which the zero count below checks.
        Page.Field("hdnPageState") = "RESCHEDULE"
        AddDrug("IT003")
        Page.Click("btSave")
        Assert.Contains("UserMsgBox('Do you want to Reschedule the Medication','Continue Schedule Medication')", Page.Html)
        Assert.Equal(0, Host.Query("SELECT * FROM DRUG_SCHEDULE WHERE PDC_SLNO > 3").Rows.Count)
        ' MsgButton answers the confirmation; its postback is what saves the pending schedule.
        Page.Click("MsgButton")
        Assert.Contains("ShowError('Info','Drug Scheduled ')", Page.Html)
        Assert.Equal("IT003", Host.Query("SELECT IT_CODE FROM DRUG_SCHEDULE WHERE PDC_SLNO > 3").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub ContinuingFromTodaysListFillsTheFooter()
        OpenPage()
        Page.Click("rptr_TableScheduledToday$ctl01$ExtrFoodBtnEdit")
        Assert.Equal({"Paracetamol", "G001", "Calpol 500", "IT001", "N"}, {Page.Field("txt_FooterGenericType"), Page.Field("hdn_FooterGenericCode"),
                     Page.Field("txt_FooterMedName"), Page.Field("hdn_FooterMedCode"), Page.Field("hdnFootExternalMedicine")})
    End Sub

    <Fact>
    Public Sub UngivenScheduleIsDeleted()
        OpenPage()
        AddDrug("IT006")
        Page.Click("btSave")
        Page.Click("rptr_TableScheduledToday$ctl03$ExtrFoodBtnCancel")
        Assert.Contains("UserMsgBox('Do you want to Delete the Scheduled Medication','Delete Medication')", Page.Html)
        Page.Click("MsgButton")
        Assert.Contains("ShowError('Info','Schedule Deleted')", Page.Html)
        Assert.DoesNotContain("Emeset 4", TextOf("tblScheduledToday", "divOtherAdvice"))
        Assert.Equal(0, Host.Query("SELECT * FROM DRUG_SCHEDULE_DOSE WHERE PDC_SLNO > 3").Rows.Count)
    End Sub

    <Fact>
    Public Sub GivenScheduleIsStoppedWithItsReason()
        OpenPage()
        Page.Click("rptr_TableScheduledToday$ctl01$ExtrFoodBtnCancel")
        Assert.Contains("UserMsgBoxStop('The Medication has already been Marked, Would you like to Stop this Medication','Stop Medication')", Page.Html)
        ' The stop reason is carried in a hidden field, so it must be set before MsgButton posts
        ' it.
        Page.Field("hdnDisconReason") = "Rash after the first dose"
        Page.Click("MsgButton")
        Assert.Contains("ShowError('Info','Medication Stopped')", Page.Html)
        Dim stopped As DataRow = Host.Query("SELECT PDC_COMPLETED, STOP_REASON, STOPPED_BY, (SELECT COUNT(*) FROM DRUG_SCHEDULE_DOSE D " &
            "WHERE D.PDC_SLNO = S.PDC_SLNO) FROM DRUG_SCHEDULE S WHERE PDC_SLNO = 2").Rows(0)
        ' A stop keeps the schedule with its completed flag, reason and stopper, and keeps its one
        ' dose row. A delete, as in UngivenScheduleIsDeleted, leaves no dose rows.
        Assert.Equal({"Y", "Rash after the first dose", "NURSE1", "1"}, stopped.ItemArray.Select(Function(v) v.ToString))
        ' After the stop, the row no longer renders its cancel and continue buttons.
        Assert.False(Page.Has("rptr_TableScheduledToday$ctl01$ExtrFoodBtnCancel"))
        Assert.False(Page.Has("rptr_TableScheduledToday$ctl01$ExtrFoodBtnEdit"))
    End Sub

    <Fact>
    Public Sub DrugWaitingForApprovalOrRejectedCannotBeStopped()
        OpenPage()
        Assert.True(Page.Has("rptr_TableScheduledToday$ctl01$ExtrFoodBtnCancel"))
        Assert.False(Page.Has("rptr_TableScheduledToday$ctl02$ExtrFoodBtnCancel"))
        ' Marking schedule 1 as a brought drug the pharmacist rejected, then reopening, leaves the
        ' first history row without a cancel button and gives it the Rejected title.
        Host.Query("UPDATE DRUG_SCHEDULE SET BROUGHT_DRUG = 'Y', REJECTED = 'Y' WHERE PDC_SLNO = 1")
        OpenPage()
        Assert.False(Page.Has("rptr_History$ctl01$ExtrFoodBtnCancel"))
        Assert.Contains("title='Rejected by Pharmacist'", Page.Html)
    End Sub
End Class
