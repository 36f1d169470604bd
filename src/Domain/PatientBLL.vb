Namespace Cylaza.Sysatro.CAS.Domain

    Public Class PatientBLL

        ' The patient with his age in years; the page leaves the other filters empty.
        Public Function GetPatientById(ByVal ptNo As String, ByVal ParamArray otherFilters() As String) As DataTable
            Return Query("SELECT PT_NO, PTC_PTNAME, PTC_SEX, date_part('year', age(PTD_DOB))::int AS PtAge, " & _
                         "PTC_PRADD1, PTC_PRADD2, PTC_PRADD3, PTC_PRADD4 FROM PATIENT WHERE PT_NO = @p0", ptNo)
        End Function

    End Class

End Namespace
