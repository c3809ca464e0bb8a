Namespace Cylaza.Sysatro.CAS.Domain
    Public Class NurseStationDto
        Public Property DefaultPhCode As String = ""
        Public Property EnablePharmReqOnSchedule As Boolean
        ''' <summary>
        ''' Kept as text and defaulting to "N", which leaves brought drugs unapproved when the
        ''' station has no row.
        ''' </summary>
        Public Property EnableBroughtDrugSchedule As String = "N"
        Public Property HIDEDRUGSCHCOLUMNS As Boolean
    End Class
End Namespace
