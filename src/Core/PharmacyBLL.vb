Namespace Cylaza.Sysatro.CAS.Core
    Public Class PharmacyBLL

        ''' <summary>
        ''' All pharmacies sorted by name, with the columns renamed PharmacyCode and PharmacyName.
        ''' </summary>
        Public Function GetPharmacy() As DataTable
            Return Db.GetTable("SELECT PH_CODE AS PharmacyCode, PH_NAME AS PharmacyName FROM PHARMACY ORDER BY PH_NAME")
        End Function

    End Class
End Namespace
