Namespace Cylaza.Sysatro.CAS.Core
    Public Class InPatientBLL

        ' The admission with the patient, ward and attending doctor; the age in years, months and days.
        Public Function GetInPatientInfo(ByVal IpNo As String) As DataTable
            ' The inner joins mean an admission without a matching patient, nurse station or
            ' doctor yields no row.
            Dim objInPatientDtlDtbl As DataTable = Db.GetTable("SELECT A.ADMIT_DATE AS AdmitDate, P.GENDER AS Gender, P.DOB, P.PT_NAME AS PatientName, N.NS_NAME AS NursingStation, " &
                "A.ROOM_TYPE AS RoomType, A.RMC_DESC, A.BED_NO AS BedNo, D.DOC_NAME AS DoctorName, A.DO_CODE AS DoCode " &
                "FROM IP_ADMISSION A JOIN PATIENT P ON P.PT_NO = A.PT_NO JOIN NURSE_STATION N ON N.NS_CODE = A.NS_CODE JOIN DOCTOR D ON D.DO_CODE = A.DO_CODE " &
                "WHERE A.IP_NO = @p0", IpNo)
            objInPatientDtlDtbl.Columns.Add("YearAge", GetType(Integer))
            objInPatientDtlDtbl.Columns.Add("MonthAge", GetType(Integer))
            objInPatientDtlDtbl.Columns.Add("DayAge", GetType(Integer))
            For Each row As DataRow In objInPatientDtlDtbl.Rows
                Dim dob As Date = CDate(row("DOB"))
                ' Counts calendar months between birth and today, one fewer when today's day of
                ' month is before the birth day. Example: born on the 20th, today the 5th, 27
                ' months apart by month number: months becomes 26, giving 2 years and 2 months.
                Dim months As Integer = (Date.Today.Year - dob.Year) * 12 + Date.Today.Month - dob.Month
                If Date.Today.Day < dob.Day Then months -= 1
                row("YearAge") = months \ 12
                row("MonthAge") = months Mod 12
                ' The remaining days run from the birth date moved forward by the whole months,
                ' here from the 20th of last month to today.
                row("DayAge") = (Date.Today - dob.AddMonths(months)).Days
            Next
            Return objInPatientDtlDtbl
        End Function

    End Class
End Namespace
