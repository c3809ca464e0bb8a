Imports System.Web
Imports Cylaza.Sysatro.CAS.Domain
Imports Mono.Data.Sqlite

Namespace Cylaza.Sysatro.CAS.Core
    Public Class DrugBLL

        ' One row a schedule of the patient: generic, brand (or external medicine), dose, period, given quantity,
        ' who scheduled and who last gave it, approval state; the start and end as text in the given format.
        Private Function GetScheduleList(ByVal IpNo As String, ByVal DayCondition As String, ByVal DateFormat As String) As DataTable
            Return Db.GetTable("SELECT S.PDC_SLNO, COALESCE(G.CMC_DESC, GE.CMC_DESC, '') AS CMC_DESC, " &
                "CASE WHEN S.EMN_CODE > 0 THEN CAST(S.EMN_CODE AS TEXT) ELSE S.IT_CODE END AS IT_CODE, COALESCE(I.ITC_DESC, E.EMC_DESC) AS ITC_DESC, " &
                "S.DOSAGE_DESC || COALESCE(', ' || R.MRC_DESC, '') || COALESCE(', ' || NULLIF(TRIM(S.REMARKS, ' ' || char(9, 10, 13)), ''), '') AS OTHER_DESC, S.PDN_QTY, " &
                "strftime('%d/%m/%Y', S.SCH_DATE) AS PDD_DATE_TIME, S.PDN_DAYS, S.PDC_COMPLETED, S.BROUGHT_DRUG AS PDC_BROUGHTDRUG, " &
                "(SELECT COALESCE(SUM(PDN_QTY), 0) FROM DRUG_SCHEDULE_DOSE WHERE PDC_SLNO = S.PDC_SLNO AND GIVEN = 'Y') AS PDN_GIVQTY, " &
                DateFormat.Replace("{0}", "S.START_DATE") & " AS ScheduleStartDate, " & DateFormat.Replace("{0}", "S.END_DATE") & " AS ScheduleEndDate, " &
                "(SELECT U.US_NAME FROM DRUG_SCHEDULE_DOSE D JOIN USERS U ON U.US_CODE = D.GIVEN_BY WHERE D.PDC_SLNO = S.PDC_SLNO AND D.GIVEN = 'Y' " &
                "ORDER BY D.GIVEN_DATE DESC LIMIT 1) AS PTC_GIVENBY, SU.US_NAME AS ScheduledBy, S.APPROVED AS Approved, S.REJECTED AS Rejected, " &
                "CASE S.PERIOD_TYPE WHEN 'H' THEN 'Hours' WHEN 'W' THEN 'Weeks' WHEN 'M' THEN 'Months' ELSE 'Days' END AS PeriodTypeDesc, S.EMN_CODE " &
                "FROM DRUG_SCHEDULE S LEFT JOIN GENERIC G ON G.CM_CODE = S.CM_CODE LEFT JOIN ITEM I ON I.IT_CODE = S.IT_CODE " &
                "LEFT JOIN EXT_MEDICINE E ON E.EMN_CODE = S.EMN_CODE LEFT JOIN GENERIC GE ON GE.CM_CODE = E.CM_CODE " &
                "LEFT JOIN ROUTE R ON R.MR_CODE = S.MR_CODE LEFT JOIN USERS SU ON SU.US_CODE = S.US_CODE " &
                "WHERE S.IP_NO = @p0 AND date(S.SCH_DATE) " & DayCondition & " date('now', 'localtime') ORDER BY S.SCH_DATE, S.PDC_SLNO", IpNo)
        End Function

        ' Schedules begun before today; dates as dd/MM/yyyy hh:mm:ss tt.
        Public Function GetPreviousDayPrescribedDrugList(ByVal IpNo As String) As DataTable
            Return GetScheduleList(IpNo, "<", "strftime('%d/%m/%Y ', {0}) || printf('%02d', (CAST(strftime('%H', {0}) AS INTEGER) + 11) % 12 + 1) || " &
                "strftime(':%M:%S ', {0}) || CASE WHEN strftime('%H', {0}) < '12' THEN 'AM' ELSE 'PM' END")
        End Function

        ' Schedules begun today; dates as dd/MM/yyyy HH:mm:ss.
        Public Function GetDrugScheduledToday(ByVal IpNo As String) As DataTable
            Return GetScheduleList(IpNo, "=", "strftime('%d/%m/%Y %H:%M:%S', {0})")
        End Function

        ' The attending doctor's referrals for the admission.
        Public Function GetReferredDoctors(ByVal IpNo As String) As DataTable
            Return Db.GetTable("SELECT D.DO_CODE AS do_code, 'Dr. ' || D.DOC_NAME AS doc_name FROM IP_REFERRAL R JOIN DOCTOR D ON D.DO_CODE = R.DO_CODE " &
                "WHERE R.IP_NO = @p0 ORDER BY D.DOC_NAME", IpNo)
        End Function

        Public Function GetAllOtherAdviceForPatient(ByVal PtNo As String, ByVal AdmitDate As Date) As DataTable
            Return Db.GetTable("SELECT D.DOC_NAME AS DocName, strftime('%d/%m/%Y', A.VIS_DATE) AS VisDate, A.ADVICE AS OtherAdvice " &
                "FROM OTHER_ADVICE A JOIN DOCTOR D ON D.DO_CODE = A.DO_CODE WHERE A.PT_NO = @p0 AND A.VIS_DATE >= @p1 ORDER BY A.VIS_DATE", PtNo, AdmitDate)
        End Function

        ' Generics whose name is like the filter: the doctor's favourites (those of a favourite brand) or, with ShowAll, all.
        Public Function GetGenericList(ByVal Filter As String, ByVal DoCode As String, ByVal ShowAll As Boolean) As DataTable
            Return Db.GetTable("SELECT G.CM_CODE AS Code, G.CMC_DESC AS Name FROM GENERIC G WHERE G.CMC_DESC LIKE @p0 AND (@p1 OR EXISTS " &
                "(SELECT 1 FROM DOC_FAVOURITE F JOIN ITEM I ON I.IT_CODE = F.IT_CODE WHERE F.DO_CODE = @p2 AND I.CM_CODE = G.CM_CODE)) " &
                "ORDER BY G.CMC_DESC LIMIT 50", Filter, ShowAll, DoCode)
        End Function

        ' Brands of the generic (any, where none is given) whose name is like the filter: the doctor's favourites or,
        ' with ShowAll, all; with External the external medicines instead, whose code is their number.
        Public Function GetMedicineList(ByVal Filter As String, ByVal GenericCode As String, ByVal DoCode As String, ByVal ShowAll As Boolean, ByVal External As Boolean) As DataTable
            If External Then
                Return Db.GetTable("SELECT CAST(E.EMN_CODE AS TEXT) AS Code, E.EMC_DESC AS Name, E.CATAGORY AS Categ, E.STRENGTH AS Strength, " &
                    "E.UOM_CODE AS UomCode, U.UOM_DESC AS Uom, 'Y' AS External FROM EXT_MEDICINE E LEFT JOIN UOM U ON U.UOM_CODE = E.UOM_CODE " &
                    "WHERE E.EMC_DESC LIKE @p0 AND (@p1 = '' OR E.CM_CODE = @p1) ORDER BY E.EMC_DESC LIMIT 50", Filter, IIf(GenericCode Is Nothing, "", GenericCode))
            End If
            Return Db.GetTable("SELECT I.IT_CODE AS Code, I.ITC_DESC AS Name, I.CATAGORY AS Categ, I.STRENGTH AS Strength, I.UOM_CODE AS UomCode, " &
                "U.UOM_DESC AS Uom, 'N' AS External FROM ITEM I LEFT JOIN UOM U ON U.UOM_CODE = I.UOM_CODE WHERE I.ITC_DESC LIKE @p0 " &
                "AND (@p1 = '' OR I.CM_CODE = @p1) AND (@p2 OR I.IT_CODE IN (SELECT IT_CODE FROM DOC_FAVOURITE WHERE DO_CODE = @p3)) " &
                "ORDER BY I.ITC_DESC LIMIT 50", Filter, IIf(GenericCode Is Nothing, "", GenericCode), ShowAll, DoCode)
        End Function

        ' Units, frequencies (with their numeric code and the days one turn lasts), routes or remarks whose name is like the filter.
        Public Function GetDictionaryList(ByVal Mode As String, ByVal Filter As String) As DataTable
            Select Case Mode
                Case "UOM"
                    Return Db.GetTable("SELECT UOM_CODE AS Code, UOM_DESC AS Name FROM UOM WHERE UOM_DESC LIKE @p0 ORDER BY UOM_DESC", Filter)
                Case "FREQUENCY"
                    Dim dtblFrequency As DataTable = Db.GetTable("SELECT FM_CODE AS Code, FMC_DESC AS Name, FMN_DSCODE AS DSCode, DURATION, DURTYPE FROM FREQUENCY WHERE FMC_DESC LIKE @p0 ORDER BY FMN_DSCODE", Filter)
                    dtblFrequency.Columns.Add("Days", GetType(Integer))
                    For Each row As DataRow In dtblFrequency.Rows
                        row("Days") = FrequencyDays(row("DURATION"), row("DURTYPE"))
                    Next
                    dtblFrequency.Columns.Remove("DURATION")
                    dtblFrequency.Columns.Remove("DURTYPE")
                    Return dtblFrequency
                Case "ROUTE"
                    Return Db.GetTable("SELECT MR_CODE AS Code, MRC_DESC AS Name FROM ROUTE WHERE MRC_DESC LIKE @p0 ORDER BY MRC_DESC", Filter)
                Case "REMARKS"
                    Return Db.GetTable("SELECT RM_CODE AS Code, RMC_DESC AS Name FROM REMARKS WHERE RMC_DESC LIKE @p0 ORDER BY RMC_DESC", Filter)
            End Select
            Return New DataTable
        End Function

        ' The dose times of a frequency: FMC_DESC, FMN_TIME (hh:mm tt).
        Public Function GetDosageTimeSplit(ByVal DosageCode As String) As DataTable
            Return Db.GetTable("SELECT FMC_DESC, FMN_TIME FROM FREQUENCY_TIME WHERE FM_CODE = @p0 ORDER BY FMN_SLNO", DosageCode)
        End Function

        ' How long one turn of a frequency lasts: DURATION and DURTYPE (H, D, W, M, Y).
        Public Function GetFrequencyDuration(ByVal DosageMastDSCode As Integer) As DataTable
            Return Db.GetTable("SELECT DURATION, DURTYPE FROM FREQUENCY WHERE FMN_DSCODE = @p0", DosageMastDSCode)
        End Function

        ' The days one turn of a frequency lasts, as SaveData counts them: a duration of more than one (hours,
        ' days, weeks, months, years) in whole days, rounded up; else one day.
        Private Function FrequencyDays(ByVal Duration As Double, ByVal DurationType As String) As Integer
            Dim NofHours As Double = Duration
            Select Case DurationType
                Case "D"
                    NofHours = Duration * 24
                Case "W"
                    NofHours = Duration * 24 * 7
                Case "M"
                    NofHours = Duration * 24 * 30
                Case "Y"
                    NofHours = Duration * 24 * 365
            End Select
            Return IIf(Duration > 1, Math.Ceiling(NofHours / 24), 1)
        End Function

        ' Stores each drug as a schedule of the patient with its dose times, in one transaction: on each of its
        ' days to give (a frequency that lasts several days leaves that many days between them), at each of its
        ' frequency times, or at its schedule time when it has none; once only gives one dose. A brought drug
        ' waits for the pharmacist where brought drugs are scheduled; with EnablePharmReq Y the other drugs of the
        ' hospital become a medicine request to the pharmacy.
        Public Function InsertDrugScheduling(ByVal Schedule As DrugScheduleMasterDto, ByVal EnablePharmReq As String) As Boolean
            Using connection As SqliteConnection = Db.Open(), transaction As SqliteTransaction = connection.BeginTransaction()
                Try
                    For Each item As DrugScheduleItem In Schedule.DrugItem
                        Dim days As Integer = 1
                        Dim dtblFrequencyDuration As DataTable = GetFrequencyDuration(Val(item.DosageMastDSCode))
                        If dtblFrequencyDuration.Rows.Count > 0 Then
                            days = FrequencyDays(dtblFrequencyDuration.Rows(0)("DURATION"), dtblFrequencyDuration.Rows(0)("DURTYPE"))
                        End If
                        Dim times As New List(Of Date)(item.FreqTime)
                        If times.Count = 0 Then times.Add(item.ScheduleTime)
                        Dim doses As New List(Of Date)
                        For day As Integer = 0 To IIf(item.OnceOnly, 0, item.DaysToGive - 1)
                            For Each doseTime As Date In times
                                doses.Add(doseTime.AddDays(day * days))
                                If item.OnceOnly Then Exit For
                            Next
                        Next
                        doses.Sort()
                        Dim approval As String = IIf(item.BroughtDrug And Schedule.EnableBroughtDrugSchedule = "Y", "Y", "N")
                        Db.Execute(connection, transaction, "INSERT INTO DRUG_SCHEDULE (IP_NO, PT_NO, PH_CODE, DO_CODE, REF_DO_CODE, US_CODE, OU_CODE, HO_CODE, " &
                            "SCH_DATE, CM_CODE, IT_CODE, EMN_CODE, STRENGTH, UOM_CODE, FREQ_TEXT, DOSAGE_DESC, FM_CODE, FMN_DSCODE, MR_CODE, DOSE_QTY, PDN_QTY, " &
                            "REMARKS, RM_CODE, PDN_DAYS, PERIOD_TYPE, TOTAL, STATUS, MARKED, BROUGHT_DRUG, ONCE_ONLY, START_DATE, END_DATE, APPROVED) VALUES " &
                            "(@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20, @p21, @p22, " &
                            "@p23, @p24, @p25, @p26, @p27, @p28, @p29, @p30, @p31, @p32)",
                            Schedule.IP_NO, Schedule.PT_NO, Schedule.PH_CODE, Schedule.DO_CODE, Schedule.refDocode, Schedule.US_CODE, Schedule.OU_CODE,
                            Schedule.MultiHospitalCode, Schedule.ScheduleDate, item.GenCode, item.ItemCode, item.ExternalMedicineCode, item.MedStrength,
                            item.MedUomCode, item.Freqtext, item.DosageDesc, item.FreqCode, Val(item.DosageMastDSCode), item.RouteCode, item.DoseQty, item.Qty,
                            item.Remarks, item.RemarksCode, item.Period, item.PeriodType, item.TotalToGive, item.PresStatus, IIf(item.DrugMarked, "Y", "N"),
                            IIf(item.BroughtDrug, "Y", "N"), IIf(item.OnceOnly, "Y", "N"), doses(0), doses(doses.Count - 1), approval)
                        Dim slno As Object = Db.Scalar(connection, transaction, "SELECT last_insert_rowid()")
                        For Each dose As Date In doses
                            Db.Execute(connection, transaction, "INSERT INTO DRUG_SCHEDULE_DOSE (PDC_SLNO, PDD_DATE, PDN_QTY) VALUES (@p0, @p1, @p2)", slno, dose, item.Qty)
                        Next
                        If EnablePharmReq = "Y" And Not item.BroughtDrug And item.ExternalMedicineCode = 0 Then
                            Db.Execute(connection, transaction, "INSERT INTO PHARMACY_REQUEST (PH_CODE, IP_NO, PDC_SLNO, IT_CODE, QTY, US_CODE, REQ_DATE) " &
                                "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)", Schedule.PH_CODE, Schedule.IP_NO, slno, item.ItemCode, item.TotalToGive, Schedule.US_CODE, Schedule.ScheduleDate)
                        End If
                    Next
                    transaction.Commit()
                    Return True
                Catch ex As Exception
                    transaction.Rollback()
                    Dim genFun As New GenFunction()
                    genFun.AddToLogFile("Method : InsertDrugScheduling , Exception: " & ex.Message, ex, Schedule.US_CODE, "")
                    Return False
                End Try
            End Using
        End Function

        ' A brand, or with ExternalMedicine Y an external medicine (ITC_MEDICINE E), with its generic and category.
        Public Function GetMedicineInfo(ByVal ItemCode As String, ByVal ExternalMedicine As String) As DataTable
            If ExternalMedicine = "Y" Then
                Return Db.GetTable("SELECT COALESCE(G.CMC_DESC, '') AS CMC_DESC, COALESCE(E.CM_CODE, '') AS CM_CODE, E.EMC_DESC AS ITC_DESC, " &
                    "CAST(E.EMN_CODE AS TEXT) AS IT_CODE, E.CATAGORY, 'E' AS ITC_MEDICINE FROM EXT_MEDICINE E LEFT JOIN GENERIC G ON G.CM_CODE = E.CM_CODE " &
                    "WHERE E.EMN_CODE = @p0", Val(ItemCode))
            End If
            Return Db.GetTable("SELECT G.CMC_DESC, I.CM_CODE, I.ITC_DESC, I.IT_CODE, I.CATAGORY, I.ITC_MEDICINE FROM ITEM I " &
                "JOIN GENERIC G ON G.CM_CODE = I.CM_CODE WHERE I.IT_CODE = @p0", ItemCode)
        End Function

        Private Const ScheduleKey As String = "IP_NO = @p0 AND PDC_SLNO = @p2 AND CASE WHEN @p3 = 'Y' THEN CAST(EMN_CODE AS TEXT) ELSE IT_CODE END = @p1"

        ' True when no dose of the schedule has been given.
        Public Function GetIfNotMedMarked(ByVal IpNo As String, ByVal ItemCode As String, ByVal PDC_SLNO As String, ByVal ExternalMedicine As String) As Boolean
            Return Db.GetTable("SELECT 1 FROM DRUG_SCHEDULE S WHERE " & ScheduleKey & " AND NOT EXISTS " &
                "(SELECT 1 FROM DRUG_SCHEDULE_DOSE D WHERE D.PDC_SLNO = S.PDC_SLNO AND D.GIVEN = 'Y')", IpNo, ItemCode, Val(PDC_SLNO), ExternalMedicine).Rows.Count > 0
        End Function

        ' Removes a schedule of which nothing was given, with its dose times and medicine request.
        Public Function DeleteDrugPrescription(ByVal IpNo As String, ByVal ItemCode As String, ByVal PDC_SLNO As String, ByVal DeleteDate As String, ByVal ExternalMedicine As String) As Boolean
            If Not GetIfNotMedMarked(IpNo, ItemCode, PDC_SLNO, ExternalMedicine) Then Return False
            Using connection As SqliteConnection = Db.Open(), transaction As SqliteTransaction = connection.BeginTransaction()
                Db.Execute(connection, transaction, "DELETE FROM DRUG_SCHEDULE_DOSE WHERE PDC_SLNO = @p0", Val(PDC_SLNO))
                Db.Execute(connection, transaction, "DELETE FROM PHARMACY_REQUEST WHERE PDC_SLNO = @p0", Val(PDC_SLNO))
                Db.Execute(connection, transaction, "DELETE FROM DRUG_SCHEDULE WHERE " & ScheduleKey, IpNo, ItemCode, Val(PDC_SLNO), ExternalMedicine)
                transaction.Commit()
            End Using
            Return True
        End Function

        ' Ends a running schedule: completed, with the reason, who stopped it and when; its doses not yet given are dropped.
        Public Function StopDrugPrescription(ByVal IpNo As String, ByVal ItemCode As String, ByVal PDC_SLNO As String, ByVal PDD_DATE As String, ByVal ExternalMedicine As String, ByVal Reason As String) As Boolean
            Using connection As SqliteConnection = Db.Open(), transaction As SqliteTransaction = connection.BeginTransaction()
                Dim stopped As Integer = Db.Execute(connection, transaction, "UPDATE DRUG_SCHEDULE SET PDC_COMPLETED = 'Y', STOP_REASON = @p4, STOPPED_BY = @p5, " &
                    "STOP_DATE = @p6 WHERE PDC_COMPLETED = 'N' AND " & ScheduleKey, IpNo, ItemCode, Val(PDC_SLNO), ExternalMedicine, Reason,
                    HttpContext.Current.Session("UserCode"), Date.Now)
                Db.Execute(connection, transaction, "DELETE FROM DRUG_SCHEDULE_DOSE WHERE PDC_SLNO = @p0 AND GIVEN = 'N' AND @p1 > 0", Val(PDC_SLNO), stopped)
                transaction.Commit()
                Return stopped > 0
            End Using
        End Function

    End Class
End Namespace
