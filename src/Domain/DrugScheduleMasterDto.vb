Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' The header values are written onto every schedule row built from DrugItem. ScheduleDate is
    ''' also the pharmacy request's date. Brought drugs get APPROVED "Y" only when
    ''' EnableBroughtDrugSchedule is exactly "Y".
    ''' </summary>
    Public Class DrugScheduleMasterDto
        Public Property PH_CODE As String
        Public Property DO_CODE As String
        Public Property refDocode As String
        Public Property IP_NO As String
        Public Property PT_NO As String
        Public Property US_CODE As String
        Public Property OU_CODE As String
        Public Property MultiHospitalCode As String
        Public Property ScheduleDate As Date
        Public Property EnableBroughtDrugSchedule As String
        Public Property BroughtDrug As Boolean
        Public Property DrugItem As New List(Of DrugScheduleItem)
    End Class

    Public Class DrugScheduleItem
        ''' <summary>
        ''' Non-zero marks an external medicine. Only zero lets a pharmacy request be raised.
        ''' </summary>
        Public Property ExternalMedicineCode As Integer
        Public Property GenCode As String
        Public Property ItemCode As String
        Public Property DosageDesc As String
        ''' <summary>
        ''' Passed through Val to find the frequency's duration, so text that is not a number gives
        ''' 0.
        ''' </summary>
        Public Property DosageMastDSCode As String
        Public Property MedCateg As String
        Public Property MedStrength As String
        Public Property MedUomCode As String
        Public Property Freqtext As String
        Public Property FreqCode As String
        ''' <summary>
        ''' A day's dose times. When empty, ScheduleTime is the only one. Each time is moved forward
        ''' by the turn's days.
        ''' </summary>
        Public Property FreqTime As New List(Of Date)
        Public Property DoseQty As String
        Public Property RouteCode As String
        Public Property MR_CODE As String
        Public Property ScheduleTime As Date
        Public Property Remarks As String
        Public Property RemarksCode As String
        Public Property Qty As Double
        Public Property Period As Integer
        Public Property PeriodType As String
        ''' <summary>
        ''' Example: 3 days to give, two times and a frequency lasting 2 days give doses on days 0,
        ''' 2 and 4, six in all. OnceOnly keeps just the first.
        ''' </summary>
        Public Property DaysToGive As Integer
        Public Property TotalToGive As String
        Public Property PresStatus As String
        Public Property DrugMarked As Boolean
        Public Property ExtrnMed As Boolean
        Public Property BroughtDrug As Boolean
        Public Property OnceOnly As Boolean
    End Class
End Namespace
