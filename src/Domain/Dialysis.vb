Namespace Cylaza.Sysatro.CAS.Domain

    ' A dialysis prescription request.
    Public Class Dialysis
        ''' <summary>
        ''' The row number in DIALYSIS_PRESC. Add ignores it and takes the next free number; Edit
        ''' uses it to find the row to update.
        ''' </summary>
        Public Property DPslno As Long
        ''' <summary>
        ''' A value of 0 is saved as NULL, which is how a request with no out-patient consultation
        ''' is stored.
        ''' </summary>
        Public Property OPNKey As Long
        Public Property PatientNo As String
        Public Property DocCode As String
        Public Property VisitSlNo As Integer
        ''' <summary>
        ''' Saved to HO_CODE.
        ''' </summary>
        Public Property MultiHospitalCode As String
        Public Property UserCode As String
        ''' <summary>
        ''' ReqDate and EditDate are saved as given. StartDate and the four test dates are saved as
        ''' NULL while they hold Date.MinValue.
        ''' </summary>
        Public Property ReqDate As Date
        Public Property StartDate As Date
        Public Property EditDate As Date
        Public Property DialFrequency As String
        ''' <summary>
        ''' DryWeight, Dosage, Infuicion, PumpSpeed and DialysateFlow are saved as given, so a 0 is
        ''' stored as 0, not NULL.
        ''' </summary>
        Public Property DryWeight As Decimal
        Public Property DialysisType As String
        Public Property DialysateType As String
        ''' <summary>
        ''' A duration of 0 is saved as NULL.
        ''' </summary>
        Public Property DialDuration As Integer
        Public Property HeparenModel As String
        Public Property AntiCoag As String
        Public Property AntiCoagType As String
        Public Property Dosage As Decimal
        Public Property Infuicion As Decimal
        Public Property PumpSpeed As Decimal
        Public Property DialysateFlow As Decimal
        Public Property HepatitisB As String
        Public Property HepatitisC As String
        Public Property HIV As String
        Public Property HBsAb As String
        Public Property HepBDate As Date
        Public Property HepCDate As Date
        Public Property HivDate As Date
        Public Property HbsAbDate As Date
        Public Property PatientStatus As String
        Public Property Remarks As String
        Public Property IsContagious As String
        ''' <summary>
        ''' Each item is upserted by patient and code on every save. Nothing saves no items, and
        ''' codes left out of the list keep their stored status.
        ''' </summary>
        Public Property LstCommorbidities As List(Of PatientCommorbidities)
    End Class

    ' A comorbidity of a patient: CommStat is Y when the patient has it, N when not.
    Public Class PatientCommorbidities
        Public Property CommorbidityCode As String
        Public Property PatientNo As String
        Public Property CommStat As String
        Public Property UserCode As String
    End Class

End Namespace
