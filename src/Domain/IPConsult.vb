Namespace Cylaza.Sysatro.CAS.Domain

    ' An in-patient consultation.
    Public Class IPConsultDto
    End Class

    Public Class IPConsultBLL

        ' The in-patient consultation of a patient with a doctor; Nothing when there is none.
        Public Function GetIPConsultation(ByVal ipNo As String, ByVal ptNo As String, ByVal doCode As String) As IPConsultDto
            If Query("SELECT IP_NO FROM IP_CONSULT WHERE IP_NO = @p0 AND PT_NO = @p1 AND DO_CODE = @p2", ipNo, ptNo, doCode).Rows.Count = 0 Then
                Return Nothing
            End If
            Return New IPConsultDto
        End Function

    End Class

End Namespace
