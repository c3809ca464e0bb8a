Namespace Cylaza.Sysatro.CAS.Core
    Public Class IPPrescriptionBLL

        ' The patient's running schedules of the generic that last until the given time or later.
        Public Function CheckGenericSchedule(ByVal IpNo As String, ByVal GenericCode As String, ByVal ScheduleDate As Date) As DataTable
            ' The doctor shown is the referral doctor when REF_DO_CODE is set and non-empty,
            ' otherwise the prescribing doctor. A blank generic falls back to the external
            ' medicine's generic. Latest end first, so the first row shows how far the overlap
            ' reaches.
            Return Db.GetTable("SELECT S.END_DATE AS ptd_date, D.DOC_NAME AS Doc_Name FROM DRUG_SCHEDULE S " &
                "JOIN DOCTOR D ON D.DO_CODE = COALESCE(NULLIF(S.REF_DO_CODE, ''), S.DO_CODE) LEFT JOIN EXT_MEDICINE E ON E.EMN_CODE = S.EMN_CODE " &
                "WHERE S.IP_NO = @p0 AND COALESCE(NULLIF(S.CM_CODE, ''), E.CM_CODE) = @p1 AND S.PDC_COMPLETED = 'N' AND S.END_DATE >= @p2 " &
                "ORDER BY S.END_DATE DESC", IpNo, GenericCode, ScheduleDate)
        End Function

    End Class
End Namespace
