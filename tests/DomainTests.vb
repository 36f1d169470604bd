Imports Cylaza.Sysatro.CAS.Domain

' The rules of the domain classes that the page's jobs rest on.
Public Class DomainTests

    ''' <summary>
    ''' Reset runs before each test, and the asserts expect DIALYSIS_PRESC to start empty so that
    ''' numbering starts at 1.
    ''' </summary>
    Private ReadOnly Bll As New DialysisBLL

    <SetUp> Public Sub Reset()
        Site.Reset()
    End Sub

    Private Function Request(ByVal ptNo As String, ByVal opnKey As Long, ByVal ParamArray comorbidities() As String) As Dialysis
        ' Each comorbidity string is a status letter followed by the code; for example, YDM means
        ' DM with status Y. An opnKey of 0 is saved as NULL.
        Return New Dialysis With {.PatientNo = ptNo, .OPNKey = opnKey, .DocCode = "D001", .DryWeight = 60, .DialFrequency = "F1",
            .DialysisType = "HD", .DialysateType = "BIC", .ReqDate = Now, .EditDate = Now, .StartDate = Today,
            .LstCommorbidities = comorbidities.Select(Function(c) New PatientCommorbidities With {
                .PatientNo = ptNo, .CommorbidityCode = c.Substring(1), .CommStat = c.Substring(0, 1), .UserCode = "U01"}).ToList}
    End Function

    <Test> Public Sub GetPrescriptionsMatchesEveryArgumentThatIsNotEmptyNewestFirst()
        Dim consult As New OpConsultDto
        ' Saved in this order, the three requests get DP_SLNO 1, 2 and 3.
        Bll.SaveIndependentDialysisPresc(consult, Request("P0001", 1001), "Add")
        Bll.SaveIndependentDialysisPresc(consult, Request("P0001", 0), "Add")
        Bll.SaveIndependentDialysisPresc(consult, Request("P0002", 1002), "Add")
        Dim slnos = Function(dt As DataTable) String.Join(",", dt.Rows.Cast(Of DataRow).Select(Function(r) r("DP_SLNO").ToString))
        ' P0001's two requests come back newest first.
        Assert.That(slnos(Bll.GetPrescriptions(0, "P0001", 0)), Iz.EqualTo("2,1"))
        Assert.That(slnos(Bll.GetPrescriptions(1001, "", 0)), Iz.EqualTo("1"))
        Assert.That(slnos(Bll.GetPrescriptions(0, "P0001", 2)), Iz.EqualTo("2"))
        ' The filters are combined with AND: request 2 has no consultation 1001, so nothing
        ' matches.
        Assert.That(slnos(Bll.GetPrescriptions(1001, "P0001", 2)), Iz.Empty)
        Assert.That(slnos(Bll.GetPrescriptions(0, "P0003", 0)), Iz.Empty)
        ' Request 2 was saved with OPNKey 0, which is stored as NULL.
        Assert.That(Bll.GetPrescriptions(0, "P0001", 2).Rows(0)("OPN_KEY"), Iz.EqualTo(DBNull.Value))
    End Sub

    <Test> Public Sub AddTakesTheNextSlnoEditUpdatesItAndAMissingRequestSavesNothing()
        ' The visit number and date come from the consultation, not from the request.
        Dim consult As New OpConsultDto With {.VisitSlNo = 1, .VisitDate = #12/14/2026#}
        Assert.That(Bll.SaveIndependentDialysisPresc(consult, Request("P0001", 1001), "Add"), Iz.True)
        Assert.That(Bll.SaveIndependentDialysisPresc(consult, Request("P0001", 1001), "Add"), Iz.True)
        Dim edit As Dialysis = Request("P0001", 1001, "YDM")
        edit.DPslno = 1
        edit.DryWeight = 58.25D
        Assert.That(Bll.SaveIndependentDialysisPresc(consult, edit, "Edit"), Iz.True)
        ' Request 1 carries the edited weight and request 2 keeps 60. Both have the consultation's
        ' visit date.
        Assert.That(Site.Scalar("SELECT string_agg(DP_SLNO || ':' || DPN_DRYWEIGHT || ':' || DPD_VISITDATE, ',' ORDER BY DP_SLNO) FROM DIALYSIS_PRESC"),
                    Iz.EqualTo("1:58.25:2026-12-14,2:60.00:2026-12-14"))

        edit.DPslno = 9
        ' There is no request 9, so the edit saves nothing and returns False.
        Assert.That(Bll.SaveIndependentDialysisPresc(consult, edit, "Edit"), Iz.False)
        ' View is neither Add nor Edit, so P0002's HTN is never written, as the last assert shows.
        Assert.That(Bll.SaveIndependentDialysisPresc(consult, Request("P0002", 0, "YHTN"), "View"), Iz.False)
        Assert.That(Site.Scalar("SELECT COUNT(*) FROM DIALYSIS_PRESC"), Iz.EqualTo(2))
        Assert.That(Site.Scalar("SELECT string_agg(PT_NO || CBC_CODE, ',') FROM PATIENT_COMMORBIDITY"), Iz.EqualTo("P0001DM"))
    End Sub

    <Test> Public Sub SavedComorbidityStatusesDecideThePatientsComorbidities()
        Bll.SaveIndependentDialysisPresc(New OpConsultDto, Request("P0001", 0, "YDM", "YHTN", "NCAD"), "Add")
        ' The second save turns DM off and CAD on. HTN stays Y because it is not in the second
        ' list.
        Bll.SaveIndependentDialysisPresc(New OpConsultDto, Request("P0001", 0, "NDM", "YCAD"), "Add")
        Dim codes = Bll.GetPatientCommorbidities("P0001").Rows.Cast(Of DataRow).Select(Function(r) r("CBC_CODE").ToString).OrderBy(Function(c) c)
        ' Only rows with Y count. They are sorted here because the query sets no order.
        Assert.That(codes, Iz.EqualTo({"CAD", "HTN"}))
        Assert.That(Bll.GetPatientCommorbidities("P0002").Rows.Count, Iz.EqualTo(0))
    End Sub

    <Test> Public Sub AnUnmatchedConsultationIsEmpty()
        Dim bll As New OpConsultBLL
        ' Visit 1 of P0001 with D001 is consultation 1001; with another doctor nothing matches,
        ' and OpnKey is 0.
        Assert.That(bll.GetOpConsultation(1, "P0001", "D001", "N").OpnKey, Iz.EqualTo(1001))
        Assert.That(bll.GetOpConsultation(1, "P0001", "D002", "N").OpnKey, Iz.EqualTo(0))
        Assert.That(bll.GetOpConsultation(1, "P0003", "D003", "N").OpnKey, Iz.EqualTo(0))
        ' P0003's consultation is cancelled, so it is found only when asking for Y.
        Assert.That(bll.GetOpConsultation(1, "P0003", "D003", "Y").OpnKey, Iz.EqualTo(1004))
        Assert.That(bll.GetOpConsultation(1003).VisitDate, Iz.EqualTo(#12/16/2026#))
        ' An unknown key gives an empty DTO rather than Nothing.
        Assert.That(bll.GetOpConsultation(999).OpnKey, Iz.EqualTo(0))
    End Sub

End Class
