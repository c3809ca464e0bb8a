Namespace Cylaza.Sysatro.CAS.Domain
    Public Class DoctorSettingsDto
        Public Property ShowAllGeneric As Boolean
        Public Property ShowAllMedicine As Boolean
        Public Property Pharmacy As String = ""
        ''' <summary>
        ''' These defaults hold for a doctor with no DOCTOR_SETTINGS row: no pharmacy and
        ''' AnyWhereSearch "N".
        ''' </summary>
        Public Property AnyWhereSearch As String = "N"
    End Class
End Namespace
