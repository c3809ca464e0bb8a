Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    Public Class NurseStationBLL

        ''' <summary>
        ''' OutletCode is looked up as the nurse station code. With no row the defaults stand: no
        ''' default pharmacy, requests and hidden columns off, brought drug "N". ENABLE_BROUGHT_DRUG
        ''' is copied as text, while the other flags become True only for "Y".
        ''' </summary>
        Public Function GetNurseParam(ByVal OutletCode As String) As NurseStationDto
            Dim objNurseStationDto As New NurseStationDto
            Dim dtblNurseParam As DataTable = Db.GetTable("SELECT * FROM NURSE_STATION WHERE NS_CODE = @p0", OutletCode)
            If dtblNurseParam.Rows.Count > 0 Then
                objNurseStationDto.DefaultPhCode = dtblNurseParam.Rows(0)("DEFAULT_PH_CODE").ToString
                objNurseStationDto.EnablePharmReqOnSchedule = dtblNurseParam.Rows(0)("ENABLE_PHARM_REQ") = "Y"
                objNurseStationDto.EnableBroughtDrugSchedule = dtblNurseParam.Rows(0)("ENABLE_BROUGHT_DRUG")
                objNurseStationDto.HIDEDRUGSCHCOLUMNS = dtblNurseParam.Rows(0)("HIDE_DRUG_SCH_COLUMNS") = "Y"
            End If
            Return objNurseStationDto
        End Function

    End Class
End Namespace
