Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    Public Class SettingsBLL

        ''' <summary>
        ''' With no settings row the defaults stand: both show-all flags off, no pharmacy,
        ''' AnyWhereSearch "N". The flags are True only for exactly "Y", while PH_CODE and
        ''' ANYWHERE_SEARCH are copied unchanged.
        ''' </summary>
        Public Function GetDoctorSettings(ByVal DoCode As String) As DoctorSettingsDto
            Dim objDCDto As New DoctorSettingsDto
            Dim dtblDoctorSettings As DataTable = Db.GetTable("SELECT * FROM DOCTOR_SETTINGS WHERE DO_CODE = @p0", DoCode)
            If dtblDoctorSettings.Rows.Count > 0 Then
                objDCDto.ShowAllGeneric = dtblDoctorSettings.Rows(0)("SHOW_ALL_GENERIC") = "Y"
                objDCDto.ShowAllMedicine = dtblDoctorSettings.Rows(0)("SHOW_ALL_MEDICINE") = "Y"
                objDCDto.Pharmacy = dtblDoctorSettings.Rows(0)("PH_CODE")
                objDCDto.AnyWhereSearch = dtblDoctorSettings.Rows(0)("ANYWHERE_SEARCH")
            End If
            Return objDCDto
        End Function

    End Class
End Namespace
