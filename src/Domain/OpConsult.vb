Namespace Cylaza.Sysatro.CAS.Domain

    ' An out-patient consultation; OpnKey 0 is none.
    Public Class OpConsultDto
        ''' <summary>
        ''' OpnKey stays 0 when ToDto finds no row.
        ''' </summary>
        Public Property OpnKey As Long
        Public Property DoctorCode As String
        ''' <summary>
        ''' The save takes the visit number and date from here rather than from the request. A 0 and
        ''' Date.MinValue are saved as NULL.
        ''' </summary>
        Public Property VisitSlNo As Integer
        Public Property PatientNo As String
        Public Property VisitDate As Date
    End Class

    Public Class OpConsultBLL

        ''' <summary>
        ''' The trailing space lets each caller append its WHERE clause directly.
        ''' </summary>
        Private Const SelectConsult As String = "SELECT OPN_KEY, DO_CODE, OPN_VISITSLNO, PT_NO, OPD_VISITDATE FROM OP_CONSULT "

        ' The consultation of a visit of a patient with a doctor whose cancelled flag is isCancelled.
        Public Function GetOpConsultation(ByVal visitNo As Integer, ByVal ptNo As String, ByVal doCode As String, ByVal isCancelled As String) As OpConsultDto
            ' isCancelled is compared to OPC_CANCEL as given; the tests find consultation 1004
            ' only when asking for Y.
            Return ToDto(Query(SelectConsult & "WHERE OPN_VISITSLNO = @p0 AND PT_NO = @p1 AND DO_CODE = @p2 AND OPC_CANCEL = @p3", visitNo, ptNo, doCode, isCancelled))
        End Function

        Public Function GetOpConsultation(ByVal opnKey As Long) As OpConsultDto
            Return ToDto(Query(SelectConsult & "WHERE OPN_KEY = @p0", opnKey))
        End Function

        ''' <summary>
        ''' An empty result gives a new DTO with OpnKey 0 and the other members at their defaults,
        ''' not Nothing. When there are several rows, only the first is read.
        ''' </summary>
        Private Shared Function ToDto(ByVal dt As DataTable) As OpConsultDto
            Dim dto As New OpConsultDto
            If dt.Rows.Count > 0 Then
                dto.OpnKey = dt.Rows(0)("OPN_KEY")
                dto.DoctorCode = dt.Rows(0)("DO_CODE")
                dto.VisitSlNo = dt.Rows(0)("OPN_VISITSLNO")
                dto.PatientNo = dt.Rows(0)("PT_NO")
                dto.VisitDate = dt.Rows(0)("OPD_VISITDATE")
            End If
            Return dto
        End Function

    End Class

End Namespace
