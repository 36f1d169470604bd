' One test a job of the page, driven over HTTP as a browser does, and checked in the database.
Public Class PageTests

    ''' <summary>
    ''' Out-patient visit 1 of P0001 with D001; the tests show it resolves to consultation 1001.
    ''' </summary>
    Private Const OpQuery As String = "Pt_No=P0001&OPIP=OP&visitno=1&visitdate=14/12/2026&DoCode=D001"

    ''' <summary>
    ''' The form fields of one valid request. Only the box named chkcommorbidities$4 is ticked,
    ''' carrying HTN.
    ''' </summary>
    Private ReadOnly Request As New Dictionary(Of String, String) From {
        {"txtDoctor", "Suresh Menon"}, {"hidDocCode", "D001"}, {"txt_StartDate", "20/12/2026"},
        {"txt_frequency", "Twice a week"}, {"hidDialFrequency", "F2"}, {"txt_dryweight", "65.5"},
        {"txt_dialysisType", "Haemodialysis"}, {"hidDialysisType", "HD"}, {"txt_dialysateType", "Bicarbonate"},
        {"hidDialysateType", "BIC"}, {"txt_Dosage", "5000"}, {"chkcommorbidities$4", "HTN"}}

    Private Function RequestWith(ByVal field As String, ByVal value As String) As Dictionary(Of String, String)
        ' Copies the base request so that a test's change does not alter the shared dictionary.
        Dim changes As New Dictionary(Of String, String)(Request)
        changes(field) = value
        Return changes
    End Function

    <SetUp> Public Sub Reset()
        Site.Reset()
    End Sub

    Private Function Save(ByVal site As Site, ByVal query As String, ByVal html As String, Optional ByVal changes As Dictionary(Of String, String) = Nothing) As String
        ' Posts the page back through btSave with the given fields, or with the base request when
        ' none are given.
        Return site.PostBack(query, html, "btSave", If(changes, Request))
    End Function

    <Test> Public Sub OpenShowsComorbidityMasterTicksThePatientsAndAnEmptyForm()
        ' With one Y row and one N row, only DM should appear ticked and CAD unticked.
        Site.Scalar("INSERT INTO PATIENT_COMMORBIDITY (PT_NO, CBC_CODE, PCC_STATUS) VALUES ('P0001', 'DM', 'Y'), ('P0001', 'CAD', 'N')")
        Dim html As String = New Site().Open(OpQuery)
        Assert.That(html, Does.Contain(">Hypertension</label>"))
        Assert.That(html, Does.Contain("name=""chkcommorbidities$2"" checked=""checked"" value=""DM"""))
        Assert.That(html, Does.Contain("name=""chkcommorbidities$1"" value=""CAD"""))
        Assert.That(Site.Value(html, "txt_StartDate"), Iz.Empty)
        ' With no saved requests, the header of the request list is not shown.
        Assert.That(html, Does.Not.Contain("Previous Requests("))
        ' The duration box filters key presses; its quotes appear HTML-encoded as &#39;.
        Assert.That(html, Does.Contain("onkeypress=""return numOnly($(&#39;#txt_duration&#39;));"""))
    End Sub

    <Test> Public Sub OpenFillsTheLatestRequestOfTheConsultationAndListsThePatientsRequests()
        Dim site As New Site()
        Save(site, OpQuery, site.Open(OpQuery))
        ' The second save comes after New, so it adds request 2 instead of editing request 1.
        Save(site, OpQuery, site.PostBack(OpQuery, site.Open(OpQuery), "btnNew"), RequestWith("txt_dryweight", "71"))
        Dim html As String = site.Open(OpQuery)
        ' Reopening loads the newest request of the consultation, with decimals shown to two
        ' places.
        Assert.That(Site.Value(html, "txt_dryweight"), Iz.EqualTo("71.00"))
        Assert.That(Site.Value(html, "txt_Dosage"), Iz.EqualTo("5000.00"))
        Assert.That(Site.Value(html, "hidDpslno"), Iz.EqualTo("2"))
        Assert.That(html, Does.Contain("Previous Requests(2)"))
    End Sub

    <Test> Public Sub ModuleDDShowsThePatientBanner()
        Dim html As String = New Site().Open("Pt_No=P0002&OPIP=OP&visitno=1&visitdate=15/12/2026&DoCode=D002&Module=DD")
        ' With Module DD the banner shows the name, sex and age, and the address lines joined by
        ' commas. The last assert shows the banner is absent without it.
        Assert.That(html, Does.Contain("<label id=""lblname"" class=""RedRoundBox"">Mary Joseph</label>"))
        ' Age is matched by a pattern because it depends on the current date.
        Assert.That(html, Does.Match("<label id=""lblAge"">Female/\d+</label>"))
        Assert.That(html, Does.Contain("<label id=""lbladd"">4 Church Street,Thrissur,Kerala</label>"))
        Assert.That(New Site().Open(OpQuery), Does.Not.Contain("id=""PatientInfo"""))
    End Sub

    <Test> Public Sub WalkInHidesTheDoctorRowAndTakesTheDoctorFromDoCode()
        Const query As String = "Pt_No=P0002&OPIP=OP&visitno=1&visitdate=15/12/2026&DoCode=D002&Cmodule=WI"
        Dim site As New Site()
        Dim html As String = site.Open(query)
        Assert.That(html, Does.Contain("$('#docDetails').css('display','none');"))
        ' The walk-in save ignores the posted doctor D001 and stores D002 from DoCode, against
        ' consultation 1002.
        Assert.That(Save(site, query, html, RequestWith("hidDocCode", "D001")), Does.Contain("ShowSuccess();"))
        Assert.That(Site.Scalar("SELECT DO_CODE || OPN_KEY FROM DIALYSIS_PRESC"), Iz.EqualTo("D0021002"))
    End Sub

    ''' <summary>
    ''' Each case blanks one required field. The warning must match exactly, including any trailing
    ''' space or full stop.
    ''' </summary>
    <TestCase("hidDocCode", "Select doctor from list ")>
    <TestCase("txt_StartDate", "Enter dialysis start date")>
    <TestCase("txt_frequency", "Select dialysis frequency.")>
    <TestCase("txt_dryweight", "Enter Dry Weight")>
    <TestCase("hidDialysisType", "Select dialysis type from list.")>
    <TestCase("hidDialysateType", "Select Dialysate type from list.")>
    Public Sub SaveWarnsOfAMissingFieldAndSavesNothing(ByVal field As String, ByVal warning As String)
        Dim site As New Site()
        Assert.That(Save(site, OpQuery, site.Open(OpQuery), RequestWith(field, "")), Does.Contain("ShowError('Warning','" & warning & "');"))
        ' Nothing reaches the database when a warning is shown.
        Assert.That(Site.Scalar("SELECT COUNT(*) FROM DIALYSIS_PRESC"), Iz.EqualTo(0))
    End Sub

    <Test> Public Sub SaveAddsTheRequestThenEditsIt()
        Dim site As New Site()
        Dim html As String = Save(site, OpQuery, site.Open(OpQuery))
        Assert.That(html, Does.Contain("ShowSuccess();"))
        Assert.That(html, Does.Contain("Previous Requests(1)"))
        ' The columns joined together: P0001, D001, 1001, F2, HD, BIC, 65.50, hospital H1, user
        ' U01 and start date 2026-12-20.
        Assert.That(Site.Scalar("SELECT PT_NO || DO_CODE || OPN_KEY || DF_CODE || DTC_CODE || DT_CODE || DPN_DRYWEIGHT || HO_CODE || US_CODE || DPD_STARTDATE FROM DIALYSIS_PRESC"),
                    Iz.EqualTo("P0001D0011001F2HDBIC65.50H1U012026-12-20"))
        ' Every comorbidity in the master list is saved: HTN as Y and the unticked ones as N.
        Assert.That(Site.Scalar("SELECT string_agg(CBC_CODE || PCC_STATUS, ',' ORDER BY CBC_CODE) FROM PATIENT_COMMORBIDITY"), Iz.EqualTo("CADN,CHFN,COPDN,CVAN,DMN,HTNY,PVDN"))

        ' Another patient's page is opened in between; the next save must still edit P0001's
        ' request.
        Call New Site().Open("Pt_No=P0002&OPIP=OP&visitno=1&visitdate=15/12/2026&DoCode=D002")
        ' Posting back the page held after the first save edits that request. There is still one
        ' row, the weight is 70, and the unticked HTN becomes N.
        Save(site, OpQuery, html, New Dictionary(Of String, String) From {{"txt_dryweight", "70"}, {"chkcommorbidities$4", Nothing}})
        Assert.That(Site.Scalar("SELECT COUNT(*) || ' ' || MAX(DPN_DRYWEIGHT) FROM DIALYSIS_PRESC"), Iz.EqualTo("1 70.00"))
        Assert.That(Site.Scalar("SELECT COUNT(*) FROM PATIENT_COMMORBIDITY WHERE PCC_STATUS = 'Y'"), Iz.EqualTo(0))

        Dim logged As Long = Site.LogLength
        ' A date with dots fails the exact parse. The error is shown, the exception is logged
        ' under FillDialysisDTO, and the saved row is unchanged.
        Assert.That(Save(site, OpQuery, html, RequestWith("txt_StartDate", "20.12.2026")), Does.Contain("ShowError('Error','Error Occured ');"))
        Assert.That(Site.LogSince(logged), Does.Contain("Method : FillDialysisDTO , Exception: String was not recognized"))
        Assert.That(Site.Scalar("SELECT COUNT(*) || ' ' || MAX(DPN_DRYWEIGHT) FROM DIALYSIS_PRESC"), Iz.EqualTo("1 70.00"))
    End Sub

    <Test> Public Sub NewClearsTheFormAndKeepsTheListOfRequests()
        Dim site As New Site()
        ' New after a save clears every field and tick but keeps the list of previous requests.
        Dim html As String = site.PostBack(OpQuery, Save(site, OpQuery, site.Open(OpQuery)), "btnNew", New Dictionary(Of String, String) From {{"btnNew", "New [Alt+N]"}})
        Assert.That(Site.Value(html, "txt_StartDate"), Iz.Empty)
        Assert.That(Site.Value(html, "hidDocCode"), Iz.Empty)
        Assert.That(html, Does.Not.Contain("checked=""checked"""))
        Assert.That(html, Does.Contain("Previous Requests(1)"))
    End Sub

    <Test> Public Sub PreviousRequestsListTheEntriesAndOpenOneByDpslno()
        Dim site As New Site()
        Save(site, OpQuery, site.Open(OpQuery))
        Dim query As String = "Pt_No=P0001&OPIP=OP&visitno=2&visitdate=16/12/2026&DoCode=D001"
        Save(site, query, site.Open(query), RequestWith("txt_dryweight", "72"))
        Dim html As String = site.Open(query)
        ' The entry for the open consultation is marked active. Each entry carries the visit,
        ' consultation, patient, doctor and request number used to reopen it.
        Assert.That(html, Does.Contain("<li class='IPMenuActive'  data-visitno=""2"" data-visitdate=""16/12/2026"" data-opnkey=""1003"" data-ptno=""P0001"" data-DoCode=""D001"" data-dpslno=""2"">"))
        Assert.That(html, Does.Contain("<li  data-visitno=""1"" data-visitdate=""14/12/2026"" data-opnkey=""1001"" data-ptno=""P0001"" data-DoCode=""D001"" data-dpslno=""1"">"))
        Assert.That(html, Does.Contain("-Dr.Suresh Menon</span>"))

        ' DPSLNO in the query opens that request instead of the newest one, here request 1 with
        ' 65.50.
        html = site.Open("DPSLNO=1&visitno=1&visitdate=14/12/2026&Pt_No=P0001&DoCode=D001&OPIP=OP")
        Assert.That(Site.Value(html, "hidDpslno"), Iz.EqualTo("1"))
        Assert.That(Site.Value(html, "txt_dryweight"), Iz.EqualTo("65.50"))
    End Sub

    <Test> Public Sub InPatientRequestIsSavedWithoutAConsultation()
        Const query As String = "Pt_No=P0003&OPIP=IP&IpNo=IP0001&DoCode=D003&Cmodule=NS"
        Dim site As New Site()
        Dim html As String = site.Open(query)
        Assert.That(html, Does.Not.Contain("ShowError('Error'"))
        Assert.That(Save(site, query, html), Does.Contain("ShowSuccess();"))
        ' An in-patient request has no out-patient consultation, so OPN_KEY is stored as NULL.
        Assert.That(Site.Scalar("SELECT COALESCE(OPN_KEY::text, 'none') || DO_CODE FROM DIALYSIS_PRESC"), Iz.EqualTo("noneD003"))
    End Sub

End Class
