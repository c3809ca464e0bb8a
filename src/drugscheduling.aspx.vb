Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Globalization

''' <summary>
''' Server side of an in-patient drug scheduling screen. No server-side list of pending drugs is
''' kept between requests. Each pending drug lives in hidden inputs inside a Rptr_DrugSchedule item,
''' and every command rebuilds a DataTable from those inputs, changes it and binds it again. The
''' repeater footer is the entry form for a new or edited row. Confirmations take two postbacks: a
''' repeater command stores the chosen row's keys and an action name in hidden fields, and
''' MsgButton_Click later acts on hdnActionState. Browser behaviour is driven by script calls queued
''' through GenFunction.RunScript.
''' </summary>
Public Class NS_DrugScheduling
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents DrugSchedulingAspx_ScriptManager As System.Web.UI.ScriptManager
    Protected WithEvents txtDiscontReason As System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents UpdateProgress1 As System.Web.UI.UpdateProgress
    Protected WithEvents hdn_pageState As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnFilterOption As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnfreqType As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Set on the first request from the nurse-station setting. SaveData copies it into the
    ''' schedule header as EnableBroughtDrugSchedule. It reaches later postbacks only as a posted
    ''' hidden value.
    ''' </summary>
    Protected WithEvents hdnBrouhtDrugSch As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' When this holds "C" or "D", the btnDosage command moves focus to the route box or the
    ''' remarks box instead of opening the frequency popup. That command always empties it
    ''' afterwards, both on the server and through a browser script.
    ''' </summary>
    Protected WithEvents hdnFreqSelection As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Gate for the duplicate-generic warning in AddRow. An empty value makes AddRow show the
    ''' warning dialog. "Yes" lets the add go through, and after a confirmed add the field is
    ''' emptied again so the next duplicate asks again.
    ''' </summary>
    Protected WithEvents hdnScheduleAlert As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents divconfirmation As System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' "Y" when the nurse station hides the strength, dosage, UOM and period columns.
    ''' LoadPageSettings sets it before the first bind because ItemDataBound reads it to hide cells.
    ''' AddRow and EditRow read it to skip validating those fields and to force the quantity to 1.
    ''' </summary>
    Protected WithEvents hidDrugScheduleColumn As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Refreshed from the nurse-station setting on every save. It is passed to InsertDrugScheduling
    ''' as "Y" or "N".
    ''' </summary>
    Protected WithEvents hidEnablePharmReq As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents divLbl_pId As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_PatientName As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents div_DoctorName As System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Filled only when the admission has referred doctors. Its selected value is sent as refDocode
    ''' when the schedule is saved.
    ''' </summary>
    Protected WithEvents cmbDoctor As System.Web.UI.WebControls.DropDownList
    Protected WithEvents divLbl_IpNo As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_AdmitDate As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_NursingStation As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_RoomType As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Div_Room As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_BedNo As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hidSave As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents chkDispAllGeneric As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents hdn_GenSearch As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents chkDispAllMedicine As System.Web.UI.HtmlControls.HtmlInputCheckBox
    Protected WithEvents hdn_MedSearch As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Bound on the first request. Its selected value becomes the schedule header's PH_CODE in
    ''' SaveData.
    ''' </summary>
    Protected WithEvents cmbPharmacy As System.Web.UI.WebControls.DropDownList
    Protected WithEvents div_PharList As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hdn_PharCode As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents btn_MedSearch As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents lblSendRequest As System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Admitting doctor's code, taken from the admission row on the first request. SaveData sends
    ''' it as DO_CODE, so it depends on LoadInPatientInfo having run on the initial load.
    ''' </summary>
    Protected WithEvents hdnStateDoCode As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Name of the action waiting for the user's answer in a message box: "StopMed", "DeleteItem"
    ''' or "RescheduleMed". MsgButton_Click reads it. The btnDosage command also stores
    ''' "FreqencyTimeSet" or "InsulDropFreqencyTimeSet" here, and MsgButton_Click takes no action
    ''' for those values.
    ''' </summary>
    Protected WithEvents hdnActionState As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' SaveButton_Click reads this field, not hdn_pageState. "CREATE" saves at once and
    ''' "RESCHEDULE" asks for confirmation first.
    ''' </summary>
    Protected WithEvents hdnPageState As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Holds the keys of the row picked by a StopItem or ReSchedule command, together with
    ''' hdn_IT_CODE, hdn_PDD_DATE and hdn_ExtMedicine. These fields carry that row's identity into
    ''' the later MsgButton postback, where StopMedication or DeleteMedication reads them.
    ''' </summary>
    Protected WithEvents hdn_PDC_SLNO As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdn_IT_CODE As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdn_PDD_DATE As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdn_ExtMedicine As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Discontinue reason sent with a stop. StopMedication strips single quotes from it before
    ''' passing it on.
    ''' </summary>
    Protected WithEvents hdnDisconReason As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Rptr_DrugSchedule As System.Web.UI.WebControls.Repeater
    Protected WithEvents Rptr_TimeTable As System.Web.UI.WebControls.Repeater
    Protected WithEvents Div_DosageTimeTable As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnAppendInsulDropFreqData As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents txtinsulDropDosage As System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents rptr_InsulineDropFreqTime As System.Web.UI.WebControls.Repeater
    Protected WithEvents rptr_History As System.Web.UI.WebControls.Repeater
    Protected WithEvents rptr_TableScheduledToday As System.Web.UI.WebControls.Repeater
    Protected WithEvents divOtherAdviceData As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents ViewButton As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btSave As System.Web.UI.WebControls.Button
    Protected WithEvents MsgButton As System.Web.UI.WebControls.Button
    Protected WithEvents DrugSchedulingAspx_UpdatePanel As System.Web.UI.UpdatePanel
    Protected WithEvents form_DrugScheduling As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Fills the patient banner from the first row returned for the query-string IpNo, then sets up
    ''' the doctor display. Any exception is caught and logged with the method name and raw URL,
    ''' including an empty result with no Rows(0) or a missing query value. The page then renders
    ''' with whichever labels were set before the failure.
    ''' </summary>
    Private Sub LoadInPatientInfo()
        Try
            Dim objinPatientBLL As New InPatientBLL
            Dim objInPatientDtlDtbl As New DataTable
            objInPatientDtlDtbl = objinPatientBLL.GetInPatientInfo(Request.QueryString("IpNo").ToString)

            ' Patient and IP numbers are shown exactly as passed in the query string. InnerText
            ' encodes them when the control renders.
            divLbl_pId.InnerText = Request.QueryString("Pt_No").ToString
            divLbl_IpNo.InnerText = Request.QueryString("IpNo").ToString

            Dim objGenFunc As New GenFunction()
            ' The admit date is formatted as day-first, 12-hour text with seconds and an AM/PM
            ' marker.
            divLbl_AdmitDate.InnerText = objGenFunc.GetDateString(objInPatientDtlDtbl.Rows(0).Item("AdmitDate"), "dd/MM/yyyy hh:mm:ss tt")

            ' The age is built as HTML so it can sit inside InnerHtml beside the encoded name.
            ' Only the gender text is encoded; the age parts are numbers from the row. Each part
            ' is added only when it is not null and is above zero. Example: gender "M", YearAge
            ' 45, MonthAge 0 and DayAge 3 give "<span>M/ 45Y 3D</span>".
            Dim strAge As String = "<span>"
            strAge = strAge & HttpUtility.HtmlEncode(objInPatientDtlDtbl.Rows(0).Item("Gender") + "/ ")

            If Not IsDBNull(objInPatientDtlDtbl.Rows(0).Item("YearAge")) AndAlso objInPatientDtlDtbl.Rows(0).Item("YearAge") > 0 Then
                If strAge <> "" Then
                    strAge = strAge + ""
                End If
                strAge = strAge + objInPatientDtlDtbl.Rows(0).Item("YearAge").ToString + "Y "
            End If
            If Not IsDBNull(objInPatientDtlDtbl.Rows(0).Item("MonthAge")) AndAlso objInPatientDtlDtbl.Rows(0).Item("MonthAge") > 0 Then
                If strAge <> "" Then
                    strAge = strAge + ""
                End If
                strAge = strAge + objInPatientDtlDtbl.Rows(0).Item("MonthAge").ToString + "M "
            End If

            If Not IsDBNull(objInPatientDtlDtbl.Rows(0).Item("DayAge")) AndAlso objInPatientDtlDtbl.Rows(0).Item("DayAge") > 0 Then
                If strAge <> "" Then
                    strAge = strAge + ""
                End If
                strAge = strAge + objInPatientDtlDtbl.Rows(0).Item("DayAge").ToString + "D"
            End If

            strAge = strAge + "</span>"

            If Not IsDBNull(objInPatientDtlDtbl.Rows(0).Item("PatientName")) Then
                divLbl_PatientName.InnerHtml = HttpUtility.HtmlEncode(objInPatientDtlDtbl.Rows(0).Item("PatientName") & ", ") & strAge
            Else
                divLbl_PatientName.InnerHtml = ""
            End If
            divLbl_PatientName.InnerHtml = HttpUtility.HtmlEncode(objInPatientDtlDtbl.Rows(0).Item("PatientName") & ",    ") & strAge

            ' Nursing station, room type and bed number are assigned straight from the row. Only
            ' the room description is checked for null below.
            divLbl_NursingStation.InnerText = objInPatientDtlDtbl.Rows(0).Item("NursingStation")
            divLbl_RoomType.InnerText = objInPatientDtlDtbl.Rows(0).Item("RoomType")
            ' RMC_DESC may be null. In that case the room label is emptied instead of showing the
            ' previous value.
            If Not IsDBNull(objInPatientDtlDtbl.Rows(0).Item("RMC_DESC")) Then
                Div_Room.InnerText = objInPatientDtlDtbl.Rows(0).Item("RMC_DESC")
            Else
                Div_Room.InnerText = ""
            End If
            divLbl_BedNo.InnerText = objInPatientDtlDtbl.Rows(0).Item("BedNo")

            div_DoctorName.InnerText = "Dr. " + objInPatientDtlDtbl.Rows(0).Item("DoctorName")
            ' The doctor's code is kept in a hidden input so that SaveData, which runs on a later
            ' postback, can still send it.
            hdnStateDoCode.Value = objInPatientDtlDtbl.Rows(0).Item("DoCode")

            Dim objDrugBLL As New DrugBLL
            Dim objtblReferred As New DataTable
            ' When the admission has referred doctors, the fixed doctor label is hidden and the
            ' drop-down lists them, showing doc_name and posting do_code. With none, the label
            ' keeps the admitting doctor's name and the drop-down stays empty, so refDocode is
            ' saved empty.
            objtblReferred = objDrugBLL.GetReferredDoctors(Request("IpNo"))
            If objtblReferred.Rows.Count > 0 Then
                div_DoctorName.Visible = False
                cmbDoctor.DataSource = objtblReferred
                cmbDoctor.DataTextField = "doc_name"
                cmbDoctor.DataValueField = "do_code"
                cmbDoctor.DataBind()
            Else
                div_DoctorName.InnerText = "Dr. " + objInPatientDtlDtbl.Rows(0).Item("DoctorName")
            End If

        Catch ex As Exception
            ' The log entry carries the method name, the exception message and the raw URL.
            ' Nothing is shown to the user.
            Dim GenFun As New GenFunction()
            GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub
    ''' <summary>
    ''' Applies doctor and nurse-station settings to the search options, the pharmacy list and the
    ''' column layout on the first request. It must run before the schedule repeater is bound,
    ''' because hidDrugScheduleColumn set here decides which cells ItemDataBound hides. Doctor
    ''' settings are found by the DoCode request value; nurse-station settings by the outlet code in
    ''' session.
    ''' </summary>
    Public Sub LoadPageSettings()
        Dim objSettingsBLL As New SettingsBLL()
        Dim objDCDto As New DoctorSettingsDto
        objDCDto = objSettingsBLL.GetDoctorSettings(Request("DoCode"))
        chkDispAllGeneric.Checked = objDCDto.ShowAllGeneric
        chkDispAllMedicine.Checked = objDCDto.ShowAllMedicine

        Dim objNurseStationBLL As New NurseStationBLL()
        Dim objNurseStationDto As New NurseStationDto()
        objNurseStationDto = objNurseStationBLL.GetNurseParam(Session("OutletCode").ToString)

        Dim objPharBLL As New PharmacyBLL()
        Dim dtblPharmacyList As New DataTable
        dtblPharmacyList = objPharBLL.GetPharmacy()
        ' The pharmacy list shows PharmacyName and posts PharmacyCode, which SaveData sends as
        ' PH_CODE.
        cmbPharmacy.DataSource = dtblPharmacyList
        cmbPharmacy.DataTextField = "PharmacyName"
        cmbPharmacy.DataValueField = "PharmacyCode"
        cmbPharmacy.DataBind()
        ' The nurse-station default pharmacy is preselected only when the doctor settings carry a
        ' pharmacy value and the default code exists in the bound list. The FindByValue check is
        ' needed because setting SelectedValue to a value not present in a filled DropDownList
        ' throws. In every other case the first bound pharmacy stays selected.
        If objDCDto.Pharmacy.Length > 0 Then
            If objNurseStationDto.DefaultPhCode <> "" Then
                Dim li As ListItem = cmbPharmacy.Items.FindByValue(objNurseStationDto.DefaultPhCode)
                If Not li Is Nothing Then
                    cmbPharmacy.SelectedValue = objNurseStationDto.DefaultPhCode
                End If
            End If
        End If
        ' The doctor's search-anywhere preference is passed to the browser through a hidden field
        ' for the search scripts.
        hdnFilterOption.Value = objDCDto.AnyWhereSearch

        ' The nurse-station flag becomes "Y" or "N". The repeater binding and the footer
        ' validation compare this text against "Y".
        If objNurseStationDto.HIDEDRUGSCHCOLUMNS Then
            hidDrugScheduleColumn.Value = "Y"
        Else
            hidDrugScheduleColumn.Value = "N"
        End If

    End Sub

    ''' <summary>
    ''' Binds rptr_History to the drugs previously prescribed for this IP number. Each reader row is
    ''' copied into a table of text columns with a RowNo starting at 1. The history command handler
    ''' finds a clicked row by comparing each item's hdnRowNumber with the CommandArgument, so
    ''' numbering restarts at 1 on every rebind. StopMedication and DeleteMedication call this
    ''' method to refresh the list.
    ''' </summary>
    Public Sub HistoryRepeaterInitialize()
        Dim objDrugsBLL As New DrugBLL
        Dim tblmedDrug As New DataTable
        Dim objDr As DataTableReader = objDrugsBLL.GetPreviousDayPrescribedDrugList(Request.QueryString("IpNo").ToString).CreateDataReader
        Dim DtStartDate As Date
        Dim rowDrugList As DataRow
        Dim Genfun As New GenFunction()

        ' Columns added without a type hold strings. Every value, dates included, is therefore
        ' stored as text for the item template to show.
        tblmedDrug.Columns.Add("RowNo")
        tblmedDrug.Columns.Add("PDC_SLNO")
        tblmedDrug.Columns.Add("CMC_DESC")
        tblmedDrug.Columns.Add("IT_CODE")
        tblmedDrug.Columns.Add("ITC_DESC")
        tblmedDrug.Columns.Add("OTHER_DESC")
        tblmedDrug.Columns.Add("PDN_QTY")
        tblmedDrug.Columns.Add("PDD_DATE_TIME")
        tblmedDrug.Columns.Add("PDN_DAYS")
        tblmedDrug.Columns.Add("PeriodTypeDesc")
        tblmedDrug.Columns.Add("PDC_COMPLETED")
        tblmedDrug.Columns.Add("PDC_BROUGHTDRUG")
        tblmedDrug.Columns.Add("PDN_GIVQTY")
        tblmedDrug.Columns.Add("ScheduleStartDate")
        tblmedDrug.Columns.Add("ScheduleEndDate")
        tblmedDrug.Columns.Add("PTC_GIVENBY")
        tblmedDrug.Columns.Add("ScheduledBy")
        tblmedDrug.Columns.Add("approved")
        tblmedDrug.Columns.Add("Rejected")
        tblmedDrug.Columns.Add("ExternalMedicine")


        Dim slno As Integer = 1
        While objDr.Read() = True
            rowDrugList = tblmedDrug.NewRow()
            rowDrugList("RowNo") = slno
            rowDrugList("PDC_SLNO") = objDr("PDC_SLNO")
            rowDrugList("CMC_DESC") = objDr("CMC_DESC")
            rowDrugList("IT_CODE") = objDr("IT_CODE")
            rowDrugList("ITC_DESC") = objDr("ITC_DESC")
            rowDrugList("OTHER_DESC") = objDr("OTHER_DESC")
            rowDrugList("PDN_QTY") = objDr("PDN_QTY")
            rowDrugList("PDD_DATE_TIME") = objDr("PDD_DATE_TIME")
            rowDrugList("PDN_DAYS") = objDr("PDN_DAYS")
            rowDrugList("PDC_COMPLETED") = objDr("PDC_COMPLETED")
            rowDrugList("PDC_BROUGHTDRUG") = objDr("PDC_BROUGHTDRUG")
            rowDrugList("PDN_GIVQTY") = objDr("PDN_GIVQTY")

            ' Schedule dates are read with the 12-hour pattern and written back in the same
            ' pattern using the invariant culture, so the AM/PM marker does not depend on the
            ' server culture. A null date leaves its column empty. The same Date variable is
            ' reused for both dates.
            If Not IsDBNull(objDr("ScheduleStartDate")) Then
                Genfun.ConvertToDate(objDr("ScheduleStartDate"), DtStartDate, "dd/MM/yyyy hh:mm:ss tt")
                rowDrugList("ScheduleStartDate") = DtStartDate.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
            End If
            If Not IsDBNull(objDr("ScheduleEndDate")) Then
                Genfun.ConvertToDate(objDr("ScheduleEndDate"), DtStartDate, "dd/MM/yyyy hh:mm:ss tt")
                rowDrugList("ScheduleEndDate") = DtStartDate.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
            End If
            rowDrugList("PTC_GIVENBY") = objDr("PTC_GIVENBY")
            rowDrugList("ScheduledBy") = objDr("ScheduledBy")
            rowDrugList("approved") = objDr("approved")
            rowDrugList("Rejected") = objDr("Rejected")
            rowDrugList("PeriodTypeDesc") = objDr("PeriodTypeDesc")
            ' A row counts as external medicine when EMN_CODE reads as a number above zero. Val
            ' turns empty or non-numeric text into 0, so a null code (empty after ToString) gives
            ' "N". The history commands later pass this flag to GetMedicineInfo and to the stop
            ' and delete calls.
            rowDrugList("ExternalMedicine") = IIf(Val(objDr("EMN_CODE").ToString) > 0, "Y", "N")
            tblmedDrug.Rows.Add(rowDrugList)
            slno = slno + 1
        End While

        rptr_History.DataSource = tblmedDrug
        rptr_History.DataBind()

    End Sub

    ''' <summary>
    ''' Binds the frequency-time repeater to an empty table with its three columns. It renders with
    ''' no time rows until the btnDosage command fills it for a chosen frequency.
    ''' </summary>
    Public Sub TimeTableRepeaterInitialize()
        'This procedure will declare and Iniitalize the TimeTable repeater.
        Dim tblTimeTable As New DataTable
        tblTimeTable.Columns.Add("FreqId")
        tblTimeTable.Columns.Add("FreqName")
        tblTimeTable.Columns.Add("FreqTime")

        Rptr_TimeTable.DataSource = tblTimeTable
        Rptr_TimeTable.DataBind()
    End Sub

    ''' <summary>
    ''' Seeds the insulin/drop time repeater with one row, numbered "1", at the current server time.
    ''' The popup therefore opens with one entry to edit, and the insulin AddRow command numbers new
    ''' entries after it.
    ''' </summary>
    Public Sub InsulineDropTimeTableRepeaterInitialize()
        Dim tblInsulineDropFreqTime As New DataTable
        tblInsulineDropFreqTime.Columns.Add("ItemSlno")
        tblInsulineDropFreqTime.Columns.Add("ItemTime")
        Dim rowInsulDropFreqTime As DataRow
        rowInsulDropFreqTime = tblInsulineDropFreqTime.NewRow()
        rowInsulDropFreqTime("ItemSlno") = "1"
        ' Uses the same day-first 12-hour pattern that SetInsulinDropFreqData passes on and that
        ' SaveData parses back into FreqTime values.
        rowInsulDropFreqTime("ItemTime") = Date.Now.ToString("dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
        tblInsulineDropFreqTime.Rows.Add(rowInsulDropFreqTime)

        rptr_InsulineDropFreqTime.DataSource = tblInsulineDropFreqTime
        rptr_InsulineDropFreqTime.DataBind()
    End Sub

    ''' <summary>
    ''' Binds the pending-schedule repeater to an empty table. This drops every pending row and
    ''' creates a fresh footer entry form. The column names must match the fields the item template
    ''' binds to, and the binding is what creates the footer the rest of the page looks up.
    ''' </summary>
    Public Sub ScheduleTableRepeaterInitialize()
        Dim TblDrugSchedule As New DataTable

        TblDrugSchedule.Columns.Add("Slno")
        TblDrugSchedule.Columns.Add("ItemSlno")
        TblDrugSchedule.Columns.Add("DbSerialNo")
        TblDrugSchedule.Columns.Add("ItemCancel")
        TblDrugSchedule.Columns.Add("ItemOrder")
        TblDrugSchedule.Columns.Add("GenericName")
        TblDrugSchedule.Columns.Add("GenericCode")
        TblDrugSchedule.Columns.Add("MedName")
        TblDrugSchedule.Columns.Add("MedCode")
        TblDrugSchedule.Columns.Add("MedCateg")
        TblDrugSchedule.Columns.Add("MedStrength")
        TblDrugSchedule.Columns.Add("QtyUomCode")
        TblDrugSchedule.Columns.Add("QtyUom")
        TblDrugSchedule.Columns.Add("Dosage")
        TblDrugSchedule.Columns.Add("DosageCode")
        TblDrugSchedule.Columns.Add("DosageDSCode")
        TblDrugSchedule.Columns.Add("Route")
        TblDrugSchedule.Columns.Add("RouteCode")
        TblDrugSchedule.Columns.Add("Qty")
        TblDrugSchedule.Columns.Add("Time")
        TblDrugSchedule.Columns.Add("Remarks")
        TblDrugSchedule.Columns.Add("RemarksCode")
        TblDrugSchedule.Columns.Add("Day")
        TblDrugSchedule.Columns.Add("PeriodType")
        TblDrugSchedule.Columns.Add("Total")
        TblDrugSchedule.Columns.Add("Status")
        TblDrugSchedule.Columns.Add("Mark")
        TblDrugSchedule.Columns.Add("External")
        TblDrugSchedule.Columns.Add("OnceOnly")
        TblDrugSchedule.Columns.Add("ExternalMedicine")

        Rptr_DrugSchedule.DataSource = TblDrugSchedule
        Rptr_DrugSchedule.DataBind()

        'Setting initial scheulde time value. taking Current time
        Dim BSctrl As Control = Rptr_DrugSchedule.Controls(Rptr_DrugSchedule.Controls.Count - 1).Controls(0)
        ' After binding, the footer is the last control of the repeater. Its time box starts at
        ' the current time, in the format AddRow and SaveData parse back.
        DirectCast(BSctrl.FindControl("txt_FooterTime"), HtmlControls.HtmlInputText).Value = Date.Now.ToString("dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
        BSctrl = Nothing

    End Sub


    ''' <summary>
    ''' Binds rptr_TableScheduledToday to the drugs scheduled today for this IP number. It uses the
    ''' same copying, 1-based RowNo and external-medicine rule as the history list. The today
    ''' command handler matches rows through hdnRowNumber in the same way, so rebinding renumbers
    ''' from 1.
    ''' </summary>
    Public Sub TodaysScheduleRepeaterInitialize()
        Dim objDrugsBLL As New DrugBLL
        Dim tblmedDrug As New DataTable
        Dim objDr As DataTableReader = objDrugsBLL.GetDrugScheduledToday(Request.QueryString("IpNo").ToString).CreateDataReader
        Dim DtStartDate As Date
        Dim rowDrugList As DataRow
        Dim Genfun As New GenFunction()

        tblmedDrug.Columns.Add("RowNo")
        tblmedDrug.Columns.Add("PDC_SLNO")
        tblmedDrug.Columns.Add("CMC_DESC")
        tblmedDrug.Columns.Add("IT_CODE")
        tblmedDrug.Columns.Add("ITC_DESC")
        tblmedDrug.Columns.Add("OTHER_DESC")
        tblmedDrug.Columns.Add("PDN_QTY")
        tblmedDrug.Columns.Add("PDD_DATE_TIME")
        tblmedDrug.Columns.Add("PDN_DAYS")
        tblmedDrug.Columns.Add("PeriodTypeDesc")
        tblmedDrug.Columns.Add("PDC_COMPLETED")
        tblmedDrug.Columns.Add("PDN_GIVQTY")
        tblmedDrug.Columns.Add("PDC_BROUGHTDRUG")
        tblmedDrug.Columns.Add("ScheduleStartDate")
        tblmedDrug.Columns.Add("ScheduleEndDate")
        tblmedDrug.Columns.Add("PTC_GIVENBY")
        tblmedDrug.Columns.Add("ScheduledBy")
        tblmedDrug.Columns.Add("Approved")
        tblmedDrug.Columns.Add("Rejected")
        tblmedDrug.Columns.Add("ExternalMedicine")


        Dim slno As Integer = 1

        While objDr.Read() = True
            rowDrugList = tblmedDrug.NewRow()
            rowDrugList("RowNo") = slno
            rowDrugList("PDC_SLNO") = objDr("PDC_SLNO")
            rowDrugList("CMC_DESC") = objDr("CMC_DESC")
            rowDrugList("IT_CODE") = objDr("IT_CODE")
            rowDrugList("ITC_DESC") = objDr("ITC_DESC")
            rowDrugList("OTHER_DESC") = objDr("OTHER_DESC")
            rowDrugList("PDN_QTY") = objDr("PDN_QTY")
            rowDrugList("PDD_DATE_TIME") = objDr("PDD_DATE_TIME")
            rowDrugList("PDN_DAYS") = objDr("PDN_DAYS")
            rowDrugList("PDC_COMPLETED") = objDr("PDC_COMPLETED")
            rowDrugList("PDN_GIVQTY") = objDr("PDN_GIVQTY")
            rowDrugList("PDC_BROUGHTDRUG") = objDr("PDC_BROUGHTDRUG")

            If Not IsDBNull(objDr("ScheduleStartDate")) Then
                ' Unlike the history list, these dates are read with a 24-hour pattern and written
                ' in 12-hour form with the invariant culture. The end date is converted inside the
                ' same null check as the start date, so it is converted only when a start date is
                ' present.
                Genfun.ConvertToDate(objDr("ScheduleStartDate"), DtStartDate, "dd/MM/yyyy HH:mm:ss")
                rowDrugList("ScheduleStartDate") = DtStartDate.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
                Genfun.ConvertToDate(objDr("ScheduleEndDate"), DtStartDate, "dd/MM/yyyy HH:mm:ss")
                rowDrugList("ScheduleEndDate") = DtStartDate.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
            End If

            rowDrugList("PTC_GIVENBY") = objDr("PTC_GIVENBY")
            rowDrugList("ScheduledBy") = objDr("ScheduledBy")
            rowDrugList("Approved") = objDr("Approved")
            rowDrugList("Rejected") = objDr("Rejected")
            rowDrugList("PeriodTypeDesc") = objDr("PeriodTypeDesc")
            ' Same rule as the history list: EMN_CODE above zero marks the row "Y", anything else,
            ' including empty text, marks it "N".
            rowDrugList("ExternalMedicine") = IIf(Val(objDr("EMN_CODE").ToString) > 0, "Y", "N")

            tblmedDrug.Rows.Add(rowDrugList)
            slno = slno + 1
        End While

        rptr_TableScheduledToday.DataSource = tblmedDrug
        rptr_TableScheduledToday.DataBind()

    End Sub

    ''' <summary>
    ''' Rebuilds all five repeaters from scratch; it runs on the first request and after every
    ''' successful save. The pending list and its footer are reset, the history and today lists are
    ''' read again, and the time tables return to their starting state. The queued script then
    ''' attaches the time picker to the newly rendered time table.
    ''' </summary>
    Public Sub InitializeRepeater()
        Dim genFun As New GenFunction()
        ScheduleTableRepeaterInitialize()
        HistoryRepeaterInitialize()
        TimeTableRepeaterInitialize()
        TodaysScheduleRepeaterInitialize()
        InsulineDropTimeTableRepeaterInitialize()
        genFun.RunScript(Me, "SetTimePickerTimeTable();", False)

    End Sub

    ''' <summary>
    ''' Queues the browser set-up functions in a fixed order. Page_Load calls it on every request,
    ''' and the frequency-time and insulin-time commands call it again after they rebind. The time
    ''' pickers are set up before ResetRepeaters, keyboard navigation and Calc run.
    ''' </summary>
    Public Sub clientJavaScriptExecute()
        Dim genFun As New GenFunction()
        genFun.RunScript(Me, " SetTimePickerTimeTable();setHeghtDiv();", False)
        genFun.RunScript(Me, " SetInsulineDropTimePickerTimeTable();", False)
        genFun.RunScript(Me, " SetTimePicker();", False)
        genFun.RunScript(Me, "ResetRepeaters();", False)
        genFun.RunScript(Me, "keyCodeEnterFocusNext();", False)
        genFun.RunScript(Me, "Calc();", False)

    End Sub
    ''' <summary>
    ''' Passes only when the pending repeater has at least one item. Hidden cancelled rows still
    ''' count as items, so a list where every row was deleted passes here and is then stopped by the
    ''' empty-item check in SaveData. Any exception gives False without a message.
    ''' </summary>
    Public Function validateDataPage() As Boolean
        Dim genFn As New GenFunction()
        Try
            If Rptr_DrugSchedule.Items.Count = 0 Then
                genFn.RunScript(Me, "ShowError('Warning','Invalid Action Performed [Schedule List is Empty]')", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a DrugScheduleMasterDto from the page and the pending repeater items, then hands it
    ''' to InsertDrugScheduling. Header values come from the query string, the session, the pharmacy
    ''' and doctor drop-downs and hidden fields; each item is read from its row's hidden inputs.
    ''' Rows marked "C" are skipped. It returns True only when at least one item remains and the
    ''' insert reports success, and it queues a browser message in each outcome.
    ''' </summary>
    Public Function SaveData() As Boolean
        Dim objDrugsBLL As DrugBLL
        Dim objDrugScheduleDto As New DrugScheduleMasterDto
        Dim genFn As New GenFunction
        Dim exMedFlag As String = ""
        Dim objNurseStationDto As New NurseStationDto()

        Dim objNurseStationBLL As New NurseStationBLL()
        ' The pharmacy-request switch is read again on every save rather than taken from the first
        ' request, and it is placed in a hidden field before being passed to the insert.
        objNurseStationDto = objNurseStationBLL.GetNurseParam(Session("OutletCode"))

        If objNurseStationDto.EnablePharmReqOnSchedule = True Then
            hidEnablePharmReq.Value = "Y"
        Else
            hidEnablePharmReq.Value = "N"
        End If

        objDrugScheduleDto.PH_CODE = cmbPharmacy.SelectedValue
        objDrugScheduleDto.DO_CODE = hdnStateDoCode.Value
        objDrugScheduleDto.IP_NO = Request.QueryString("IpNo").ToString
        objDrugScheduleDto.PT_NO = Request.QueryString("Pt_No").ToString
        objDrugScheduleDto.US_CODE = Session("UserCode")
        objDrugScheduleDto.OU_CODE = Session("OutletCode")
        objDrugScheduleDto.MultiHospitalCode = Session("HoCode")
        ' The header's schedule date is the server clock at save time. Each item's own start time
        ' comes from its hidden time value.
        objDrugScheduleDto.ScheduleDate = Date.Now
        objDrugScheduleDto.EnableBroughtDrugSchedule = hdnBrouhtDrugSch.Value
        objDrugScheduleDto.refDocode = cmbDoctor.SelectedValue
        Dim DrugSchedule As DrugScheduleItem
        Dim slno As Integer
        For slno = 0 To Rptr_DrugSchedule.Items.Count - 1
            With Rptr_DrugSchedule.Items(slno)
                ' Rows deleted in the list are only marked "C" and are still present, so they are
                ' filtered out here.
                If (DirectCast(.FindControl("hdnItemCancel"), HtmlControls.HtmlInputHidden).Value <> "C") Then
                    DrugSchedule = New DrugScheduleItem

                    ' For external medicine, the hidden medicine code holds the external medicine
                    ' number. It goes through Val, so non-numeric text becomes 0, and the generic
                    ' and item codes are blanked. For hospital stock, the codes pass through as
                    ' text and ExternalMedicineCode is 0.
                    If DirectCast(.FindControl("hdnExternalMedicine"), HtmlControls.HtmlInputHidden).Value = "Y" Then
                        DrugSchedule.ExternalMedicineCode = Val(DirectCast(.FindControl("hdnMedCode"), HtmlControls.HtmlInputHidden).Value)
                        DrugSchedule.GenCode = ""
                        DrugSchedule.ItemCode = ""
                    Else
                        DrugSchedule.ExternalMedicineCode = 0
                        DrugSchedule.GenCode = DirectCast(.FindControl("hdnGenCode"), HtmlControls.HtmlInputHidden).Value
                        DrugSchedule.ItemCode = DirectCast(.FindControl("hdnMedCode"), HtmlControls.HtmlInputHidden).Value

                    End If

                    DrugSchedule.DosageDesc = DirectCast(.FindControl("hdnDosage"), HtmlControls.HtmlInputHidden).Value
                    DrugSchedule.DosageMastDSCode = DirectCast(.FindControl("hdnDosageDSCode"), HtmlControls.HtmlInputHidden).Value
                    DrugSchedule.MedCateg = DirectCast(.FindControl("hdnMedCateg"), HtmlControls.HtmlInputHidden).Value
                    DrugSchedule.MedStrength = DirectCast(.FindControl("hdnStrength"), HtmlControls.HtmlInputHidden).Value
                    ' The UOM code is copied only when it is not empty. Otherwise the item keeps
                    ' whatever MedUomCode it starts with.
                    If DirectCast(.FindControl("hdnUomCode"), HtmlControls.HtmlInputHidden).Value <> "" Then
                        DrugSchedule.MedUomCode = DirectCast(.FindControl("hdnUomCode"), HtmlControls.HtmlInputHidden).Value
                    End If

                    DrugSchedule.Freqtext = DirectCast(.FindControl("hdnMedCateg"), HtmlControls.HtmlInputHidden).Value
                    DrugSchedule.FreqCode = DirectCast(.FindControl("hdnDosageCode"), HtmlControls.HtmlInputHidden).Value

                    Dim DosageTimeSplit() As String
                    ' hdnDosageTime holds the dose times as a comma-separated list, each entry in
                    ' "dd/MM/yyyy hh:mm tt". Every entry becomes one FreqTime, in list order. A
                    ' morning and an evening entry give two FreqTime values. An empty field adds
                    ' none.
                    If Not String.IsNullOrEmpty(DirectCast(.FindControl("hdnDosageTime"), HtmlControls.HtmlInputHidden).Value) Then
                        DosageTimeSplit = DirectCast(.FindControl("hdnDosageTime"), HtmlControls.HtmlInputHidden).Value.Split(","c)
                        Dim timeIndex As Integer
                        Dim dtScheduleTime As Date

                        For timeIndex = 0 To DosageTimeSplit.Count - 1
                            genFn.ConvertToDate(DosageTimeSplit.ElementAt(timeIndex), dtScheduleTime, "dd/MM/yyyy hh:mm tt")
                            DrugSchedule.FreqTime.Add(dtScheduleTime)
                        Next
                    End If
                    DrugSchedule.DoseQty = DirectCast(.FindControl("hdnDosageQty"), HtmlControls.HtmlInputHidden).Value
                    DrugSchedule.RouteCode = DirectCast(.FindControl("hdnRouteCode"), HtmlControls.HtmlInputHidden).Value
                    ' The start time is parsed straight into the item's ScheduleTime with the same
                    ' minute-precision pattern the footer uses.
                    genFn.ConvertToDate(DirectCast(.FindControl("hdnTime"), HtmlControls.HtmlInputHidden).Value, DrugSchedule.ScheduleTime, "dd/MM/yyyy hh:mm tt")
                    DrugSchedule.Remarks = DirectCast(.FindControl("hdnRemark"), HtmlControls.HtmlInputHidden).Value
                    DrugSchedule.RemarksCode = DirectCast(.FindControl("hdnRemarkCode"), HtmlControls.HtmlInputHidden).Value
                    ' An empty quantity defaults to 1, an empty period to 1 and an empty period
                    ' type to "D". An item saved while those columns are hidden therefore gets one
                    ' unit over one day.
                    If DirectCast(.FindControl("hdnQty"), HtmlControls.HtmlInputHidden).Value = "" Then
                        DrugSchedule.Qty = 1
                    Else
                        DrugSchedule.Qty = DirectCast(.FindControl("hdnQty"), HtmlControls.HtmlInputHidden).Value
                    End If
                    If DirectCast(.FindControl("hdnDay"), HtmlControls.HtmlInputHidden).Value <> "" Then
                        DrugSchedule.Period = DirectCast(.FindControl("hdnDay"), HtmlControls.HtmlInputHidden).Value
                    Else
                        DrugSchedule.Period = 1
                    End If

                    If DirectCast(.FindControl("hdnPeriodType"), HtmlControls.HtmlInputHidden).Value <> "" Then
                        DrugSchedule.PeriodType = DirectCast(.FindControl("hdnPeriodType"), HtmlControls.HtmlInputHidden).Value
                    Else
                        DrugSchedule.PeriodType = "D"
                    End If

                    ' Converts the period type to days: "H" and "D" count 1, "W" counts 7, "M"
                    ' counts 30, and any other letter keeps 1. Example: period 2 with "W" gives 2
                    ' × 7 = 14 days.
                    Dim PeriodDays As Integer = 1
                    If DrugSchedule.PeriodType = "H" Then
                        PeriodDays = 1
                    ElseIf DrugSchedule.PeriodType = "D" Then
                        PeriodDays = 1
                    ElseIf DrugSchedule.PeriodType = "W" Then
                        PeriodDays = 7
                    ElseIf DrugSchedule.PeriodType = "M" Then
                        PeriodDays = 30
                    End If

                    Dim objDrugBLL As New DrugBLL()
                    Dim dtblFrequencyDuration As New DataTable()
                    Dim durationType As String = ""
                    Dim Duration As Double = 0
                    Dim days As Integer = 0
                    Dim NofHours As Double
                    ' When the dosage's frequency has a duration above 1, its length is turned
                    ' into hours by DURTYPE, rounded up to whole days, and the period's days are
                    ' divided by that interval, rounding up. Example: 14 days with duration 2 "D"
                    ' gives 48 hours, 2 days, then ceil(14 / 2) = 7. Duration 36 "H" gives
                    ' ceil(1.5) = 2 days, so 7 as well. A duration of 1 or less, or no row found,
                    ' gives Period × PeriodDays.
                    dtblFrequencyDuration = objDrugBLL.GetFrequencyDuration((Val(DrugSchedule.DosageMastDSCode)))
                    If dtblFrequencyDuration.Rows.Count > 0 Then
                        Duration = dtblFrequencyDuration.Rows(0)("DURATION")
                        durationType = dtblFrequencyDuration.Rows(0)("DURTYPE")
                        If Duration > 1 Then
                            Select Case durationType
                                Case "H"
                                    NofHours = Duration
                                Case "D"
                                    NofHours = Duration * 24
                                Case "W"
                                    NofHours = Duration * 24 * 7
                                Case "M"
                                    NofHours = Duration * 24 * 30
                                Case "Y"
                                    NofHours = Duration * 24 * 365
                            End Select
                            days = Math.Ceiling(NofHours / 24)
                            DrugSchedule.DaysToGive = Math.Ceiling((DrugSchedule.Period * PeriodDays) / days)
                        Else
                            DrugSchedule.DaysToGive = DrugSchedule.Period * PeriodDays
                        End If
                    Else
                        DrugSchedule.DaysToGive = DrugSchedule.Period * PeriodDays
                    End If
                    ' Total, status, mark and external flag are copied as posted text. The
                    ' external flag holds the "True"/"False" text stored from the footer checkbox,
                    ' which VB converts when it is compared with True.
                    DrugSchedule.TotalToGive = DirectCast(.FindControl("hdnTotal"), HtmlControls.HtmlInputHidden).Value
                    DrugSchedule.PresStatus = DirectCast(.FindControl("hdnStatus"), HtmlControls.HtmlInputHidden).Value
                    DrugSchedule.DrugMarked = DirectCast(.FindControl("hdnMark"), HtmlControls.HtmlInputHidden).Value
                    DrugSchedule.ExtrnMed = DirectCast(.FindControl("hdnExternal"), HtmlControls.HtmlInputHidden).Value
                    ' The header's BroughtDrug ends True only when every saved item is external.
                    ' The first non-external item sets the flag to "False". A later external item
                    ' cannot set it back, because neither condition of the inner test then holds.
                    ' Items T, T give True; T, F, T give False. The header value is rewritten on
                    ' each pass, so the last pass decides it.
                    If DrugSchedule.ExtrnMed = True Then
                        If exMedFlag <> "False" Or exMedFlag = "" Then
                            exMedFlag = "True"
                        End If
                    Else
                        exMedFlag = "False"
                    End If

                    If exMedFlag = "True" Then
                        objDrugScheduleDto.BroughtDrug = True
                    Else
                        objDrugScheduleDto.BroughtDrug = False
                    End If

                    ' The item's BroughtDrug takes the same external-flag text as ExtrnMed.
                    ' MR_CODE takes the same route code as RouteCode.
                    DrugSchedule.BroughtDrug = DirectCast(.FindControl("hdnExternal"), HtmlControls.HtmlInputHidden).Value
                    DrugSchedule.OnceOnly = DirectCast(.FindControl("hdnOnceOnly"), HtmlControls.HtmlInputHidden).Value
                    DrugSchedule.MR_CODE = DirectCast(.FindControl("hdnRouteCode"), HtmlControls.HtmlInputHidden).Value

                    objDrugScheduleDto.DrugItem.Add(DrugSchedule)
                End If
            End With
        Next

        objDrugsBLL = New DrugBLL()
        ' This empty check covers lists where every repeater row was cancelled, which
        ' validateDataPage lets through.
        If objDrugScheduleDto.DrugItem.Count <= 0 Then
            genFn.RunScript(Me, "ShowError('Warning','Invalid Action Performed [Schedule List is Empty]');", False)
            Return False
        Else
            ' The save button is disabled before the insert and enabled again in either result.
            ' All of these scripts are queued in the same response.
            genFn.RunScript(Me, "$('#btSave').attr('disabled','disabled');", False)
            If objDrugsBLL.InsertDrugScheduling(objDrugScheduleDto, hidEnablePharmReq.Value) Then
                genFn.RunScript(Me, "ShowError('Info','Drug Scheduled');", False)
                genFn.RunScript(Me, "$('#btSave').removeAttr('disabled','disabled');", False)
                SaveData = True
            Else
                genFn.RunScript(Me, "ShowError('Warning','Error While Scheduled');", False)
                genFn.RunScript(Me, "$('#btSave').removeAttr('disabled','disabled');", False)
                SaveData = False
            End If
        End If
        ' Returns the value given to the function name in the branch above. The empty-list path
        ' has already returned False.
        Return SaveData
    End Function
    ''' <summary>
    ''' Stops the prescription whose keys a StopItem command stored in hidden fields earlier. On
    ''' success it reloads today's list and the history list. The Finally block binds the history
    ''' list again on every path, failure and exception included. Any exception becomes a generic
    ''' warning in the browser and is not logged.
    ''' </summary>
    Public Sub StopMedication()
        Dim genFun As New GenFunction
        Try
            Dim objDrugBLL As New DrugBLL
            Dim res As Boolean
            ' The IP number comes from the query string; the item code, serial, date and external
            ' flag come from the staged hidden fields.
            res = objDrugBLL.StopDrugPrescription(Request.QueryString("IpNo").ToString(), hdn_IT_CODE.Value, hdn_PDC_SLNO.Value, hdn_PDD_DATE.Value, hdn_ExtMedicine.Value, hdnDisconReason.Value.Replace("'", ""))
            If res Then
                genFun.RunScript(Me, "ShowError('Info','Medication Stopped')", False)
                TodaysScheduleRepeaterInitialize()
                HistoryRepeaterInitialize()
            Else
                genFun.RunScript(Me, "ShowError('Warning','Error While Process Stop Medication')", False)
            End If

        Catch ex As Exception
            genFun.RunScript(Me, "ShowError('Warning','Error While Process Stop Medication')", False)
        Finally
            HistoryRepeaterInitialize()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the prescription whose keys a StopItem command stored. Today's date is passed as
    ''' "dd/MM/yyyy" text with the invariant culture. On success both lists are reloaded. There is
    ''' no exception handling here, so a failing call propagates to the page.
    ''' </summary>
    Public Sub DeleteMedication()
        Dim objDrugBLL As New DrugBLL
        Dim genFun As New GenFunction
        Dim deleted As Boolean = objDrugBLL.DeleteDrugPrescription(Request.QueryString("IpNo"), hdn_IT_CODE.Value, hdn_PDC_SLNO.Value, Date.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), hdn_ExtMedicine.Value)
        If deleted Then
            genFun.RunScript(Me, "ShowError('Info','Schedule Deleted')", False)
            TodaysScheduleRepeaterInitialize()
            HistoryRepeaterInitialize()

        Else
            genFun.RunScript(Me, "ShowError('Warning','Error while Deleting')", False)
        End If
    End Sub


    ''' <summary>
    ''' Renders the doctors' other-advice entries for the request's patient number and admit date as
    ''' an HTML table inside divOtherAdviceData. The admit date is parsed as "dd/MM/yyyy". Page_Load
    ''' calls this only on the first request.
    ''' </summary>
    Public Sub GetDoctorPrescOtherAdviceForPatient()
        Dim admitDate As Date
        Dim objDrugBLL As New DrugBLL
        Dim objdtblOtherAdvice As New DataTable
        Dim genFun As New GenFunction


        genFun.ConvertToDate(Request("AdmitDate"), admitDate, "dd/MM/yyyy")
        objdtblOtherAdvice = objDrugBLL.GetAllOtherAdviceForPatient(Request("Pt_No"), admitDate)
        Dim Html As String
        If objdtblOtherAdvice.Rows.Count > 0 Then
            Html = "<table " + " style='width: 100%;height:100%;padding: 0px;margin-top: 1px;' class='CommonTable' border='0' cellspacing='0' cellpadding='0'>"
            Html = Html + "<thead>"
            Html = Html + "<tr>"
            Html = Html + "<th style='text-align:left;width:1px'>Sl#</th>"
            Html = Html + "<th style='text-align:left;width:10%'>Doctor</th>"
            Html = Html + "<th style='text-align:left;width:10%'>Date</th>"
            Html = Html + "<th style='text-align:left;width:80%'>Advice</th>"
            Html = Html + "</tr>"
            Html = Html + "</thead>"
            Dim Slno As Integer
            Slno = 1
            Html = Html + "<tbody>"
            ' Rows are numbered from 1 in query order. Doctor, date and advice are HTML-encoded
            ' because the table goes into InnerHtml. Concatenating with "" turns a null into empty
            ' text before encoding. The pre-wrap style keeps line breaks typed in the advice.
            For Each DocAdvRow As DataRow In objdtblOtherAdvice.Rows
                Html = Html + "<tr>"
                Html = Html & "<td style='text-align:left;  vertical-align: top;'>" & Slno & "</td>"
                Html = Html & "<td style='text-align:left;  vertical-align: top;'>" & HttpUtility.HtmlEncode("Dr. " & DocAdvRow("DocName")) & "</td>"
                Html = Html & "<td style='text-align:left;  vertical-align: top;'>" & HttpUtility.HtmlEncode("" & DocAdvRow("VisDate")) & "</td>"
                Html = Html & "<td style='text-align:left;  vertical-align: top;'>" & "<span style='  white-space: pre-wrap;word-break: break-word;'>" & HttpUtility.HtmlEncode("" & DocAdvRow("OtherAdvice")) & "</span></td>"
                Html = Html + "</tr>"
                Slno += 1
            Next
            Html = Html + "</tbody>"
            Html = Html + "</table>"
        Else
            ' With no rows, a single red notice takes the place of the table.
            Html = "<table style='width:100%'><tr><td style='color:red'>There are no Other Advice Entered by Doctors for this Patient</td></tr></table>"
        End If

        divOtherAdviceData.InnerHtml = Html
    End Sub

    ''' <summary>
    ''' Copies the insulin/drop times into the main footer. The times are joined with commas into
    ''' hdn_FooterDoseTime, the dosage text in txtinsulDropDosage goes to txt_FooterDosage, and the
    ''' number of times goes to hdn_FooterDoseQty. Three rows give a quantity of "3" and three
    ''' comma-separated times, which SaveData later splits into FreqTime values. It reads the
    ''' repeater's current items, so it must run after any rebind of that repeater.
    ''' </summary>
    Public Sub SetInsulinDropFreqData()
        Dim tblInsulineDropFreqTime As New DataTable
        Dim slno As Integer
        Dim l_row As DataRow

        tblInsulineDropFreqTime.Columns.Add("ItemSlno")
        tblInsulineDropFreqTime.Columns.Add("ItemTime")

        With rptr_InsulineDropFreqTime
            ' Each insulin row's number and time are read from its hidden inputs into a working
            ' table.
            For slno = 0 To rptr_InsulineDropFreqTime.Items.Count - 1
                l_row = tblInsulineDropFreqTime.NewRow
                l_row("ItemSlno") = DirectCast(.Items(slno).FindControl("hdnItemSlno"), HtmlControls.HtmlInputHidden).Value
                l_row("ItemTime") = DirectCast(.Items(slno).FindControl("hdnItemTime"), HtmlControls.HtmlInputHidden).Value
                tblInsulineDropFreqTime.Rows.Add(l_row)
            Next

        End With
        Dim datetimeString As String = ""
        With Rptr_TimeTable
            ' Times are joined in repeater order, and that order becomes the order of FreqTime
            ' values at save.
            For slno = 0 To tblInsulineDropFreqTime.Rows.Count - 1
                If datetimeString <> "" Then
                    datetimeString = datetimeString & ","
                End If
                datetimeString = datetimeString & tblInsulineDropFreqTime.Rows(slno)("ItemTime")
            Next

        End With
        ' The footer is reached as the last control of the pending repeater, the same lookup the
        ' other footer commands use.
        Dim BSctrl As Control = Rptr_DrugSchedule.Controls(Rptr_DrugSchedule.Controls.Count - 1).Controls(0)
        DirectCast(BSctrl.FindControl("hdn_FooterDoseTime"), HtmlControls.HtmlInputHidden).Value = datetimeString
        DirectCast(BSctrl.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Value = txtinsulDropDosage.Value
        DirectCast(BSctrl.FindControl("hdn_FooterDoseQty"), HtmlControls.HtmlInputHidden).Value = rptr_InsulineDropFreqTime.Items.Count
        BSctrl = Nothing
    End Sub
    ''' <summary>
    ''' Checks the session first. On the first request it reads the nurse-station parameters, sets
    ''' the pharmacy-request label and the brought-drug flag, and then runs the loaders in a
    ''' required order. Patient info supplies hdnStateDoCode. Page settings set
    ''' hidDrugScheduleColumn before the repeaters are bound. The repeaters and other advice follow.
    ''' Postbacks skip all of this; the repeater commands rebuild their lists from posted values
    ''' instead.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim GenFun As New GenFunction
        Dim objNurseStationBLL As New NurseStationBLL()
        Dim objNurseStationDto As New NurseStationDto()

        GenFun.CheckSession()
        If Not IsPostBack Then

            objNurseStationDto = objNurseStationBLL.GetNurseParam(Session("OutletCode"))
            If objNurseStationDto.EnablePharmReqOnSchedule = True Then
                lblSendRequest.InnerText = "Medicine Request to Pharmacy Allowed"
            Else
                lblSendRequest.InnerText = "Medicine Request to Pharmacy Not Allowed"
            End If

            hdnBrouhtDrugSch.Value = objNurseStationDto.EnableBroughtDrugSchedule
            LoadInPatientInfo()
            LoadPageSettings()
            InitializeRepeater()
            GetDoctorPrescOtherAdviceForPatient()
        Else
            ' The onclick disables btSave and then posts back through GetPostBackEventReference. A
            ' browser does not submit a disabled button's name, so this explicit postback is what
            ' still raises btSave.Click. The attribute is added only in the postback branch.
            btSave.Attributes.Add("onclick", " this.disabled = true; " & ClientScript.GetPostBackEventReference(btSave, Nothing) & ";")
        End If

        ' Runs on every request, first load and postback alike, so the browser set-up happens
        ' whatever the command handlers queue afterwards.
        clientJavaScriptExecute()
    End Sub
    ''' <summary>
    ''' Handles the pending list's commands and its footer form. AddRow validates the footer, warns
    ''' about duplicates, rebuilds the list, then adds or updates a row and rebinds. EditRow loads a
    ''' row into the footer; DeleteRow marks a row "C"; ClearTxt empties the footer; btnDosage
    ''' prepares dose times. Each path ends by queueing ResetRepeaters and SetTimePicker. Early
    ''' exits do not reach those lines and queue ResetRepeaters themselves.
    ''' </summary>
    Protected Sub Rptr_DrugSchedule_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles Rptr_DrugSchedule.ItemCommand
        Dim i As Integer
        Dim lastItemSlno As Integer
        Dim TblDrugLoc As New DataTable
        Dim DrugDataRow As DataRow
        Dim genFN As New GenFunction()
        Dim rowSlno As Integer = 0
        Dim timeTableSet As Boolean = False

        ' The column names must match the item template's fields. DosageTime and DosageQty are
        ' included here, so dose times chosen in the popup survive every rebuild.
        TblDrugLoc.Columns.Add("Slno")
        TblDrugLoc.Columns.Add("ItemSlno")
        TblDrugLoc.Columns.Add("DbSerialNo")
        TblDrugLoc.Columns.Add("ItemCancel")
        TblDrugLoc.Columns.Add("ItemOrder")
        TblDrugLoc.Columns.Add("GenericName")
        TblDrugLoc.Columns.Add("GenericCode")
        TblDrugLoc.Columns.Add("MedName")
        TblDrugLoc.Columns.Add("MedCode")
        TblDrugLoc.Columns.Add("MedCateg")
        TblDrugLoc.Columns.Add("MedStrength")
        TblDrugLoc.Columns.Add("Qty")
        TblDrugLoc.Columns.Add("QtyUom")
        TblDrugLoc.Columns.Add("QtyUomCode")
        TblDrugLoc.Columns.Add("Dosage")
        TblDrugLoc.Columns.Add("DosageCode")
        TblDrugLoc.Columns.Add("DosageDSCode")
        TblDrugLoc.Columns.Add("DosageTime")
        TblDrugLoc.Columns.Add("DosageQty")
        TblDrugLoc.Columns.Add("Route")
        TblDrugLoc.Columns.Add("RouteCode")
        TblDrugLoc.Columns.Add("Time")
        TblDrugLoc.Columns.Add("Remarks")
        TblDrugLoc.Columns.Add("RemarksCode")
        TblDrugLoc.Columns.Add("Day")
        TblDrugLoc.Columns.Add("PeriodType")
        TblDrugLoc.Columns.Add("Total")
        TblDrugLoc.Columns.Add("Status")
        TblDrugLoc.Columns.Add("Mark")
        TblDrugLoc.Columns.Add("External")
        TblDrugLoc.Columns.Add("OnceOnly")
        TblDrugLoc.Columns.Add("BroughDrug")
        TblDrugLoc.Columns.Add("ExternalMedicine")

        Select Case e.CommandName
            Case "AddRow"
                ' The footer form is the last control of the repeater and is looked up again on
                ' each request.
                Dim BSctrl As Control = Rptr_DrugSchedule.Controls(Rptr_DrugSchedule.Controls.Count - 1).Controls(0)

                ' Checks run in a fixed order: generic, brand, then (only when the columns are
                ' shown) quantity, UOM and period, then the external-medicine rule, frequency,
                ' route and time. Each failure shows a warning, focuses the field, queues
                ' ResetRepeaters and leaves without changing the list.
                If DirectCast(BSctrl.FindControl("hdn_FooterGenericCode"), HtmlControls.HtmlInputHidden).Value.Length = 0 Then
                    genFN.RunScript(Me, "ShowError('Warning','Generic Name cannot be Blank');", False)
                    DirectCast(BSctrl.FindControl("txt_FooterGenericType"), HtmlControls.HtmlInputText).Focus()
                    genFN.RunScript(Me, "ResetRepeaters();", False)
                    Exit Sub
                End If
                If DirectCast(BSctrl.FindControl("hdn_FooterMedCode"), HtmlControls.HtmlInputHidden).Value.Length = 0 Then
                    genFN.RunScript(Me, "ShowError('Warning','Brand Name cannot be blank ');", False)
                    DirectCast(BSctrl.FindControl("txt_FooterMedName"), HtmlControls.HtmlInputText).Focus()
                    genFN.RunScript(Me, "ResetRepeaters();", False)
                    Exit Sub
                End If
                ' When the columns are hidden, quantity, UOM and period are not checked. Qty is
                ' later forced to 1, and SaveData defaults an empty period to 1 day.
                If hidDrugScheduleColumn.Value <> "Y" Then
                    If DirectCast(BSctrl.FindControl("txt_FooterQty"), HtmlControls.HtmlInputText).Value.Trim.Length = 0 Then
                        genFN.RunScript(Me, "ShowError('Warning','Dosage cannot be blank');", False)
                        DirectCast(BSctrl.FindControl("txt_FooterQty"), HtmlControls.HtmlInputText).Focus()
                        genFN.RunScript(Me, "ResetRepeaters();", False)
                        Exit Sub
                    End If
                    If DirectCast(BSctrl.FindControl("hdn_FooterUomCode"), HtmlControls.HtmlInputHidden).Value.Trim.Length = 0 Then
                        genFN.RunScript(Me, "ShowError('Warning','UOM cannot be blank');", False)
                        DirectCast(BSctrl.FindControl("txt_FooterUom"), HtmlControls.HtmlInputText).Focus()
                        genFN.RunScript(Me, "ResetRepeaters();", False)
                        Exit Sub
                    End If
                    If DirectCast(BSctrl.FindControl("txt_FooterDay"), HtmlControls.HtmlInputText).Value.Trim.Length = 0 Then
                        genFN.RunScript(Me, "ShowError('Warning','Period cannot be blank');", False)
                        DirectCast(BSctrl.FindControl("txt_FooterDay"), HtmlControls.HtmlInputText).Focus()
                        genFN.RunScript(Me, "ResetRepeaters();", False)
                        Exit Sub
                    End If

                    ' OrElse makes the numeric comparison run only on numeric text. "abc" is
                    ' rejected by IsNumeric, and "0" or "-1" by the comparison.
                    If Not IsNumeric(DirectCast(BSctrl.FindControl("txt_FooterDay"), HtmlControls.HtmlInputText).Value) OrElse DirectCast(BSctrl.FindControl("txt_FooterDay"), HtmlControls.HtmlInputText).Value <= 0 Then
                        genFN.RunScript(Me, "ShowError('Warning','Period must be greater than Zero');", False)
                        DirectCast(BSctrl.FindControl("txt_FooterDay"), HtmlControls.HtmlInputText).Focus()
                        genFN.RunScript(Me, "ResetRepeaters();", False)
                        Exit Sub
                    End If
                End If

                ' Ticking chkExtMed without ticking chk_FooterExtrMed is refused, so an external
                ' medicine can only be entered as a brought drug.
                If DirectCast(BSctrl.FindControl("chkExtMed"), HtmlControls.HtmlInputCheckBox).Checked = True And DirectCast(BSctrl.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Checked = False Then
                    genFN.RunScript(Me, "ShowError('Warning','External medicine schedule for brought drug only');", False)
                    DirectCast(BSctrl.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Focus()
                    genFN.RunScript(Me, "ResetRepeaters();", False)
                    Exit Sub
                End If

                ' Category "I" needs only the frequency text, because its times come from the
                ' insulin popup. Other categories need a dosage code of at least two characters; a
                ' shorter code counts as not chosen. With frequency text typed but no code, the
                ' user is told to set the frequency times first.
                If DirectCast(BSctrl.FindControl("hdn_FooterCateg"), HtmlControls.HtmlInputHidden).Value = "I" Then
                    If DirectCast(BSctrl.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Value.Length = 0 Then
                        genFN.RunScript(Me, "ShowError('Warning','Frequency cannot be blank');", False)
                        DirectCast(BSctrl.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Focus()
                        genFN.RunScript(Me, "ResetRepeaters();", False)
                        Exit Sub
                    End If
                Else
                    If DirectCast(BSctrl.FindControl("hdn_FooterDosageCode"), HtmlControls.HtmlInputHidden).Value.Trim.Length < 2 Then
                        If DirectCast(BSctrl.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Value.Trim.Length = 0 Then
                            genFN.RunScript(Me, "ShowError('Warning','Frequency  cannot be blank ');", False)
                            DirectCast(BSctrl.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Focus()
                            genFN.RunScript(Me, "ResetRepeaters();", False)
                            Exit Sub
                        Else
                            ' The typed frequency text goes through JavaScriptStringEncode so that
                            ' quotes in it cannot break the queued script literal.
                            genFN.RunScript(Me, "ShowError('Warning','Set frequency times for " + HttpUtility.JavaScriptStringEncode(DirectCast(BSctrl.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Value) + "');", False)
                            DirectCast(BSctrl.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Focus()
                            genFN.RunScript(Me, "ResetRepeaters();", False)
                            Exit Sub
                        End If


                    End If
                End If


                If DirectCast(BSctrl.FindControl("hdn_FooterRouteCode"), HtmlControls.HtmlInputHidden).Value.Length = 0 Then
                    genFN.RunScript(Me, "ShowError('Warning','Route cannot be blank');", False)
                    DirectCast(BSctrl.FindControl("txt_FooterRoute"), HtmlControls.HtmlInputText).Focus()
                    genFN.RunScript(Me, "ResetRepeaters();", False)
                    Exit Sub
                End If
                If DirectCast(BSctrl.FindControl("txt_FooterTime"), HtmlControls.HtmlInputText).Value.Trim.Length = 0 Then
                    genFN.RunScript(Me, "ShowError('Warning','Time Cannot be blank');", False)
                    DirectCast(BSctrl.FindControl("txt_FooterTime"), HtmlControls.HtmlInputText).Focus()
                    genFN.RunScript(Me, "ResetRepeaters();", False)
                    Exit Sub
                End If
                'Check schedule for exact this genric, if it is already scheduled
                Dim objIPPrescriptionBLL As New IPPrescriptionBLL()
                Dim tblPrevSchedDetail As New DataTable
                Dim scheduleDate As DateTime
                ' The time text is upper-cased so a lower-case am/pm matches the tt pattern. A
                ' blank time is already rejected above, so the date is always parsed from the
                ' footer here.
                If DirectCast(BSctrl.FindControl("txt_FooterTime"), HtmlControls.HtmlInputText).Value <> "" Then
                    Dim scheduleTimeString As String = DirectCast(BSctrl.FindControl("txt_FooterTime"), HtmlControls.HtmlInputText).Value.ToString.ToUpper()
                    genFN.ConvertToDate(scheduleTimeString, scheduleDate, "dd/MM/yyyy hh:mm tt")
                End If

                ' Asks whether this generic is already scheduled for the IP number at the chosen
                ' time. Any returned row triggers the confirmation logic below.
                tblPrevSchedDetail = objIPPrescriptionBLL.CheckGenericSchedule(Request("IPNo").ToString.Trim, DirectCast(BSctrl.FindControl("hdn_FooterGenericCode"), HtmlControls.HtmlInputHidden).Value, scheduleDate)
                If tblPrevSchedDetail.Rows.Count > 0 Then
                    Dim scheduleTill As String
                    Dim DisplayMsg As String
                    scheduleTill = ""
                    ' The dialog is raised only while hdnScheduleAlert is empty. Its text includes
                    ' the end date from ptd_date (blank when null) and Doc_Name. It is set both as
                    ' the div's text and through an encoded script.
                    If hdnScheduleAlert.Value = "" Then
                        If Not IsDBNull(tblPrevSchedDetail.Rows(0).Item("ptd_date")) Then
                            scheduleTill = genFN.GetDateString(tblPrevSchedDetail.Rows(0).Item("ptd_date"), "dd/MM/yyyy hh:mm:ss tt")
                        End If
                        DisplayMsg = "This generic is already Scheduled for this patient till " + scheduleTill + "  by Dr." & tblPrevSchedDetail.Rows(0).Item("Doc_Name") & ". Do you want to continue?"
                        divconfirmation.InnerText = DisplayMsg
                        genFN.RunScript(Me, "$('#divconfirmation').text('" + HttpUtility.JavaScriptStringEncode(DisplayMsg) + "');", False)
                        genFN.RunScript(Me, "ShowDialogSchedule();", False)
                    End If
                    ' Until a postback arrives with "Yes", the add stops here with focus on the
                    ' brand field. After a "Yes", the field is cleared on the server and in the
                    ' browser, so a later duplicate asks again.
                    If hdnScheduleAlert.Value <> "Yes" Then
                        DirectCast(BSctrl.FindControl("txt_FooterMedName"), HtmlControls.HtmlInputText).Focus()
                        Exit Sub
                    Else
                        genFN.RunScript(Me, "$('#hdnScheduleAlert').val('');", False)
                        hdnScheduleAlert.Value = ""
                    End If
                End If
                BSctrl = Nothing

                With Rptr_DrugSchedule

                    ' The working table is rebuilt from the posted hidden values of every item,
                    ' cancelled ones included.
                    TblDrugLoc.Clear()
                    For i = 0 To Rptr_DrugSchedule.Items.Count - 1

                        DrugDataRow = TblDrugLoc.NewRow()
                        ' Slno is renumbered 1..n on each rebuild for display. ItemSlno is kept
                        ' from the item and is the stable key that EditRow and DeleteRow receive
                        ' as CommandArgument.
                        rowSlno = rowSlno + 1
                        DrugDataRow("slno") = rowSlno
                        DrugDataRow("ItemSlno") = DirectCast(.Items(i).FindControl("hdnItemId"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("DbSerialNo") = DirectCast(.Items(i).FindControl("hdnDBSerialNo"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("ItemOrder") = DirectCast(.Items(i).FindControl("hdnItemOrder"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("ItemCancel") = DirectCast(.Items(i).FindControl("hdnItemCancel"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("GenericName") = DirectCast(.Items(i).FindControl("hdnGenName"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("GenericCode") = DirectCast(.Items(i).FindControl("hdnGenCode"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("MedName") = DirectCast(.Items(i).FindControl("hdnMedName"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("MedCode") = DirectCast(.Items(i).FindControl("hdnMedCode"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("MedCateg") = DirectCast(.Items(i).FindControl("hdnMedCateg"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("MedStrength") = DirectCast(.Items(i).FindControl("hdnStrength"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("QtyUomCode") = DirectCast(.Items(i).FindControl("hdnUomCode"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("QtyUom") = DirectCast(.Items(i).FindControl("hdnUom"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Dosage") = DirectCast(.Items(i).FindControl("hdnDosage"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("DosageCode") = DirectCast(.Items(i).FindControl("hdnDosageCode"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("DosageDSCode") = DirectCast(.Items(i).FindControl("hdnDosageDSCode"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("DosageTime") = DirectCast(.Items(i).FindControl("hdnDosageTime"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("DosageQty") = DirectCast(.Items(i).FindControl("hdnDosageQty"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Route") = DirectCast(.Items(i).FindControl("hdnRoute"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("RouteCode") = DirectCast(.Items(i).FindControl("hdnRouteCode"), HtmlControls.HtmlInputHidden).Value
                        ' With the columns hidden, every rebuilt row gets quantity 1 whatever was
                        ' stored.
                        If hidDrugScheduleColumn.Value = "Y" Then
                            DrugDataRow("Qty") = 1
                        Else
                            DrugDataRow("Qty") = DirectCast(.Items(i).FindControl("hdnQty"), HtmlControls.HtmlInputHidden).Value
                        End If

                        DrugDataRow("Time") = DirectCast(.Items(i).FindControl("hdnTime"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Remarks") = DirectCast(.Items(i).FindControl("hdnRemark"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("RemarksCode") = DirectCast(.Items(i).FindControl("hdnRemarkCode"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Day") = DirectCast(.Items(i).FindControl("hdnDay"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("PeriodType") = DirectCast(.Items(i).FindControl("hdnPeriodType"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Total") = DirectCast(.Items(i).FindControl("hdnTotal"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Status") = DirectCast(.Items(i).FindControl("hdnStatus"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Mark") = DirectCast(.Items(i).FindControl("hdnMark"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("External") = DirectCast(.Items(i).FindControl("hdnExternal"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("OnceOnly") = DirectCast(.Items(i).FindControl("hdnOnceOnly"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("ExternalMedicine") = DirectCast(.Items(i).FindControl("hdnExternalMedicine"), HtmlControls.HtmlInputHidden).Value

                        ' lastItemSlno ends as the ItemSlno of the last item, and a new row gets
                        ' that value plus 1. Items numbered 1, 2, 3 give 4; an empty list gives 1.
                        ' Deleted rows stay in the list marked "C", so their numbers are not
                        ' reused.
                        lastItemSlno = DrugDataRow("ItemSlno")
                        TblDrugLoc.Rows.Add(DrugDataRow)

                    Next

                    'Footer Control
                    Dim footerDr As Control = .Controls(.Controls.Count - 1).Controls(0)
                    ' A footer ItemSlno that matches an existing row, set by EditRow, means that
                    ' row is updated in place. Otherwise a live row with the same medicine and
                    ' generic codes means a duplicate warning, and no match means a new row
                    ' numbered after the last.
                    Dim matchingRows As DataRow() = TblDrugLoc.Select("ItemSlno='" & DirectCast(footerDr.FindControl("hdn_FooterItemSlno"), HtmlControls.HtmlInputHidden).Value & "'")
                    If matchingRows.Count() <> 0 Then
                        DrugDataRow = TblDrugLoc.Select("ItemSlno='" & DirectCast(footerDr.FindControl("hdn_FooterItemSlno"), HtmlControls.HtmlInputHidden).Value & "'").FirstOrDefault
                    Else
                        matchingRows = TblDrugLoc.Select("MedCode='" & DirectCast(footerDr.FindControl("hdn_FooterMedCode"), HtmlControls.HtmlInputHidden).Value & "' AND GenericCode='" & DirectCast(footerDr.FindControl("hdn_FooterGenericCode"), HtmlControls.HtmlInputHidden).Value & "' and ItemCancel <> 'C'")
                        If matchingRows.Count() = 0 Then
                            DrugDataRow = TblDrugLoc.NewRow()
                            rowSlno = rowSlno + 1
                            DrugDataRow("SlNo") = rowSlno
                            DrugDataRow("ItemSlno") = lastItemSlno + 1
                        Else
                            genFN.RunScript(Me, "ShowError('Warning','Entry already added');", False)
                            DirectCast(footerDr.FindControl("txt_FooterMedName"), HtmlControls.HtmlInputText).Focus()
                            ' The rebuilt copy is discarded and the repeater is not rebound, so
                            ' the pending items stay as they were posted.
                            TblDrugLoc.Clear()
                            genFN.RunScript(Me, "ResetRepeaters();", False)
                            Exit Sub
                        End If

                    End If
                    ' Footer inputs are copied into the row. Checkbox states are stored as
                    ' "True"/"False" text, which EditRow and SaveData convert back.
                    DrugDataRow("DbSerialNo") = DirectCast(footerDr.FindControl("hdn_FooterDbSerialNo"), HtmlControls.HtmlInputHidden).Value
                    DrugDataRow("ItemCancel") = DirectCast(footerDr.FindControl("hdn_FooterItemCancel"), HtmlControls.HtmlInputHidden).Value
                    DrugDataRow("ItemOrder") = DirectCast(footerDr.FindControl("hdn_FooterItemOrder"), HtmlControls.HtmlInputHidden).Value
                    DrugDataRow("GenericName") = DirectCast(footerDr.FindControl("txt_FooterGenericType"), HtmlControls.HtmlInputText).Value
                    DrugDataRow("GenericCode") = DirectCast(footerDr.FindControl("hdn_FooterGenericCode"), HtmlControls.HtmlInputHidden).Value
                    DrugDataRow("MedName") = DirectCast(footerDr.FindControl("txt_FooterMedName"), HtmlControls.HtmlInputText).Value
                    DrugDataRow("MedCode") = DirectCast(footerDr.FindControl("hdn_FooterMedCode"), HtmlControls.HtmlInputHidden).Value
                    DrugDataRow("MedCateg") = DirectCast(footerDr.FindControl("hdn_FooterCateg"), HtmlControls.HtmlInputHidden).Value
                    DrugDataRow("MedStrength") = DirectCast(footerDr.FindControl("txt_FooterStrength"), HtmlControls.HtmlInputText).Value
                    DrugDataRow("QtyUomCode") = DirectCast(footerDr.FindControl("hdn_FooterUomCode"), HtmlControls.HtmlInputHidden).Value
                    DrugDataRow("QtyUom") = DirectCast(footerDr.FindControl("txt_FooterUom"), HtmlControls.HtmlInputText).Value
                    DrugDataRow("Dosage") = DirectCast(footerDr.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Value
                    DrugDataRow("DosageCode") = DirectCast(footerDr.FindControl("hdn_FooterDosageCode"), HtmlControls.HtmlInputHidden).Value
                    DrugDataRow("DosageDSCode") = DirectCast(footerDr.FindControl("hdn_FooterDosageDSCode"), HtmlControls.HtmlInputHidden).Value
                    DrugDataRow("DosageTime") = DirectCast(footerDr.FindControl("hdn_FooterDoseTime"), HtmlControls.HtmlInputHidden).Value
                    DrugDataRow("DosageQty") = DirectCast(footerDr.FindControl("hdn_FooterDoseQty"), HtmlControls.HtmlInputHidden).Value
                    DrugDataRow("Route") = DirectCast(footerDr.FindControl("txt_FooterRoute"), HtmlControls.HtmlInputText).Value
                    DrugDataRow("RouteCode") = DirectCast(footerDr.FindControl("hdn_FooterRouteCode"), HtmlControls.HtmlInputHidden).Value
                    If hidDrugScheduleColumn.Value = "Y" Then
                        DrugDataRow("Qty") = 1
                    Else
                        DrugDataRow("Qty") = DirectCast(footerDr.FindControl("txt_FooterQty"), HtmlControls.HtmlInputText).Value
                    End If

                    DrugDataRow("Time") = DirectCast(footerDr.FindControl("txt_FooterTime"), HtmlControls.HtmlInputText).Value
                    DrugDataRow("Remarks") = DirectCast(footerDr.FindControl("txtArea_FooterRemarks"), HtmlControls.HtmlTextArea).Value
                    DrugDataRow("RemarksCode") = DirectCast(footerDr.FindControl("hdn_FooterRemarksCode"), HtmlControls.HtmlInputHidden).Value
                    DrugDataRow("Day") = DirectCast(footerDr.FindControl("txt_FooterDay"), HtmlControls.HtmlInputText).Value
                    DrugDataRow("PeriodType") = DirectCast(footerDr.FindControl("cmdPeriodType"), HtmlControls.HtmlSelect).Value
                    DrugDataRow("Total") = DirectCast(footerDr.FindControl("txt_FooterTotal"), HtmlControls.HtmlInputText).Value
                    DrugDataRow("Status") = DirectCast(footerDr.FindControl("sel_FooterStatus"), HtmlControls.HtmlSelect).Value
                    DrugDataRow("Mark") = DirectCast(footerDr.FindControl("chk_FooterMark"), HtmlControls.HtmlInputCheckBox).Checked
                    DrugDataRow("External") = DirectCast(footerDr.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Checked
                    DrugDataRow("OnceOnly") = DirectCast(footerDr.FindControl("chk_FooterOneTime"), HtmlControls.HtmlInputCheckBox).Checked
                    DrugDataRow("ExternalMedicine") = DirectCast(footerDr.FindControl("hdnFootExternalMedicine"), HtmlControls.HtmlInputHidden).Value
                    ' This Select guards the Add. A new row, still detached from the table, is
                    ' added only when no live row has the same medicine and generic codes. An
                    ' edited row already belongs to the table, so the Select finds it and no
                    ' second copy is added.
                    matchingRows = TblDrugLoc.Select("MedCode='" & DirectCast(footerDr.FindControl("hdn_FooterMedCode"), HtmlControls.HtmlInputHidden).Value & "' AND GenericCode='" & DirectCast(footerDr.FindControl("hdn_FooterGenericCode"), HtmlControls.HtmlInputHidden).Value & "'  and ItemCancel <> 'C'")
                    If matchingRows.Count() = 0 Then
                        TblDrugLoc.Rows.Add(DrugDataRow)
                    End If
                    footerDr = Nothing
                    TblDrugLoc.AcceptChanges()

                End With

                ' Rebinding recreates the footer controls from the template, which empties the
                ' form. The time is then reset to now and focus goes back to the generic field for
                ' the next entry.
                Rptr_DrugSchedule.DataSource = TblDrugLoc
                Rptr_DrugSchedule.DataBind()

                BSctrl = Rptr_DrugSchedule.Controls(Rptr_DrugSchedule.Controls.Count - 1).Controls(0)
                DirectCast(BSctrl.FindControl("txt_FooterTime"), HtmlControls.HtmlInputText).Value = Date.Now.ToString("dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
                BSctrl = Nothing
                Rptr_DrugSchedule.Controls(Rptr_DrugSchedule.Controls.Count - 1).Controls(0).FindControl("txt_FooterGenericType").Focus()


            ' Copies the item whose ItemSlno equals the CommandArgument into the footer. This
            ' includes its hidden ItemSlno and DB serial, which make the next AddRow update that
            ' row instead of adding one. The name fields are enabled again, undoing a ReSchedule
            ' lock. The list is not rebound, so it is unchanged until AddRow.
            Case "EditRow"

                With Rptr_DrugSchedule
                    TblDrugLoc.Clear()

                    For i = 0 To Rptr_DrugSchedule.Items.Count - 1

                        If e.CommandArgument = DirectCast(.Items(i).FindControl("hdnItemId"), HtmlControls.HtmlInputHidden).Value Then
                            'Footer Control
                            Dim EditfooterDr As Control = Rptr_DrugSchedule.Controls(Rptr_DrugSchedule.Controls.Count - 1).Controls(0)

                            DirectCast(EditfooterDr.FindControl("txt_FooterGenericType"), HtmlControls.HtmlInputText).Disabled = False
                            DirectCast(EditfooterDr.FindControl("txt_FooterMedName"), HtmlControls.HtmlInputText).Disabled = False

                            DirectCast(EditfooterDr.FindControl("hdn_FooterItemSlno"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnItemId"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("hdn_FooterDbSerialNo"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnDBSerialNo"), HtmlControls.HtmlInputHidden).Value


                            DirectCast(EditfooterDr.FindControl("hdn_FooterItemCancel"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnItemCancel"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("hdn_FooterItemOrder"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnItemOrder"), HtmlControls.HtmlInputHidden).Value

                            DirectCast(EditfooterDr.FindControl("txt_FooterGenericType"), HtmlControls.HtmlInputText).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnGenName"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("hdn_FooterGenericCode"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnGenCode"), HtmlControls.HtmlInputHidden).Value

                            DirectCast(EditfooterDr.FindControl("txt_FooterMedName"), HtmlControls.HtmlInputText).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnMedName"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("hdn_FooterMedCode"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnMedCode"), HtmlControls.HtmlInputHidden).Value


                            DirectCast(EditfooterDr.FindControl("hdn_FooterCateg"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnMedCateg"), HtmlControls.HtmlInputHidden).Value

                            DirectCast(EditfooterDr.FindControl("txt_FooterStrength"), HtmlControls.HtmlInputText).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnStrength"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("hdn_FooterUomCode"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnUomCode"), HtmlControls.HtmlInputHidden).Value

                            DirectCast(EditfooterDr.FindControl("txt_FooterUom"), HtmlControls.HtmlInputText).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnUom"), HtmlControls.HtmlInputHidden).Value

                            DirectCast(EditfooterDr.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnDosage"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("hdn_FooterDosageCode"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnDosageCode"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("hdn_FooterDosageDSCode"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnDosageDSCode"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("hdn_FooterDoseTime"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnDosageTime"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("hdn_FooterDoseQty"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnDosageQty"), HtmlControls.HtmlInputHidden).Value

                            DirectCast(EditfooterDr.FindControl("txt_FooterRoute"), HtmlControls.HtmlInputText).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnRoute"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("hdn_FooterRouteCode"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnRouteCode"), HtmlControls.HtmlInputHidden).Value

                            ' With the columns hidden, the footer quantity is shown as 1, matching
                            ' what AddRow stores.
                            If hidDrugScheduleColumn.Value = "Y" Then
                                DirectCast(EditfooterDr.FindControl("txt_FooterQty"), HtmlControls.HtmlInputText).Value = 1
                            Else
                                DirectCast(EditfooterDr.FindControl("txt_FooterQty"), HtmlControls.HtmlInputText).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnQty"), HtmlControls.HtmlInputHidden).Value
                            End If

                            DirectCast(EditfooterDr.FindControl("txt_FooterTime"), HtmlControls.HtmlInputText).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnTime"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("txtArea_FooterRemarks"), HtmlControls.HtmlTextArea).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnRemark"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("hdn_FooterRemarksCode"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnRemarkCode"), HtmlControls.HtmlInputHidden).Value

                            DirectCast(EditfooterDr.FindControl("txt_FooterDay"), HtmlControls.HtmlInputText).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnDay"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("cmdPeriodType"), HtmlControls.HtmlSelect).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnPeriodType"), HtmlControls.HtmlInputHidden).Value

                            DirectCast(EditfooterDr.FindControl("txt_FooterTotal"), HtmlControls.HtmlInputText).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnTotal"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("sel_FooterStatus"), HtmlControls.HtmlSelect).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnStatus"), HtmlControls.HtmlInputHidden).Value


                            ' The stored "True"/"False" text is converted back into checkbox
                            ' states by VB's string-to-Boolean conversion.
                            DirectCast(EditfooterDr.FindControl("chk_FooterMark"), HtmlControls.HtmlInputCheckBox).Checked = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnMark"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Checked = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnExternal"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditfooterDr.FindControl("chk_FooterOneTime"), HtmlControls.HtmlInputCheckBox).Checked = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnOnceOnly"), HtmlControls.HtmlInputHidden).Value

                            DirectCast(EditfooterDr.FindControl("hdnFootExternalMedicine"), HtmlControls.HtmlInputHidden).Value = DirectCast(Rptr_DrugSchedule.Items(i).FindControl("hdnExternalMedicine"), HtmlControls.HtmlInputHidden).Value

                            DirectCast(EditfooterDr.FindControl("txt_FooterGenericType"), HtmlControls.HtmlInputText).Focus()

                            EditfooterDr = Nothing

                        End If
                    Next

                End With

            ' Soft delete: the list is rebuilt, the row whose ItemSlno equals the CommandArgument
            ' is marked "C", and the repeater is rebound. ItemDataBound hides such rows, the
            ' duplicate checks in AddRow ignore them, and SaveData skips them. The row keeps its
            ' ItemSlno, so numbering of later rows is unchanged.
            Case "DeleteRow"
                With Rptr_DrugSchedule

                    TblDrugLoc.Clear()

                    For i = 0 To Rptr_DrugSchedule.Items.Count - 1
                        DrugDataRow = TblDrugLoc.NewRow()
                        rowSlno = rowSlno + 1

                        DrugDataRow("slno") = rowSlno
                        DrugDataRow("ItemSlno") = DirectCast(.Items(i).FindControl("hdnItemId"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("DbSerialNo") = DirectCast(.Items(i).FindControl("hdnDBSerialNo"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("ItemOrder") = DirectCast(.Items(i).FindControl("hdnItemOrder"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("ItemCancel") = DirectCast(.Items(i).FindControl("hdnItemCancel"), HtmlControls.HtmlInputHidden).Value


                        DrugDataRow("GenericName") = DirectCast(.Items(i).FindControl("hdnGenName"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("GenericCode") = DirectCast(.Items(i).FindControl("hdnGenCode"), HtmlControls.HtmlInputHidden).Value

                        DrugDataRow("MedName") = DirectCast(.Items(i).FindControl("hdnMedName"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("MedCode") = DirectCast(.Items(i).FindControl("hdnMedCode"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("MedCateg") = DirectCast(.Items(i).FindControl("hdnMedCateg"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("MedStrength") = DirectCast(.Items(i).FindControl("hdnStrength"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("QtyUomCode") = DirectCast(.Items(i).FindControl("hdnUomCode"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("QtyUom") = DirectCast(.Items(i).FindControl("hdnUom"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Dosage") = DirectCast(.Items(i).FindControl("hdnDosage"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("DosageCode") = DirectCast(.Items(i).FindControl("hdnDosageCode"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("DosageDSCode") = DirectCast(.Items(i).FindControl("hdnDosageDSCode"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("DosageTime") = DirectCast(.Items(i).FindControl("hdnDosageTime"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("DosageQty") = DirectCast(.Items(i).FindControl("hdnDosageQty"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Route") = DirectCast(.Items(i).FindControl("hdnRoute"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("RouteCode") = DirectCast(.Items(i).FindControl("hdnRouteCode"), HtmlControls.HtmlInputHidden).Value
                        If hidDrugScheduleColumn.Value = "Y" Then
                            DrugDataRow("Qty") = 1
                        Else
                            DrugDataRow("Qty") = DirectCast(.Items(i).FindControl("hdnQty"), HtmlControls.HtmlInputHidden).Value
                        End If
                        DrugDataRow("Time") = DirectCast(.Items(i).FindControl("hdnTime"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Remarks") = DirectCast(.Items(i).FindControl("hdnRemark"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("RemarksCode") = DirectCast(.Items(i).FindControl("hdnRemarkCode"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Day") = DirectCast(.Items(i).FindControl("hdnDay"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("PeriodType") = DirectCast(.Items(i).FindControl("hdnPeriodType"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Total") = DirectCast(.Items(i).FindControl("hdnTotal"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Status") = DirectCast(.Items(i).FindControl("hdnStatus"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("Mark") = DirectCast(.Items(i).FindControl("hdnMark"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("External") = DirectCast(.Items(i).FindControl("hdnExternal"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("OnceOnly") = DirectCast(.Items(i).FindControl("hdnOnceOnly"), HtmlControls.HtmlInputHidden).Value
                        DrugDataRow("ExternalMedicine") = DirectCast(.Items(i).FindControl("hdnExternalMedicine"), HtmlControls.HtmlInputHidden).Value

                        lastItemSlno = DrugDataRow("ItemSlno")
                        TblDrugLoc.Rows.Add(DrugDataRow)

                    Next
                    ' The row is found by its ItemSlno text, the same key the repeater passes as
                    ' CommandArgument.
                    DrugDataRow = TblDrugLoc.Select("ItemSlno='" & e.CommandArgument.ToString & "'").FirstOrDefault
                    DrugDataRow("ItemCancel") = "C"
                    TblDrugLoc.AcceptChanges()

                    Rptr_DrugSchedule.DataSource = TblDrugLoc
                    Rptr_DrugSchedule.DataBind()

                End With

            ' Returns the footer to a blank new-entry state. Empty ItemSlno and DB serial make the
            ' next AddRow treat it as a new row. The time is set to now, the period type to "D",
            ' Mark is ticked, external is cleared, and the name fields are enabled again.
            Case "ClearTxt"

                Dim EditfooterDr As Control = Rptr_DrugSchedule.Controls(Rptr_DrugSchedule.Controls.Count - 1).Controls(0)

                DirectCast(EditfooterDr.FindControl("hdn_FooterItemSlno"), HtmlControls.HtmlInputHidden).Value = ""
                DirectCast(EditfooterDr.FindControl("hdn_FooterDbSerialNo"), HtmlControls.HtmlInputHidden).Value = ""

                DirectCast(EditfooterDr.FindControl("hdn_FooterItemCancel"), HtmlControls.HtmlInputHidden).Value = ""
                DirectCast(EditfooterDr.FindControl("hdn_FooterItemOrder"), HtmlControls.HtmlInputHidden).Value = ""

                DirectCast(EditfooterDr.FindControl("txt_FooterGenericType"), HtmlControls.HtmlInputText).Value = ""
                DirectCast(EditfooterDr.FindControl("hdn_FooterGenericCode"), HtmlControls.HtmlInputHidden).Value = ""

                DirectCast(EditfooterDr.FindControl("txt_FooterMedName"), HtmlControls.HtmlInputText).Value = ""
                DirectCast(EditfooterDr.FindControl("hdn_FooterMedCode"), HtmlControls.HtmlInputHidden).Value = ""

                DirectCast(EditfooterDr.FindControl("hdnFootExternalMedicine"), HtmlControls.HtmlInputHidden).Value = ""
                DirectCast(EditfooterDr.FindControl("txt_FooterStrength"), HtmlControls.HtmlInputText).Value = ""
                DirectCast(EditfooterDr.FindControl("txt_FooterUom"), HtmlControls.HtmlInputText).Value = ""
                DirectCast(EditfooterDr.FindControl("hdn_FooterUomCode"), HtmlControls.HtmlInputHidden).Value = ""
                DirectCast(EditfooterDr.FindControl("hdn_FooterCateg"), HtmlControls.HtmlInputHidden).Value = ""
                DirectCast(EditfooterDr.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Value = ""
                DirectCast(EditfooterDr.FindControl("hdn_FooterDosageCode"), HtmlControls.HtmlInputHidden).Value = ""
                DirectCast(EditfooterDr.FindControl("hdn_FooterDosageDSCode"), HtmlControls.HtmlInputHidden).Value = ""
                DirectCast(EditfooterDr.FindControl("hdn_FooterDoseTime"), HtmlControls.HtmlInputHidden).Value = ""
                DirectCast(EditfooterDr.FindControl("hdn_FooterDoseQty"), HtmlControls.HtmlInputHidden).Value = ""
                DirectCast(EditfooterDr.FindControl("txt_FooterRoute"), HtmlControls.HtmlInputText).Value = ""
                DirectCast(EditfooterDr.FindControl("hdn_FooterRouteCode"), HtmlControls.HtmlInputHidden).Value = ""
                DirectCast(EditfooterDr.FindControl("txt_FooterQty"), HtmlControls.HtmlInputText).Value = ""
                DirectCast(EditfooterDr.FindControl("txt_FooterTime"), HtmlControls.HtmlInputText).Value = Date.Now.ToString("dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
                DirectCast(EditfooterDr.FindControl("txtArea_FooterRemarks"), HtmlControls.HtmlTextArea).Value = ""
                DirectCast(EditfooterDr.FindControl("hdn_FooterRemarksCode"), HtmlControls.HtmlInputHidden).Value = ""
                DirectCast(EditfooterDr.FindControl("txt_FooterDay"), HtmlControls.HtmlInputText).Value = ""
                DirectCast(EditfooterDr.FindControl("cmdPeriodType"), HtmlControls.HtmlSelect).Value = "D"
                DirectCast(EditfooterDr.FindControl("txt_FooterTotal"), HtmlControls.HtmlInputText).Value = ""
                DirectCast(EditfooterDr.FindControl("sel_FooterStatus"), HtmlControls.HtmlSelect).Value = ""
                DirectCast(EditfooterDr.FindControl("chk_FooterMark"), HtmlControls.HtmlInputCheckBox).Checked = True
                DirectCast(EditfooterDr.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Checked = False
                DirectCast(EditfooterDr.FindControl("chk_FooterOneTime"), HtmlControls.HtmlInputCheckBox).Checked = False

                DirectCast(EditfooterDr.FindControl("txt_FooterGenericType"), HtmlControls.HtmlInputText).Disabled = False
                DirectCast(EditfooterDr.FindControl("txt_FooterMedName"), HtmlControls.HtmlInputText).Disabled = False
                EditfooterDr = Nothing

            ' Prepares dose times for the footer's frequency. Category "I" loads the insulin popup
            ' from the stored comma-separated times, or one row at the current time, copies the
            ' dosage text and sets the total to "1". Other categories build the frequency time
            ' table from GetDosageTimeSplit for the chosen dosage code.
            Case "btnDosage"

                Dim BSctrl As Control = Rptr_DrugSchedule.Controls(Rptr_DrugSchedule.Controls.Count - 1).Controls(0)
                If DirectCast(BSctrl.FindControl("hdn_FooterCateg"), HtmlControls.HtmlInputHidden).Value = "I" Then
                    Dim drugschedulitem As DataTable = New DataTable()
                    drugschedulitem.Columns.Add("ItemSlno")
                    drugschedulitem.Columns.Add("ItemTime")
                    Dim drugschedulRow As DataRow
                    drugschedulRow = drugschedulitem.NewRow()
                    Dim DtSplitTimeList As List(Of DateTime) = New List(Of DateTime)
                    ' Stored times are parsed and written back in the same pattern, numbered 1..n
                    ' in stored order, so reopening the popup shows earlier choices.
                    If Not String.IsNullOrEmpty(DirectCast(BSctrl.FindControl("hdn_FooterDoseTime"), HtmlControls.HtmlInputHidden).Value) Then
                        Dim DosageTimeSplit() As String

                        DosageTimeSplit = DirectCast(BSctrl.FindControl("hdn_FooterDoseTime"), HtmlControls.HtmlInputHidden).Value.Split(","c)
                        Dim timeIndex As Integer
                        Dim dtScheduleTime As Date

                        For timeIndex = 0 To DosageTimeSplit.Count - 1
                            genFN.ConvertToDate(DosageTimeSplit.ElementAt(timeIndex), dtScheduleTime, "dd/MM/yyyy hh:mm tt")
                            DtSplitTimeList.Add(dtScheduleTime)
                        Next


                        For dtlIndex As Integer = 0 To DtSplitTimeList.Count - 1
                            drugschedulRow = drugschedulitem.NewRow()
                            drugschedulRow("ItemSlno") = dtlIndex + 1
                            drugschedulRow("ItemTime") = DtSplitTimeList(dtlIndex).ToString("dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
                            drugschedulitem.Rows.Add(drugschedulRow)
                        Next
                    Else
                        drugschedulRow("ItemSlno") = "1"
                        drugschedulRow("ItemTime") = Date.Now.ToString("dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
                        drugschedulitem.Rows.Add(drugschedulRow)
                    End If

                    rptr_InsulineDropFreqTime.DataSource = drugschedulitem
                    rptr_InsulineDropFreqTime.DataBind()
                    txtinsulDropDosage.Value = DirectCast(BSctrl.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Value
                    DirectCast(BSctrl.FindControl("txt_FooterTotal"), HtmlControls.HtmlInputText).Value = "1"
                Else
                    Dim tblTimeTable As New DataTable
                    Dim DtCurDate As DateTime
                    tblTimeTable.Columns.Add("FreqId")
                    tblTimeTable.Columns.Add("FreqName")
                    tblTimeTable.Columns.Add("FreqTime")
                    Dim rowDrugFrequency As DataRow

                    ' With no dosage code, the time table binds empty and hdn_FooterDoseTime keeps
                    ' its current value.
                    If Not String.IsNullOrEmpty(DirectCast(BSctrl.FindControl("hdn_FooterDosageCode"), HtmlControls.HtmlInputHidden).Value) Then
                        Dim objDrugsBLL As New DrugBLL
                        Dim DosageCode As String

                        DosageCode = DirectCast(BSctrl.FindControl("hdn_FooterDosageCode"), HtmlControls.HtmlInputHidden).Value.Trim

                        Dim objDr As DataTableReader = objDrugsBLL.GetDosageTimeSplit(DosageCode).CreateDataReader
                        tblTimeTable.Clear()
                        Dim slno As Integer = 0
                        Dim DtSplitTimeList As List(Of DateTime) = New List(Of DateTime)
                        ' Times already stored in the footer, for example by the time-table
                        ' AddRow, take priority over the frequency master. They are matched to
                        ' frequency rows by position, so the stored list needs one entry for each
                        ' row read.
                        If Not String.IsNullOrEmpty(DirectCast(BSctrl.FindControl("hdn_FooterDoseTime"), HtmlControls.HtmlInputHidden).Value) Then
                            Dim DosageTimeSplit() As String

                            DosageTimeSplit = DirectCast(BSctrl.FindControl("hdn_FooterDoseTime"), HtmlControls.HtmlInputHidden).Value.Split(","c)
                            Dim timeIndex As Integer
                            Dim dtScheduleTime As Date

                            For timeIndex = 0 To DosageTimeSplit.Count - 1
                                genFN.ConvertToDate(DosageTimeSplit.ElementAt(timeIndex), dtScheduleTime, "dd/MM/yyyy hh:mm tt")
                                DtSplitTimeList.Add(dtScheduleTime)
                            Next
                        End If

                        Dim ScheduleTime As String = ""
                        ' The footer's start time supplies the date that each frequency time is
                        ' attached to.
                        Dim timeText As String = DirectCast(BSctrl.FindControl("txt_FooterTime"), HtmlControls.HtmlInputText).Value.ToString.ToUpper()
                        genFN.ConvertToDate(timeText, DtCurDate, "dd/MM/yyyy hh:mm tt")
                        While objDr.Read() = True
                            rowDrugFrequency = tblTimeTable.NewRow()
                            rowDrugFrequency("FreqId") = slno
                            rowDrugFrequency("FreqName") = objDr("FMC_DESC")
                            If DtSplitTimeList.Count > 0 Then
                                rowDrugFrequency("FreqTime") = DtSplitTimeList(slno).ToString("dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
                                If ScheduleTime <> "" Then
                                    ScheduleTime = ScheduleTime + ","
                                End If
                                ScheduleTime = ScheduleTime & rowDrugFrequency("FreqTime")
                            Else

                                ' Without stored times, each FMN_TIME is joined to the footer date
                                ' and parsed with "dd/MM/yyyy hh:mm tt", so FMN_TIME must be hh:mm
                                ' tt text. Frequency times of 08:00 AM and 08:00 PM give two
                                ' entries on the footer date. For "STAT", the first slot is moved
                                ' to the current time plus two minutes.
                                Dim frequencyTime As String = objDr("FMN_TIME")
                                Dim dtFrequencyTime As Date

                                genFN.ConvertToDate(DtCurDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) + " " + frequencyTime, dtFrequencyTime, "dd/MM/yyyy hh:mm tt")
                                timeText = dtFrequencyTime.ToString("dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
                                If DirectCast(BSctrl.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Value.Trim().ToUpper() = "STAT" And slno = 0 Then
                                    timeText = Date.Now.AddMinutes(2).ToString("dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
                                    rowDrugFrequency("FreqTime") = timeText
                                Else
                                    rowDrugFrequency("FreqTime") = timeText
                                End If

                                If ScheduleTime <> "" Then
                                    ScheduleTime = ScheduleTime + ","
                                End If
                                ScheduleTime = ScheduleTime + timeText
                            End If
                            slno = slno + 1
                            tblTimeTable.Rows.Add(rowDrugFrequency)
                        End While

                        ' A "STAT" frequency with no time rows still gets a single dose at the
                        ' current time.
                        If objDr.HasRows = False Then
                            If DirectCast(BSctrl.FindControl("txt_FooterDosage"), HtmlControls.HtmlInputText).Value.Trim().ToUpper() = "STAT" Then
                                ScheduleTime = Date.Now.ToString("dd/MM/yyyy hh:mm tt", CultureInfo.InvariantCulture)
                            End If
                        End If

                        ' The joined times go into the footer. AddRow stores them as the row's
                        ' DosageTime, and SaveData turns them into FreqTime values.
                        DirectCast(BSctrl.FindControl("hdn_FooterDoseTime"), HtmlControls.HtmlInputHidden).Value = ScheduleTime

                    End If

                    Rptr_TimeTable.DataSource = tblTimeTable
                    Rptr_TimeTable.DataBind()
                    ' Marks the frequency popup as active. The popup is opened only when the
                    ' request did not come from the C/D selection path.
                    hdnActionState.Value = "FreqencyTimeSet"
                    If hdnFreqSelection.Value <> "C" And hdnFreqSelection.Value <> "D" Then
                        genFN.RunScript(Me, "FrequenctSetDiv();", False)
                    End If
                    timeTableSet = True

                End If
                ' For the C/D selection path, focus moves to route or remarks. The selection is
                ' then cleared on both sides, so the next btnDosage behaves normally.
                If hdnFreqSelection.Value = "C" Then
                    DirectCast(BSctrl.FindControl("txt_FooterRoute"), HtmlControls.HtmlInputText).Focus()
                ElseIf hdnFreqSelection.Value = "D" Then
                    DirectCast(BSctrl.FindControl("txtArea_FooterRemarks"), HtmlControls.HtmlTextArea).Focus()
                End If
                hdnFreqSelection.Value = ""
                genFN.RunScript(Me, "$('#hdnFreqSelection').val('');", False)
                ' The action state is set again after the focus step. The insulin category always
                ' queues its own popup.
                If DirectCast(BSctrl.FindControl("hdn_FooterCateg"), HtmlControls.HtmlInputHidden).Value = "I" Then
                    hdnActionState.Value = "InsulDropFreqencyTimeSet"
                    genFN.RunScript(Me, "InsulDropFrequenctSetDiv()", False)
                Else
                    hdnActionState.Value = "FreqencyTimeSet"
                    If timeTableSet = False Then
                        genFN.RunScript(Me, "FrequenctSetDiv()", False)
                    End If
                End If
                BSctrl = Nothing

        End Select
        genFN.RunScript(Me, "ResetRepeaters();", False)
        genFN.RunScript(Me, "SetTimePicker();", False)


    End Sub
    ''' <summary>
    ''' Hides rows marked "C". When hidDrugScheduleColumn is "Y", it hides the strength, dosage, UOM
    ''' and period cells in items, header and footer, and widens the generic and brand cells to 22%.
    ''' The cell controls must exist in each template, because the DirectCast results are used
    ''' without a null check.
    ''' </summary>
    Protected Sub Rptr_DrugSchedule_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles Rptr_DrugSchedule.ItemDataBound

        If (e.Item.ItemType = ListItemType.Item) Or (e.Item.ItemType = ListItemType.AlternatingItem) Then

            If (DirectCast(e.Item.FindControl("hdnItemCancel"), HtmlControls.HtmlInputHidden).Value = "C") Then
                e.Item.Visible = False
            End If

            If hidDrugScheduleColumn.Value = "Y" Then
                Dim hidTd As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("tdStrength"), HtmlControls.HtmlTableCell)
                hidTd.Visible = False
                Dim hidTd1 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("tdDosage"), HtmlControls.HtmlTableCell)
                hidTd1.Visible = False
                Dim hidTd2 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("tdUom"), HtmlControls.HtmlTableCell)
                hidTd2.Visible = False
                Dim hidTd3 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("tdPeriod"), HtmlControls.HtmlTableCell)
                hidTd3.Visible = False
                Dim hidTd4 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("tdGenericName"), HtmlControls.HtmlTableCell)
                hidTd4.Style.Add("Width", "22%")
                Dim hidTd5 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("tdBrandName"), HtmlControls.HtmlTableCell)
                hidTd5.Style.Add("Width", "22%")

            End If
        End If

        If hidDrugScheduleColumn.Value = "Y" Then
            If e.Item.ItemType = ListItemType.Footer Then
                Dim hidTd As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("tdFooterStrength"), HtmlControls.HtmlTableCell)
                hidTd.Visible = False
                Dim hidTd1 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("tdFooterUom"), HtmlControls.HtmlTableCell)
                hidTd1.Visible = False
                Dim hidTd2 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("tdFooterDosage"), HtmlControls.HtmlTableCell)
                hidTd2.Visible = False
                Dim hidTd3 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("tdFooterPeriod"), HtmlControls.HtmlTableCell)
                hidTd3.Visible = False
                Dim hidTd4 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("tdFooterGenericName"), HtmlControls.HtmlTableCell)
                hidTd4.Style.Add("Width", "22%")
                Dim hidTd5 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("tdFooterBrandName"), HtmlControls.HtmlTableCell)
                hidTd5.Style.Add("Width", "22%")
            ElseIf e.Item.ItemType = ListItemType.Header Then
                Dim hidTd As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("thStrength"), HtmlControls.HtmlTableCell)
                hidTd.Visible = False
                Dim hidTd1 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("thDosage"), HtmlControls.HtmlTableCell)
                hidTd1.Visible = False
                Dim hidTd2 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("thUOM"), HtmlControls.HtmlTableCell)
                hidTd2.Visible = False
                Dim hidTd3 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("thPeriod"), HtmlControls.HtmlTableCell)
                hidTd3.Visible = False
                Dim hidTd4 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("thGenericName"), HtmlControls.HtmlTableCell)
                hidTd4.Style.Add("Width", "22%")
                Dim hidTd5 As HtmlControls.HtmlTableCell = DirectCast(e.Item.FindControl("thBrandName"), HtmlControls.HtmlTableCell)
                hidTd5.Style.Add("Width", "22%")
            End If
        End If
    End Sub

    ''' <summary>
    ''' AddRow collects each time-table row's txtFreqTime, in order, into a comma list in the main
    ''' footer's hdn_FooterDoseTime. btnDosage and AddRow then pick that list up. Every command,
    ''' including other names, then reruns the browser set-up.
    ''' </summary>
    Protected Sub Rptr_TimeTable_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles Rptr_TimeTable.ItemCommand
        Dim tblTimeTable As New DataTable

        tblTimeTable.Columns.Add("FreqId")
        tblTimeTable.Columns.Add("FreqName")
        tblTimeTable.Columns.Add("FreqTime")

        Select Case e.CommandName
            Case "AddRow"
                ' Fetch  frequency 
                Dim ScheduleTime As String = ""
                Dim slno As Integer
                With Rptr_TimeTable

                    For slno = 0 To Rptr_TimeTable.Items.Count - 1

                        If ScheduleTime <> "" Then
                            ScheduleTime = ScheduleTime + ","
                        End If
                        ScheduleTime = ScheduleTime + DirectCast(.Items(slno).FindControl("txtFreqTime"), HtmlControls.HtmlInputText).Value
                    Next

                End With

                Dim btnDr As Control = Rptr_DrugSchedule.Controls(Rptr_DrugSchedule.Controls.Count - 1).Controls(0)
                DirectCast(btnDr.FindControl("hdn_FooterDoseTime"), HtmlControls.HtmlInputHidden).Value = ScheduleTime

                btnDr = Nothing
        End Select
        clientJavaScriptExecute()

    End Sub

    ''' <summary>
    ''' "CREATE" validates and saves at once, and after a successful save InitializeRepeater clears
    ''' the pending list and reloads the others. "RESCHEDULE" only records "RescheduleMed" and asks
    ''' the user; the save happens in MsgButton_Click. Any other page state does nothing.
    ''' </summary>
    Protected Sub SaveButton_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Dim genFN As New GenFunction()
        If hdnPageState.Value = "CREATE" Then
            If validateDataPage() Then
                If SaveData() Then
                    InitializeRepeater()
                End If
            End If

        ElseIf hdnPageState.Value = "RESCHEDULE" Then
            hdnActionState.Value = "RescheduleMed"
            genFN.RunScript(Me, "UserMsgBox('Do you want to Reschedule the Medication','Continue Schedule Medication')", False)

        End If
    End Sub
    ''' <summary>
    ''' ReSchedule loads the clicked drug into the footer form with its names locked. StopItem
    ''' stores the drug's keys and asks either to delete or to stop. Rows are found by comparing
    ''' hdnRowNumber with the CommandArgument. When nothing matches, the hidden key fields keep
    ''' their earlier values.
    ''' </summary>
    Protected Sub rptr_History_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptr_History.ItemCommand
        Dim genFn As New GenFunction()
        Select Case e.CommandName
            Case "ReSchedule"
                Dim i As Integer
                With rptr_History
                    For i = 0 To rptr_History.Items.Count - 1
                        If (DirectCast(.Items(i).FindControl("hdnRowNumber"), HtmlControls.HtmlInputHidden).Value = e.CommandArgument) Then
                            hdn_IT_CODE.Value = DirectCast(.Items(i).FindControl("hdnMedCode"), HtmlControls.HtmlInputHidden).Value
                            hdn_ExtMedicine.Value = DirectCast(.Items(i).FindControl("hdnExternalMedicine"), HtmlControls.HtmlInputHidden).Value
                            Exit For
                        End If
                    Next
                End With

                Dim objDrugBLL As New DrugBLL
                Dim MedInfotbl As New DataTable
                ' GetMedicineInfo must return at least one row, because Rows(0) is read without a
                ' count check.
                MedInfotbl = objDrugBLL.GetMedicineInfo(hdn_IT_CODE.Value, hdn_ExtMedicine.Value)

                Dim BSctrl As Control = Rptr_DrugSchedule.Controls(Rptr_DrugSchedule.Controls.Count - 1).Controls(0)
                DirectCast(BSctrl.FindControl("txt_FooterGenericType"), HtmlControls.HtmlInputText).Value = MedInfotbl.Rows(0).Item("CMC_DESC").ToString
                DirectCast(BSctrl.FindControl("hdn_FooterGenericCode"), HtmlControls.HtmlInputHidden).Value = MedInfotbl.Rows(0).Item("CM_CODE").ToString

                DirectCast(BSctrl.FindControl("txt_FooterMedName"), HtmlControls.HtmlInputText).Value = MedInfotbl.Rows(0).Item("ITC_DESC")
                DirectCast(BSctrl.FindControl("hdn_FooterMedCode"), HtmlControls.HtmlInputHidden).Value = MedInfotbl.Rows(0).Item("IT_CODE")
                DirectCast(BSctrl.FindControl("hdnFootExternalMedicine"), HtmlControls.HtmlInputHidden).Value = hdn_ExtMedicine.Value
                ' A null category becomes an empty footer value. A medicine whose ITC_MEDICINE is
                ' "E" has the external checkbox ticked and locked; any other medicine has it
                ' cleared and unlocked.
                DirectCast(BSctrl.FindControl("hdn_FooterCateg"), HtmlControls.HtmlInputHidden).Value = IIf(Not IsDBNull(MedInfotbl.Rows(0).Item("CATAGORY")), MedInfotbl.Rows(0).Item("CATAGORY"), Nothing)

                ' Locking the name fields keeps the user from changing the medicine being
                ' rescheduled. EditRow and ClearTxt unlock them.
                DirectCast(BSctrl.FindControl("txt_FooterGenericType"), HtmlControls.HtmlInputText).Disabled = True
                DirectCast(BSctrl.FindControl("txt_FooterMedName"), HtmlControls.HtmlInputText).Disabled = True
                If MedInfotbl.Rows(0).Item("ITC_MEDICINE").ToString = "E" Then
                    DirectCast(BSctrl.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Checked = True
                    DirectCast(BSctrl.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Disabled = True
                Else
                    DirectCast(BSctrl.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Checked = False
                    DirectCast(BSctrl.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Disabled = False
                End If

                DirectCast(BSctrl.FindControl("txt_FooterQty"), HtmlControls.HtmlInputText).Focus()

                BSctrl = Nothing

            Case "StopItem"
                Dim objDrugBLL As New DrugBLL
                Dim i As Integer
                With rptr_History
                    For i = 0 To rptr_History.Items.Count - 1
                        If (DirectCast(.Items(i).FindControl("hdnRowNumber"), HtmlControls.HtmlInputHidden).Value = e.CommandArgument) Then

                            hdn_PDC_SLNO.Value = DirectCast(.Items(i).FindControl("hdnDBSlno"), HtmlControls.HtmlInputHidden).Value
                            hdn_IT_CODE.Value = DirectCast(.Items(i).FindControl("hdnMedCode"), HtmlControls.HtmlInputHidden).Value
                            hdn_PDD_DATE.Value = DirectCast(.Items(i).FindControl("hdnScheduleDate"), HtmlControls.HtmlInputHidden).Value
                            hdn_ExtMedicine.Value = DirectCast(.Items(i).FindControl("hdnExternalMedicine"), HtmlControls.HtmlInputHidden).Value

                            Exit For
                        End If
                    Next
                End With

                ' When the medication has not been marked yet, the user is offered a delete
                ' ("DeleteItem"); otherwise a stop ("StopMed"). The dialog answer posts back
                ' through MsgButton, where the stored keys are used.
                If objDrugBLL.GetIfNotMedMarked(Request.QueryString("IpNo"), hdn_IT_CODE.Value, hdn_PDC_SLNO.Value, hdn_ExtMedicine.Value) = True Then
                    genFn.RunScript(Me, "UserMsgBox('Do you want to Delete the Scheduled Medication','Delete Medication')", False)
                    hdnActionState.Value = "DeleteItem"
                Else
                    genFn.RunScript(Me, "UserMsgBoxStop('The Medication has already been Marked, Would you like to Stop this Medication','Stop Medication')", False)
                    hdnActionState.Value = "StopMed"
                End If


        End Select
    End Sub


    ''' <summary>
    ''' Performs the action recorded by an earlier command once the user confirms. "RescheduleMed"
    ''' runs the same validation and save as a direct save, then resets the repeaters and queues an
    ''' extra info message. Unrecognised states do nothing.
    ''' </summary>
    Protected Sub MsgButton_Click(sender As Object, e As EventArgs) Handles MsgButton.Click
        Select Case hdnActionState.Value
            Case "StopMed"
                StopMedication()
            Case "DeleteItem"
                DeleteMedication()
            Case "RescheduleMed"
                Dim genFn As New GenFunction
                If validateDataPage() Then
                    If SaveData() Then
                        InitializeRepeater()
                        genFn.RunScript(Me, "ShowError('Info','Drug Scheduled ')", False)

                    Else
                        genFn.RunScript(Me, "ShowError('Warning','Error While Scheduling')", False)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors the history list's commands for today's schedule. It fills the same hidden key
    ''' fields, so the most recent click decides which row MsgButton acts on.
    ''' </summary>
    Protected Sub rptr_TableScheduledToday_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptr_TableScheduledToday.ItemCommand
        Dim genFn As New GenFunction()
        Select Case e.CommandName
            Case "StopItem"
                Dim objDrugBLL As New DrugBLL
                Dim i As Integer
                With rptr_TableScheduledToday
                    For i = 0 To rptr_TableScheduledToday.Items.Count - 1
                        If (DirectCast(.Items(i).FindControl("hdnRowNumber"), HtmlControls.HtmlInputHidden).Value = e.CommandArgument) Then

                            hdn_PDC_SLNO.Value = DirectCast(.Items(i).FindControl("hdnDBSlno"), HtmlControls.HtmlInputHidden).Value
                            hdn_IT_CODE.Value = DirectCast(.Items(i).FindControl("hdnMedCode"), HtmlControls.HtmlInputHidden).Value
                            hdn_PDD_DATE.Value = DirectCast(.Items(i).FindControl("hdnScheduleDate"), HtmlControls.HtmlInputHidden).Value
                            hdn_ExtMedicine.Value = DirectCast(.Items(i).FindControl("hdnExternalMedicine"), HtmlControls.HtmlInputHidden).Value
                            Exit For
                        End If
                    Next

                End With
                ' Same rule as the history list: an unmarked medication offers a delete, a marked
                ' one offers a stop.
                If objDrugBLL.GetIfNotMedMarked(Request.QueryString("IpNo"), hdn_IT_CODE.Value, hdn_PDC_SLNO.Value, hdn_ExtMedicine.Value) = True Then
                    genFn.RunScript(Me, "UserMsgBox('Do you want to Delete the Scheduled Medication','Delete Medication')", False)
                    hdnActionState.Value = "DeleteItem"
                Else
                    genFn.RunScript(Me, "UserMsgBoxStop('The Medication has already been Marked, Would you like to Stop this Medication','Stop Medication')", False)
                    hdnActionState.Value = "StopMed"
                End If
            Case "ReSchedule"
                Dim i As Integer
                With rptr_TableScheduledToday
                    For i = 0 To rptr_TableScheduledToday.Items.Count - 1
                        If (DirectCast(.Items(i).FindControl("hdnRowNumber"), HtmlControls.HtmlInputHidden).Value = e.CommandArgument) Then
                            hdn_IT_CODE.Value = DirectCast(.Items(i).FindControl("hdnMedCode"), HtmlControls.HtmlInputHidden).Value
                            hdn_ExtMedicine.Value = DirectCast(.Items(i).FindControl("hdnExternalMedicine"), HtmlControls.HtmlInputHidden).Value
                            Exit For
                        End If
                    Next
                End With

                Dim objDrugBLL As New DrugBLL
                Dim MedInfotbl As New DataTable
                ' As in the history handler, the medicine lookup must return a row, and the footer
                ' is filled and locked the same way.
                MedInfotbl = objDrugBLL.GetMedicineInfo(hdn_IT_CODE.Value, hdn_ExtMedicine.Value)

                Dim BSctrl As Control = Rptr_DrugSchedule.Controls(Rptr_DrugSchedule.Controls.Count - 1).Controls(0)
                DirectCast(BSctrl.FindControl("txt_FooterGenericType"), HtmlControls.HtmlInputText).Value = MedInfotbl.Rows(0).Item("CMC_DESC")
                DirectCast(BSctrl.FindControl("hdn_FooterGenericCode"), HtmlControls.HtmlInputHidden).Value = MedInfotbl.Rows(0).Item("CM_CODE")

                DirectCast(BSctrl.FindControl("txt_FooterMedName"), HtmlControls.HtmlInputText).Value = MedInfotbl.Rows(0).Item("ITC_DESC")
                DirectCast(BSctrl.FindControl("hdn_FooterMedCode"), HtmlControls.HtmlInputHidden).Value = MedInfotbl.Rows(0).Item("IT_CODE")
                DirectCast(BSctrl.FindControl("hdnFootExternalMedicine"), HtmlControls.HtmlInputHidden).Value = hdn_ExtMedicine.Value
                DirectCast(BSctrl.FindControl("hdn_FooterCateg"), HtmlControls.HtmlInputHidden).Value = IIf(Not IsDBNull(MedInfotbl.Rows(0).Item("CATAGORY")), MedInfotbl.Rows(0).Item("CATAGORY"), Nothing)

                DirectCast(BSctrl.FindControl("txt_FooterGenericType"), HtmlControls.HtmlInputText).Disabled = True
                DirectCast(BSctrl.FindControl("txt_FooterMedName"), HtmlControls.HtmlInputText).Disabled = True
                If MedInfotbl.Rows(0).Item("ITC_MEDICINE").ToString = "E" Then
                    DirectCast(BSctrl.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Checked = True
                    DirectCast(BSctrl.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Disabled = True
                Else
                    DirectCast(BSctrl.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Checked = False
                    DirectCast(BSctrl.FindControl("chk_FooterExtrMed"), HtmlControls.HtmlInputCheckBox).Disabled = False
                End If

                DirectCast(BSctrl.FindControl("txt_FooterQty"), HtmlControls.HtmlInputText).Focus()

                BSctrl = Nothing

        End Select
    End Sub

    ''' <summary>
    ''' Maintains the insulin/drop time list from its hidden row values and footer. AddRow updates
    ''' or appends a time, EditRow loads one into the footer, DeleteRow drops one, and ClearTxt
    ''' empties the footer. After any of these except a duplicate-time exit, the times are pushed
    ''' into the main schedule footer.
    ''' </summary>
    Protected Sub rptr_InsulineDropFreqTime_ItemCommand(source As Object, e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptr_InsulineDropFreqTime.ItemCommand

        Dim MaxItem_Slno As Integer
        Dim tblInsulineDropFreqTime As New DataTable
        Dim l_row As DataRow
        Dim genFn As New GenFunction()

        tblInsulineDropFreqTime.Columns.Add("ItemSlno")
        tblInsulineDropFreqTime.Columns.Add("ItemTime")

        Select Case e.CommandName
            Case "AddRow"
                ' add serial number code

                Dim slno As Integer

                With rptr_InsulineDropFreqTime

                    For slno = 0 To rptr_InsulineDropFreqTime.Items.Count - 1
                        l_row = tblInsulineDropFreqTime.NewRow
                        ' MaxItem_Slno ends as the last row's number, and a new time gets that
                        ' value plus 1. Rows 1, 2, 3 give 4. Because DeleteRow removes rows
                        ' outright, deleting row 3 and adding again reuses 3.
                        l_row("ItemSlno") = DirectCast(.Items(slno).FindControl("hdnItemSlno"), HtmlControls.HtmlInputHidden).Value

                        'Retriving max slno for adding Insuline Drop time
                        MaxItem_Slno = Val(DirectCast(.Items(slno).FindControl("hdnItemSlno"), HtmlControls.HtmlInputHidden).Value)

                        l_row("ItemTime") = DirectCast(.Items(slno).FindControl("hdnItemTime"), HtmlControls.HtmlInputHidden).Value
                        tblInsulineDropFreqTime.Rows.Add(l_row)
                    Next

                End With


                ' Footer Control
                Dim FooterIDR As Control = rptr_InsulineDropFreqTime.Controls(rptr_InsulineDropFreqTime.Controls.Count - 1).Controls(0)
                ' A footer number matching an existing row, set by EditRow, means that row's time
                ' is updated in place. Otherwise the footer time is compared as exact text with
                ' existing times to reject duplicates.
                If tblInsulineDropFreqTime.Select("ItemSlno='" + DirectCast(FooterIDR.FindControl("hdnFooterSlno"), HtmlControls.HtmlInputHidden).Value + "'").Count() <> 0 Then
                    l_row = tblInsulineDropFreqTime.Select("ItemSlno='" + DirectCast(FooterIDR.FindControl("hdnFooterSlno"), HtmlControls.HtmlInputHidden).Value + "'").FirstOrDefault
                Else
                    If tblInsulineDropFreqTime.Select("ItemTime='" + DirectCast(FooterIDR.FindControl("txtInsulDropTime"), HtmlControls.HtmlInputText).Value + "'").Count() = 0 Then
                        l_row = tblInsulineDropFreqTime.NewRow
                        MaxItem_Slno = MaxItem_Slno + 1
                        l_row("ItemSlno") = MaxItem_Slno
                    Else
                        genFn.RunScript(Me, "ShowError('Warning','Entry already added');", False)
                        DirectCast(FooterIDR.FindControl("txtInsulDropTime"), HtmlControls.HtmlInputText).Focus()
                        genFn.RunScript(Me, "InsulDropFrequenctSetDiv()", False)
                        Exit Sub
                    End If
                End If
                l_row("ItemTime") = DirectCast(FooterIDR.FindControl("txtInsulDropTime"), HtmlControls.HtmlInputText).Value
                ' The row is appended only when it is new. An edited row already sits in the
                ' table.
                If tblInsulineDropFreqTime.Select("ItemSlno='" + DirectCast(FooterIDR.FindControl("hdnFooterSlno"), HtmlControls.HtmlInputHidden).Value + "'").Count() = 0 Then
                    tblInsulineDropFreqTime.Rows.Add(l_row)
                End If

                tblInsulineDropFreqTime.AcceptChanges()

                FooterIDR = Nothing
                rptr_InsulineDropFreqTime.DataSource = tblInsulineDropFreqTime
                rptr_InsulineDropFreqTime.DataBind()


            ' Copies the chosen row's number and time into the footer, so the next AddRow updates
            ' that row.
            Case "EditRow"
                With rptr_InsulineDropFreqTime

                    Dim j As Integer

                    For j = 0 To rptr_InsulineDropFreqTime.Items.Count - 1
                        'Footer Control

                        If e.CommandArgument = DirectCast(.Items(j).FindControl("hdnItemSlno"), HtmlControls.HtmlInputHidden).Value Then

                            Dim EditFooterIDR As Control = rptr_InsulineDropFreqTime.Controls(rptr_InsulineDropFreqTime.Controls.Count - 1).Controls(0)

                            DirectCast(EditFooterIDR.FindControl("hdnFooterSlno"), HtmlControls.HtmlInputHidden).Value = DirectCast(rptr_InsulineDropFreqTime.Items(j).FindControl("hdnItemSlno"), HtmlControls.HtmlInputHidden).Value
                            DirectCast(EditFooterIDR.FindControl("txtInsulDropTime"), HtmlControls.HtmlInputText).Value = DirectCast(rptr_InsulineDropFreqTime.Items(j).FindControl("hdnItemTime"), HtmlControls.HtmlInputHidden).Value

                            EditFooterIDR = Nothing

                        End If
                    Next
                End With
            ' Rebuilds the list without the row whose number equals the CommandArgument. The
            ' remaining rows keep their numbers.
            Case "DeleteRow"
                tblInsulineDropFreqTime.Clear()
                Dim k As Integer
                With rptr_InsulineDropFreqTime

                    For k = 0 To rptr_InsulineDropFreqTime.Items.Count - 1
                        If e.CommandArgument <> DirectCast(.Items(k).FindControl("hdnItemSlno"), HtmlControls.HtmlInputHidden).Value Then
                            l_row = tblInsulineDropFreqTime.NewRow

                            l_row("ItemSlno") = DirectCast(.Items(k).FindControl("hdnItemSlno"), HtmlControls.HtmlInputHidden).Value
                            'Retriving max slno for adding Insuline Drop time
                            MaxItem_Slno = Val(DirectCast(.Items(k).FindControl("hdnItemSlno"), HtmlControls.HtmlInputHidden).Value)

                            l_row("ItemTime") = DirectCast(.Items(k).FindControl("hdnItemTime"), HtmlControls.HtmlInputHidden).Value
                            tblInsulineDropFreqTime.Rows.Add(l_row)

                        End If
                    Next
                End With

                rptr_InsulineDropFreqTime.DataSource = tblInsulineDropFreqTime
                rptr_InsulineDropFreqTime.DataBind()

            ' Clearing the footer number makes the next AddRow append a new row instead of
            ' updating one.
            Case "ClearTxt"

                Dim EditFooterIDR As Control = rptr_InsulineDropFreqTime.Controls(rptr_InsulineDropFreqTime.Controls.Count - 1).Controls(0)
                DirectCast(EditFooterIDR.FindControl("hdnFooterSlno"), HtmlControls.HtmlInputHidden).Value = ""
                DirectCast(EditFooterIDR.FindControl("txtInsulDropTime"), HtmlControls.HtmlInputText).Value = ""
                EditFooterIDR = Nothing

        End Select

        'Set the InsulineDrop Timer to footer time
        SetInsulinDropFreqData()
        ' Reached by every command except the duplicate-time exit, so the main footer's dose times
        ' and quantity follow each change to the insulin list. The browser set-up runs before the
        ' popup function is queued again.
        clientJavaScriptExecute()
        genFn.RunScript(Me, "InsulDropFrequenctSetDiv()", False)
    End Sub

    ''' <summary>
    ''' Pushes the current insulin times and dosage text into the main footer without changing the
    ''' insulin list.
    ''' </summary>
    Protected Sub btnAppendInsulDropFreqData_ServerClick(sender As Object, e As EventArgs) Handles btnAppendInsulDropFreqData.ServerClick
        SetInsulinDropFreqData()
    End Sub

    ''' <summary>
    ''' Hides the cancel button on history rows that are approved or rejected. An exception, such as
    ''' a control missing from the template, is logged and binding continues with the next row.
    ''' </summary>
    Protected Sub rptr_History_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles rptr_History.ItemDataBound
        Dim genFn As New GenFunction
        Try

            If (e.Item.ItemType = ListItemType.Item) Or (e.Item.ItemType = ListItemType.AlternatingItem) Then
                If DirectCast(e.Item.FindControl("hdnApproved"), HtmlControls.HtmlInputHidden).Value = "Y" Or DirectCast(e.Item.FindControl("hdnRejected"), HtmlControls.HtmlInputHidden).Value = "Y" Then
                    DirectCast(e.Item.FindControl("ExtrFoodBtnCancel"), ImageButton).Visible = False
                End If
            End If


        Catch ex As Exception
            genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub

    ''' <summary>
    ''' Same rule for today's list: approved or rejected rows lose the cancel button, and exceptions
    ''' are logged without stopping the bind.
    ''' </summary>
    Protected Sub rptr_TableScheduledToday_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles rptr_TableScheduledToday.ItemDataBound

        Dim genFn As New GenFunction
        Try

            If (e.Item.ItemType = ListItemType.Item) Or (e.Item.ItemType = ListItemType.AlternatingItem) Then
                If DirectCast(e.Item.FindControl("hdnApproved"), HtmlControls.HtmlInputHidden).Value = "Y" Or DirectCast(e.Item.FindControl("hdnRejected"), HtmlControls.HtmlInputHidden).Value = "Y" Then
                    DirectCast(e.Item.FindControl("ExtrFoodBtnCancel"), ImageButton).Visible = False
                End If
            End If


        Catch ex As Exception
            genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub
End Class
