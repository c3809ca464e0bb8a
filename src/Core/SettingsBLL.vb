Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    Public Class SettingsBLL

        Public Function GetDoctorSettings(ByVal DoCode As String) As DoctorSettingsDto
            Dim settings As New DoctorSettingsDto
            Dim table As DataTable = Db.GetTable("SELECT * FROM DOCTOR_SETTINGS WHERE DO_CODE = @p0", DoCode)
            If table.Rows.Count > 0 Then
                settings.ShowAllGeneric = table.Rows(0)("SHOW_ALL_GENERIC") = "Y"
                settings.ShowAllMedicine = table.Rows(0)("SHOW_ALL_MEDICINE") = "Y"
                settings.Pharmacy = table.Rows(0)("PH_CODE")
                settings.AnyWhereSearch = table.Rows(0)("ANYWHERE_SEARCH")
            End If
            Return settings
        End Function

    End Class
End Namespace
