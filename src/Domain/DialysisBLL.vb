Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' Each method opens its own connection; only SaveIndependentDialysisPresc works inside a
    ''' transaction.
    ''' </summary>
    Public Class DialysisBLL

        Public Function GetCommorbidities() As DataTable
            ' Ordered by description, so the list comes out alphabetical by name.
            Return Query("SELECT CBC_CODE, CBC_DESCRIPTION FROM COMMORBIDITY ORDER BY CBC_DESCRIPTION")
        End Function

        ' The comorbidities that the patient has.
        Public Function GetPatientCommorbidities(ByVal ptNo As String) As DataTable
            ' Rows with status N stay in the table but are left out here, so a comorbidity
            ' switched off by a later save no longer counts.
            Return Query("SELECT CBC_CODE FROM PATIENT_COMMORBIDITY WHERE PT_NO = @p0 AND PCC_STATUS = 'Y'", ptNo)
        End Function

        ' The lookups list the rows whose description holds the filter; an empty filter lists all.
        Public Function GetDialysisTypes(ByVal filter As String) As DataTable
            Return Lookup("DIALYSIS_TYPE", "DTC_CODE", "DTC_DESCRIPTION", filter)
        End Function

        Public Function GetDoctors(ByVal filter As String) As DataTable
            Return Lookup("DOCTOR", "DO_CODE", "DOC_NAME", filter)
        End Function

        Public Function GetDialysisFrequencies(ByVal filter As String) As DataTable
            Return Lookup("DIAL_FREQUENCY", "DF_CODE", "DFC_DESC", filter)
        End Function

        Public Function GetDialysateTypes(ByVal filter As String) As DataTable
            Return Lookup("DIALYSATE_TYPE", "DT_CODE", "DTC_DESC", filter)
        End Function

        Public Function GetAnticoagulants(ByVal filter As String) As DataTable
            Return Lookup("ANTICOAGULANT", "AC_CODE", "ACC_DESC", filter)
        End Function

        Private Shared Function Lookup(ByVal table As String, ByVal code As String, ByVal description As String, ByVal filter As String) As DataTable
            ' Table and column names are joined into the text, and the filter is bound as @p0.
            ' With the filter hep the test reads ILIKE '%hep%', which ignores case. Nothing
            ' becomes '', which matches every non-NULL description, and any % or _ typed in the
            ' filter acts as a wildcard.
            Return Query("SELECT " & code & ", " & description & " FROM " & table & " WHERE " & description & " ILIKE '%' || @p0 || '%' ORDER BY " & description, If(filter, ""))
        End Function

        ' The types of one anticoagulant.
        Public Function GetAntiCoagTypes(ByVal acCode As String, ByVal filter As String) As DataTable
            ' Both arguments default to ''. The anticoagulant code must match exactly, while the
            ' type name is matched as a substring, ignoring case.
            Return Query("SELECT AC_TYCODE, ACC_TYPE FROM ANTICOAG_TYPE WHERE AC_CODE = @p0 AND ACC_TYPE ILIKE '%' || @p1 || '%' ORDER BY ACC_TYPE", If(acCode, ""), If(filter, ""))
        End Function

        ' The patient's requests that match every argument that is not 0 or empty, newest first.
        Public Function GetPrescriptions(ByVal opnKey As Long, ByVal ptNo As String, ByVal dpSlno As Long) As DataTable
            ' The LEFT JOINs keep a request whose doctor, frequency, dialysate or anticoagulant
            ' code is NULL or unmatched, with NULL names. The dialysis type comes back as its code
            ' only. Each filter is switched off by its empty value: (0, P0001, 0) lists all of
            ' P0001's requests, while (1001, '', 0) lists only consultation 1001.
            Return Query("SELECT P.DP_SLNO, P.OPN_KEY, P.PT_NO, P.DO_CODE, D.DOC_NAME, P.DPD_REQDATE, P.DPD_STARTDATE, P.DF_CODE, F.DFC_DESC, " & _
                         "P.DPN_DRYWEIGHT, P.DT_CODE, T.DTC_DESC, P.DTC_CODE, P.DPN_DURATION, P.PRC_HEPARENMODEL, P.AC_CODE, A.ACC_DESC, " & _
                         "P.AC_TYCODE, Y.ACC_TYPE, P.PRN_DOSAGE, P.PRN_INFUICION, P.PRN_PUMPSPEED, P.PRN_DIALYSATE, P.DPC_HBV, P.DPC_HCV, " & _
                         "P.DPC_HIV, P.DPC_HBSAB, P.DPD_HBV_DATE, P.DPD_HCV_DATE, P.DPD_HIV_DATE, P.DPD_HBSAB_DATE, P.DVC_PATIENTSTATUS, P.PRC_REMARK " & _
                         "FROM DIALYSIS_PRESC P LEFT JOIN DOCTOR D ON D.DO_CODE = P.DO_CODE " & _
                         "LEFT JOIN DIAL_FREQUENCY F ON F.DF_CODE = P.DF_CODE LEFT JOIN DIALYSATE_TYPE T ON T.DT_CODE = P.DT_CODE " & _
                         "LEFT JOIN ANTICOAGULANT A ON A.AC_CODE = P.AC_CODE LEFT JOIN ANTICOAG_TYPE Y ON Y.AC_TYCODE = P.AC_TYCODE " & _
                         "WHERE (@p0 = 0 OR P.OPN_KEY = @p0) AND (@p1 = '' OR P.PT_NO = @p1) AND (@p2 = 0 OR P.DP_SLNO = @p2) " & _
                         "ORDER BY P.DP_SLNO DESC", opnKey, If(ptNo, ""), dpSlno)
        End Function

        ' Add inserts a new request, Edit updates request DPslno; both with the patient's comorbidities,
        ' in one transaction. False when nothing was saved.
        Public Function SaveIndependentDialysisPresc(ByVal opConsult As OpConsultDto, ByVal dialysis As Dialysis, ByVal pageMode As String) As Boolean
            ' Parameter i of the statement binds columns(i), so this array and values must keep
            ' the same order and length. With 33 columns, @p33 is left for DP_SLNO.
            Dim columns() As String = {"OPN_KEY", "PT_NO", "DO_CODE", "DPN_VISITSLNO", "DPD_VISITDATE", "HO_CODE", "US_CODE", "DPD_REQDATE",
                                       "DPD_STARTDATE", "DPD_EDITDATE", "DF_CODE", "DPN_DRYWEIGHT", "DTC_CODE", "DT_CODE", "DPN_DURATION",
                                       "PRC_HEPARENMODEL", "AC_CODE", "AC_TYCODE", "PRN_DOSAGE", "PRN_INFUICION", "PRN_PUMPSPEED", "PRN_DIALYSATE",
                                       "DPC_HBV", "DPC_HCV", "DPC_HIV", "DPC_HBSAB", "DPD_HBV_DATE", "DPD_HCV_DATE", "DPD_HIV_DATE",
                                       "DPD_HBSAB_DATE", "DVC_PATIENTSTATUS", "PRC_REMARK", "DPC_CONTAGIOUS"}
            ' Only the values wrapped in NullIfEmpty turn 0, '' or Date.MinValue into NULL;
            ' Command turns any Nothing into DBNull. DialysisType is saved to DTC_CODE and
            ' DialysateType to DT_CODE.
            Dim values As New List(Of Object) From {NullIfEmpty(dialysis.OPNKey), dialysis.PatientNo, NullIfEmpty(dialysis.DocCode),
                NullIfEmpty(opConsult.VisitSlNo), NullIfEmpty(opConsult.VisitDate), dialysis.MultiHospitalCode, dialysis.UserCode, dialysis.ReqDate,
                NullIfEmpty(dialysis.StartDate), dialysis.EditDate, NullIfEmpty(dialysis.DialFrequency), dialysis.DryWeight,
                NullIfEmpty(dialysis.DialysisType), NullIfEmpty(dialysis.DialysateType), NullIfEmpty(dialysis.DialDuration),
                dialysis.HeparenModel, NullIfEmpty(dialysis.AntiCoag), NullIfEmpty(dialysis.AntiCoagType), dialysis.Dosage, dialysis.Infuicion,
                dialysis.PumpSpeed, dialysis.DialysateFlow, dialysis.HepatitisB, dialysis.HepatitisC, dialysis.HIV, dialysis.HBsAb,
                NullIfEmpty(dialysis.HepBDate), NullIfEmpty(dialysis.HepCDate), NullIfEmpty(dialysis.HivDate), NullIfEmpty(dialysis.HbsAbDate),
                dialysis.PatientStatus, dialysis.Remarks, dialysis.IsContagious}
            ' Checked before a connection is opened, so any other mode, such as View, touches
            ' nothing and returns False.
            If pageMode <> "Add" AndAlso pageMode <> "Edit" Then
                Return False
            End If

            Using conn As NpgsqlConnection = Connect()
                ' Commit happens only after the request and every comorbidity are written. Leaving
                ' this Using without Commit, as on an exception, undoes the work.
                Using tran As NpgsqlTransaction = conn.BeginTransaction
                    Dim sql As String
                    If pageMode = "Add" Then
                        ' Gives INSERT INTO DIALYSIS_PRESC (DP_SLNO, OPN_KEY, ..., DPC_CONTAGIOUS)
                        ' VALUES (@p33, @p0, ..., @p32).
                        sql = "INSERT INTO DIALYSIS_PRESC (DP_SLNO, " & String.Join(", ", columns) & ") VALUES (@p" & columns.Length & ", " & _
                              String.Join(", ", columns.Select(Function(c, i) "@p" & i)) & ")"
                        ' The new number is one above the highest, or 1 for an empty table. It is
                        ' appended last so that it binds to @p33.
                        values.Add(Command(conn, "SELECT COALESCE(MAX(DP_SLNO), 0) + 1 FROM DIALYSIS_PRESC").ExecuteScalar)
                    Else
                        ' Every column is overwritten, so an edit replaces all fields with the
                        ' DTO's values, not just the ones that changed.
                        sql = "UPDATE DIALYSIS_PRESC SET " & String.Join(", ", columns.Select(Function(c, i) c & " = @p" & i)) & _
                              " WHERE DP_SLNO = @p" & columns.Length
                        ' Binds to @p33 in the WHERE clause.
                        values.Add(dialysis.DPslno)
                    End If
                    ' No row is affected when an Edit names a DPslno that does not exist. The
                    ' rollback means no comorbidities are written either.
                    If Command(conn, sql, values.ToArray).ExecuteNonQuery = 0 Then
                        tran.Rollback()
                        Return False
                    End If
                    If Not IsNothing(dialysis.LstCommorbidities) Then
                        For Each item As PatientCommorbidities In dialysis.LstCommorbidities
                            ' Relies on a unique key on (PT_NO, CBC_CODE). A new pair is inserted;
                            ' an existing pair gets the new status and user, and its edit date is
                            ' set to now.
                            Command(conn, "INSERT INTO PATIENT_COMMORBIDITY (PT_NO, CBC_CODE, PCC_STATUS, US_CODE) VALUES (@p0, @p1, @p2, @p3) " & _
                                    "ON CONFLICT (PT_NO, CBC_CODE) DO UPDATE SET PCC_STATUS = EXCLUDED.PCC_STATUS, US_CODE = EXCLUDED.US_CODE, PCD_EDITDATE = now()",
                                    item.PatientNo, item.CommorbidityCode, item.CommStat, item.UserCode).ExecuteNonQuery()
                        Next
                    End If
                    ' Reached, and True returned, even when the comorbidity list is Nothing or
                    ' empty.
                    tran.Commit()
                End Using
            End Using
            Return True
        End Function

        ' An empty code, a 0 and an unset date are stored as NULL.
        Private Shared Function NullIfEmpty(ByVal value As Object) As Object
            ' Equals also compares the boxed type. A Long 0 matches 0L and an Integer 0 matches 0,
            ' but a Decimal 0 matches neither and is kept.
            If IsNothing(value) OrElse value.Equals("") OrElse value.Equals(0L) OrElse value.Equals(0) OrElse value.Equals(Date.MinValue) Then
                Return Nothing
            End If
            Return value
        End Function

    End Class

End Namespace
