Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    Public Class NurseStationBLL

        Public Function GetNurseParam(ByVal OutletCode As String) As NurseStationDto
            Dim station As New NurseStationDto
            Dim table As DataTable = Db.GetTable("SELECT * FROM NURSE_STATION WHERE NS_CODE = @p0", OutletCode)
            If table.Rows.Count > 0 Then
                station.DefaultPhCode = table.Rows(0)("DEFAULT_PH_CODE").ToString
                station.EnablePharmReqOnSchedule = table.Rows(0)("ENABLE_PHARM_REQ") = "Y"
                station.EnableBroughtDrugSchedule = table.Rows(0)("ENABLE_BROUGHT_DRUG")
                station.HIDEDRUGSCHCOLUMNS = table.Rows(0)("HIDE_DRUG_SCH_COLUMNS") = "Y"
            End If
            Return station
        End Function

    End Class
End Namespace
