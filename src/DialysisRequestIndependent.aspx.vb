Imports System.Web.UI
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core
Imports System.Web
Imports Cylaza.Sysatro.CAS.Domain.PatientBLL
Imports System.Web.UI.WebControls

Partial Public Class Dialysis_DialysisRequestIndependent
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' objDialysisdto collects the form values in FillDialysisDTO and is then passed to
    ''' SaveIndependentDialysisPresc in btSave_ServerClick. Page fields are rebuilt on every
    ''' request, so nothing in it carries over from one postback to the next.
    ''' </summary>
    Private objDialysisdto As Dialysis = New Dialysis
    Private objDialysisBLL As Cylaza.Sysatro.CAS.Domain.DialysisBLL = New DialysisBLL
    Private _opConsultBll As OpConsultBLL = New OpConsultBLL
    ''' <summary>
    ''' Pagemode is kept in ViewState so it survives postbacks. FillControls sets it to "Edit" when
    ''' a stored prescription is shown, and ClearControls sets it back to "Add". btSave_ServerClick
    ''' passes it to the save call, so it decides whether a save adds a new prescription or edits
    ''' the loaded one.
    ''' </summary>
    Public Property Pagemode As String
        Get
            Return ViewState("Pagemode")
        End Get
        Set(ByVal value As String)
            ViewState("Pagemode") = value
        End Set
    End Property
    ''' <summary>
    ''' _opConsulDto holds a consultation record. Page_Load fills it for OP requests,
    ''' FillDialysisDTO replaces it before a save, and LoadPrescDiv overwrites it once for each
    ''' listed row that has an OPN_KEY. Its OpnKey is what LoadPreviousPrescriptions receives, so
    ''' the order of these calls decides which key is used.
    ''' </summary>
    Private _opConsulDto As New OpConsultDto
    Dim objDbFun As New GenFunction
    Private _ipConsultDto As New IPConsultDto
    Private _ipConsultBll As New IPConsultBLL
    ''' <summary>
    ''' Address builds the patient's address from up to four parts, each followed by a comma. The
    ''' trailing commas are trimmed before display.
    ''' </summary>
    Private Address As String = ""
    ''' <summary>
    ''' On every request the session is checked first. Only on the first, non-postback request are
    ''' the query-string values read, the consultation looked up, and the prescription, comorbidity
    ''' list and ticks loaded. The patient header and the picker and enable scripts are handled on
    ''' postbacks as well.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim objGen As New GenFunction
        objGen.CheckSession()
        ' For the NS and WI modules the doctor details block and the right close button are hidden
        ' on the client. In these same modes btSave_ServerClick skips the doctor check, and
        ' FillDialysisDTO takes the doctor code from the query string instead of the form.
        If Request("Cmodule") = "NS" Or Request("Cmodule") = "WI" Then
            RunScript("$('#docDetails').css('display','none');", True)
            RunScript("$('#DivRightCloseButton').css('display','none');", True)
        End If
        ' This block runs only once per visit. On later postbacks the controls keep their posted
        ' and ViewState values, so reloading here would overwrite what the user typed.
        If (IsPostBack = False) Then
            Try
                ' hidDpslno carries the prescription serial number across postbacks. FillControls
                ' replaces it with the serial of the loaded row, and FillDialysisDTO reads it back
                ' with Val.
                hidDpslno.Value = Request("DPSLNO")
                Pagemode = "Add"
                ' OP requests look up the consultation by visit number, patient and doctor; IP
                ' requests look it up by admission number. For any other OPIP value both DTOs stay
                ' new and empty, so the OpnKey passed to LoadPreviousPrescriptions is the DTO's
                ' default.
                If Request("OPIP") = "OP" Then
                    _opConsulDto = _opConsultBll.GetOpConsultation(Request("visitno"), Request("Pt_No"), Request("DoCode"), "N")
                ElseIf Request("OPIP") = "IP" Then
                    _ipConsultDto = _ipConsultBll.GetIPConsultation(Request("IpNo"), Request("Pt_No"), Request("DoCode"))
                End If

                ' OPIP is copied into a hidden field so it is posted back with the form.
                hidRequestOPIP.Value = Request("OPIP")
                If Not IsNothing(Request("Module")) Then
                    If (Request("Module") = "DD") Then

                        Me.PatientInfo.Visible = True
                        Dim patbll As New PatientBLL
                        ' The patient is looked up by patient number only, with the other filters
                        ' passed as empty strings. Only the first returned row is used, and an
                        ' empty or Nothing result leaves the header labels unchanged.
                        Dim dtv As DataTable = patbll.GetPatientById(Request("Pt_No"), "", "", "", "")
                        If Not IsNothing(dtv) Then
                            If dtv.Rows.Count > 0 Then
                                lblid.InnerText = dtv.Rows(0)("PT_NO").ToString.Trim
                                lblname.InnerText = dtv.Rows(0)("PTC_PTNAME").ToString.Trim
                                ' Gender and age are joined with a slash. For example, sex "F" and
                                ' age "45" display as "Female/45". GetGender turns any code it
                                ' does not know into "Other".
                                lblAge.InnerText = GetGender(dtv.Rows(0)("PTC_SEX")) & "/" & dtv.Rows(0)("PtAge").ToString.Trim

                                ' Each non-null part is trimmed and gets a trailing comma. For
                                ' example, parts "A", null, "B" and "C" build "A,B,C,", and
                                ' TrimEnd removes every trailing comma to show "A,B,C". A non-null
                                ' but blank part in the middle still adds its comma.
                                If Not IsDBNull(dtv.Rows(0)("PTC_PRADD1")) Then
                                    Address = dtv.Rows(0)("PTC_PRADD1").ToString.Trim & ","
                                Else
                                    Address = ""
                                End If

                                If Not IsDBNull(dtv.Rows(0)("PTC_PRADD2")) Then
                                    Address = Address & dtv.Rows(0)("PTC_PRADD2").ToString.Trim & ","
                                Else
                                    Address = Address & ""
                                End If
                                If Not IsDBNull(dtv.Rows(0)("PTC_PRADD3")) Then
                                    Address = Address & dtv.Rows(0)("PTC_PRADD3").ToString.Trim & ","
                                Else
                                    Address = Address & ""
                                End If
                                If Not IsDBNull(dtv.Rows(0)("PTC_PRADD4")) Then
                                    Address = Address & dtv.Rows(0)("PTC_PRADD4").ToString.Trim & ","
                                Else
                                    Address = Address & ""
                                End If
                                lbladd.InnerText = Address.TrimEnd(","c)
                            End If
                        End If
                    End If
                Else
                    ' Without a Module value in the request the patient header stays hidden.
                    Me.PatientInfo.Visible = False
                End If

                'Load Previous Prescriptions
                LoadPreviousPrescriptions(_opConsulDto.OpnKey, Request("DPSLNO"))

                'Fill commorbidities
                FillCheckboxList()

                'Fill Patient commorbidities
                LoadPatientCommorbidities()
            Catch ex As Exception
                ' A failure in any first-load step shows a generic error dialog and logs the
                ' method name, message and raw URL. The page still renders with whatever was
                ' filled before the failure.
                objGen.RunScript(Me, "ShowError('Error','Error Occured ');", True)
                objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, _
                                     ex, "", "")
            End Try


        End If
        ' This block runs on every request, postbacks included, whenever Module is DD. The header
        ' labels are therefore refilled from the database each time, not from ViewState.
        If Not IsNothing(Request("Module")) Then
            Try
                If (Request("Module") = "DD") Then

                    Me.PatientInfo.Visible = True
                    Dim patbll As New PatientBLL
                    Dim dtv As DataTable = patbll.GetPatientById(Request("Pt_No"), "", "", "", "")
                    If Not IsNothing(dtv) Then
                        If dtv.Rows.Count > 0 Then
                            lblid.InnerText = dtv.Rows(0)("PT_NO").ToString.Trim
                            lblname.InnerText = dtv.Rows(0)("PTC_PTNAME").ToString.Trim
                            lblAge.InnerText = GetGender(dtv.Rows(0)("PTC_SEX")) & "/" & dtv.Rows(0)("PtAge").ToString.Trim

                            If Not IsDBNull(dtv.Rows(0)("PTC_PRADD1")) Then
                                Address = dtv.Rows(0)("PTC_PRADD1").ToString.Trim & ","
                            Else
                                Address = ""
                            End If

                            If Not IsDBNull(dtv.Rows(0)("PTC_PRADD2")) Then
                                Address = Address & dtv.Rows(0)("PTC_PRADD2").ToString.Trim & ","
                            Else
                                Address = Address & ""
                            End If
                            If Not IsDBNull(dtv.Rows(0)("PTC_PRADD3")) Then
                                Address = Address & dtv.Rows(0)("PTC_PRADD3").ToString.Trim & ","
                            Else
                                Address = Address & ""
                            End If
                            If Not IsDBNull(dtv.Rows(0)("PTC_PRADD4")) Then
                                Address = Address & dtv.Rows(0)("PTC_PRADD4").ToString.Trim & ","
                            Else
                                Address = Address & ""
                            End If
                            lbladd.InnerText = Address.TrimEnd(","c)
                        End If
                    End If
                End If
            Catch ex As Exception
                objGen.RunScript(Me, "ShowError('Error','Error Occured ');", True)
                objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, _
                                     ex, "", "")
            End Try
        Else
            Me.PatientInfo.Visible = False
        End If
        ' These scripts are registered on every request, including after a save, so the pickers
        ' and control states are set up again after each round trip.
        objGen.RunScript(Me, "DrawPicker();", False)
        objGen.RunScript(Me, "EnableControls();", False)
    End Sub

    ''' <summary>
    ''' When addScriptTag is True the script is wrapped in a jQuery document-ready handler, so it
    ''' runs only after the page DOM exists. The block is registered through ScriptManager, so it is
    ''' also emitted on partial postbacks. The key combines the current time to the second with a
    ''' Rnd value, so several calls in one request get different keys; a second block with the same
    ''' type and key would be ignored.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If

        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, (DateTime.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(1500))), Script, True)
    End Sub

    ''' <summary>
    ''' All comorbidities are bound, showing CBC_DESCRIPTION and using CBC_CODE as the item value.
    ''' This must run before LoadPatientCommorbidities, which ticks items by matching those codes,
    ''' and before FillDialysisDTO, which builds one entry per item.
    ''' </summary>
    Private Sub FillCheckboxList()
        Dim dt As DataTable = New DataTable
        Dim objbll As DialysisBLL = New DialysisBLL
        dt = objbll.GetCommorbidities
        chkcommorbidities.DataSource = dt
        chkcommorbidities.DataTextField = "CBC_DESCRIPTION"
        chkcommorbidities.DataValueField = "CBC_CODE"
        chkcommorbidities.DataBind()
    End Sub

    ''' <summary>
    ''' Each saved comorbidity row of the patient is compared with every checkbox item, and matching
    ''' items are ticked. Duplicate rows just tick the same item again. This method only ticks items
    ''' and never unticks them; clearing is done by ClearControls. An empty result leaves the list
    ''' untouched.
    ''' </summary>
    Public Sub LoadPatientCommorbidities()

        Dim objGen As New GenFunction
        Try
            Dim _dtPrevPat As New DataTable
            Dim _DialysisBLL As New DialysisBLL
            _dtPrevPat = _DialysisBLL.GetPatientCommorbidities(Request("Pt_No"))
            If _dtPrevPat.Rows.Count > 0 Then
                For Each _drPrevPat As DataRow In _dtPrevPat.Rows
                    For Each item As ListItem In chkcommorbidities.Items
                        If _drPrevPat("CBC_CODE") = item.Value Then
                            item.Selected = True
                        End If
                    Next
                Next

            End If
        Catch ex As Exception
            objGen.RunScript(Me, "ShowError('Error','Error Occured ');", True)
            objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, _
                                 ex, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' Required fields are checked in a fixed order, and the method stops at the first missing one
    ''' with a warning. Only when all checks pass are the DTOs filled and the save called. A
    ''' successful save reloads the form and comorbidity ticks from the database.
    ''' </summary>
    Protected Sub btSave_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSave.ServerClick
        Dim objGen As New GenFunction
        Try


            ' Outside NS and WI a doctor is required. Both the visible name and the hidden code
            ' must be set, so a typed name that was not picked from the list fails this check.
            If Request("Cmodule") <> "NS" And Request("Cmodule") <> "WI" Then
                If txtDoctor.Value.Trim() = "" Or (hidDocCode.Value.Trim = "") Then
                    objGen.RunScript(Me, "ShowError('Warning','Select doctor from list ');", True)
                    txtDoctor.Focus()
                    Exit Sub
                End If
            End If
            ' For WI the doctor code comes from the query string. FillDialysisDTO also reads it
            ' from the query string in this mode, so the hidden field only keeps the two
            ' consistent.
            If Request("Cmodule") = "WI" Then
                hidDocCode.Value = Request("DoCode")
            End If


            If txt_StartDate.Value.Trim() = "" Then
                objGen.RunScript(Me, "ShowError('Warning','Enter dialysis start date');", True)
                Exit Sub
            End If

            If txt_frequency.Value = "" Then
                objGen.RunScript(Me, "ShowError('Warning','Select dialysis frequency.');", True)
                Exit Sub
            End If

            If txt_dryweight.Value = "" Then
                objGen.RunScript(Me, "ShowError('Warning','Enter Dry Weight');", True)
                Exit Sub
            End If


            ' The dialysis type must be picked from the list: the text and the hidden code are
            ' both needed. When either is missing the text is blanked, so a typed value that
            ' matches no list entry is discarded.
            If (txt_dialysisType.Value = "" Or hidDialysisType.Value.Trim = "") Then
                txt_dialysisType.Value = ""
                objGen.RunScript(Me, "ShowError('Warning','Select dialysis type from list.');", True)
                txt_dialysisType.Focus()
                Exit Sub
            End If

            ' The same pick-from-list rule applies to the dialysate type.
            If (txt_dialysateType.Value = "" Or hidDialysateType.Value.Trim = "") Then
                txt_dialysateType.Value = ""
                objGen.RunScript(Me, "ShowError('Warning','Select Dialysate type from list.');", True)
                txt_dialysateType.Focus()
                Exit Sub
            End If

            ' FillDialysisDTO rethrows after logging. A failure there therefore skips the save and
            ' lands in the Catch below, which shows its own error dialog.
            FillDialysisDTO()

            ' The save receives the consultation DTO rebuilt in FillDialysisDTO, the dialysis DTO,
            ' and Pagemode. Pagemode is "Edit" when FillControls loaded a prescription on an
            ' earlier request and "Add" otherwise.
            Dim isSaved As Boolean = objDialysisBLL.SaveIndependentDialysisPresc(_opConsulDto, objDialysisdto, Pagemode)

            btSave.Disabled = True


            ' On success the client shows the success message and clicks btnSkip. The form is then
            ' reloaded using the OpnKey that FillDialysisDTO set on _opConsulDto and the DPSLNO
            ' from the query string, and the patient's comorbidity ticks are reapplied.
            If isSaved = True Then
                btSave.Disabled = False
                objGen.RunScript(Me, "ShowSuccess();$('#btnSkip').click();", True)

                LoadPreviousPrescriptions(_opConsulDto.OpnKey, Request("DPSLNO"))

                'Fill Patient commorbidities
                LoadPatientCommorbidities()
            Else
                btSave.Disabled = False
                ' On failure the same text appears both in the message div, which fades because
                ' bAutoHide is True, and in an error dialog.
                ShowMessage("Unable to save dialysis details.", True)
                objGen.RunScript(Me, "ShowError('Error','Unable to save dialysis details.');", True)
            End If

        Catch ex As Exception
            objGen.RunScript(Me, "ShowError('Error','Error Occured ');", True)
            objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, _
                                 ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' An empty message empties and hides the div. Any other message is placed inside a
    ''' single-quoted jQuery html() call, so it must not contain an unescaped single quote or
    ''' backslash. With bAutoHide the div fades out after a 3000 ms delay.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim objGen As New GenFunction
        Dim sScript As String = ""
        If sMessage = "" Then
            sScript = "$('#divShowMessage').html('').hide();"
        Else
            sScript = "$('#divShowMessage').html('" & sMessage & "');$('#divShowMessage').show();"
            If bAutoHide = True Then
                sScript = sScript & "$('#divShowMessage').delay(3000).fadeOut('slow');"
            End If
        End If
        objGen.RunScript(Me, sScript, False)
    End Sub
    ''' <summary>
    ''' This method does two things. First it fills the form with the newest prescription matching
    ''' the consultation key or serial number, or clears the form when none matches. Then it
    ''' rebuilds the list of all the patient's previous requests. Any exception, including a
    ''' non-numeric serial, is logged and shown as a generic error.
    ''' </summary>
    Public Sub LoadPreviousPrescriptions(ByVal opnKey As Long, ByVal DpSlno As String)
        Dim objGen As New GenFunction
        Try
            Dim _dtPresc As DataTable
            Dim _dtPrevPresc As DataTable
            Dim DialysisBLL As New DialysisBLL

            ' DpSlno is a String compared with a number, so VB converts it. Nothing counts as 0,
            ' and a non-numeric value throws into the Catch. When a serial is given, the lookup
            ' uses the key, the patient and the serial; with no serial and a positive key, it uses
            ' the key alone. Comparing a String with Nothing treats Nothing as an empty string.
            If (opnKey > 0) Or (DpSlno > 0) Then
                If DpSlno <> Nothing Then
                    _dtPresc = DialysisBLL.GetPrescriptions(opnKey, Request("Pt_No"), DpSlno)
                Else
                    If opnKey > 0 Then
                        _dtPresc = DialysisBLL.GetPrescriptions(opnKey, "", 0)
                    Else
                        _dtPresc = DialysisBLL.GetPrescriptions(opnKey, Request("Pt_No"), DpSlno)
                    End If
                End If
                'ReSharper disable once AssignNullToNotNullAttribute
                'ReSharper disable once PossibleNullReferenceException
                If ((_dtPresc Is Nothing) = False _
                AndAlso _dtPresc.Rows.Count > 0) Then

                    ' The form is cleared before filling, so fields the row does not touch start
                    ' empty. Examples are the comorbidity ticks, and the doctor fields in NS mode.
                    ClearControls()
                    ' Rows are sorted by DP_SLNO descending into a new table, so row 0, the only
                    ' one FillControls reads, has the highest serial. For example, serials 3, 7
                    ' and 5 make the row with 7 the first.
                    Dim TopRow As DataTable
                    ' ReSharper disable once PossibleNullReferenceException
                    TopRow = _dtPresc.Select("", "DP_SLNO DESC").CopyToDataTable
                    ' ReSharper disable once PossibleNullReferenceException
                    FillControls(TopRow)
                Else
                    ClearControls()
                End If
            Else
                ClearControls()
            End If

            ' The previous-requests list is fetched for the whole patient, with key 0 and serial
            ' 0, whatever was selected above.
            _dtPrevPresc = DialysisBLL.GetPrescriptions(0, Request("Pt_No"), 0)

            If ((_dtPrevPresc Is Nothing) = False _
            AndAlso _dtPrevPresc.Rows.Count > 0) Then
                LoadPrescDiv(_dtPrevPresc)
            Else
                lblPresc.Visible = False
            End If


        Catch ex As Exception
            objGen.RunScript(Me, "ShowError('Error','Error Occured ');", True)
            objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' This builds the previous-requests popup: a header with a close image, then one li per row.
    ''' Each li carries data- attributes and shows the request date and the doctor's name, and the
    ''' first li gets the IPMenuActive class. For example, 4 rows label the popup "Previous
    ''' Requests(4)". Each row with an OPN_KEY replaces _opConsulDto, so afterwards the field holds
    ''' the consultation of the last such row.
    ''' </summary>
    Public Sub LoadPrescDiv(ByVal _dtPresc As DataTable)
        Dim objGen As New GenFunction
        Dim divString As String = ""
        Dim DateString As String = ""
        Dim liString As String = ""
        Try
            lblPresc.InnerHtml = "Previous Requests(" & _dtPresc.Rows.Count & ")"
            lblPresc.Visible = True
            objGen.RunScript(Me, "$('#btnPrescList').css('display','block');", True)
            divString = "<ul style='padding-left: 0px; margin-top: 0px;'>"
            divString = "<h2 style='margin: 0px;padding: 5px;color: white;font-size: 14px;background-color:  rgb(16, 144, 216);'>"
            divString = divString & "Choose  Entry date"
            divString = divString & "<img id='btnClosePresc' src='../Img/whiteclose.png' style='cursor: pointer;"
            divString = divString & "float: right; background-color: black;' /></h2><ul style='padding-left: 0px; margin-top: 0px;'>"
            Dim i As Integer
            Dim li As String = ""
            For i = 0 To _dtPresc.Rows.Count - 1
                li = ""
                ' Rows with an OPN_KEY take their visit number and date from the consultation
                ' found by that key. Rows without one get empty visitno, visitdate and opnkey
                ' attributes.
                If (IsDBNull(_dtPresc.Rows(i)("OPN_KEY")) = False) Then

                    _opConsulDto = _opConsultBll.GetOpConsultation(CLng(_dtPresc.Rows(i)("OPN_KEY")))

                    li = li & DataAttribute("visitno", IIf(IsDBNull(_opConsulDto.VisitSlNo), "", _opConsulDto.VisitSlNo))
                    li = li & DataAttribute("visitdate", IIf(IsDBNull(_opConsulDto.VisitDate), "", _opConsulDto.VisitDate))
                    li = li & DataAttribute("opnkey", IIf(IsDBNull(_dtPresc.Rows(i)("OPN_KEY")), "", _dtPresc.Rows(i)("OPN_KEY")))
                Else
                    li = li & " data-visitno=''"
                    li = li & " data-visitdate=''"
                    li = li & " data-opnkey=''"
                End If


                ' Patient, doctor and serial values go through DataAttribute, which encodes them
                ' for use inside a quoted HTML attribute.
                li = li & DataAttribute("ptno", IIf(IsDBNull(_dtPresc.Rows(i)("PT_NO")), "", _dtPresc.Rows(i)("PT_NO")))

                li = li & DataAttribute("DoCode", IIf(IsDBNull(_dtPresc.Rows(i)("DO_CODE")), "", _dtPresc.Rows(i)("DO_CODE")))
                li = li & DataAttribute("dpslno", IIf(IsDBNull(_dtPresc.Rows(i)("DP_SLNO")), "", _dtPresc.Rows(i)("DP_SLNO")))

                If i = 0 Then
                    liString = liString & " <li class='IPMenuActive' " & li & ">"
                Else
                    liString = liString & " <li " & li & ">"
                End If

                ' A non-null request date is formatted as dd/MM/yyyy. A null date, or one that
                ' formats to an empty string, is shown as "Direct Visit".
                If (IsDBNull(_dtPresc.Rows(i)("DPD_REQDATE")) = False) Then
                    DateString = objGen.GetDateString(_dtPresc.Rows(i)("DPD_REQDATE"), "dd/MM/yyyy")
                Else
                    DateString = ""
                End If

                If DateString = "" Then
                    DateString = "Direct Visit"
                End If

                liString = liString & "<span class='DClass'>" & HttpUtility.HtmlEncode(DateString) & "</span> "

                ' The doctor name is HTML-encoded before it is inserted, and a null name shows as
                ' just "-Dr.".
                liString = liString & "<span class='DDClass'>-Dr." & HttpUtility.HtmlEncode(CStr(IIf(IsDBNull(_dtPresc.Rows(i)("DOC_NAME")), "", _dtPresc.Rows(i)("DOC_NAME")))) & "</span>"
                liString = liString & "</li>"
            Next

            divString = divString & liString & "</ul>"

            ' Each call replaces the whole content of PrescDateDiv, so repeated loads do not stack
            ' up entries.
            PrescDateDiv.InnerHtml = divString
        Catch ex As Exception
            objGen.RunScript(Me, "ShowError('Error','Error Occured !.');", True)
            objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' This returns a leading space, the data- prefix and the attribute-encoded value in double
    ''' quotes. For example, name "dpslno" with value 12 gives ` data-dpslno="12"`.
    ''' </summary>
    Private Shared Function DataAttribute(ByVal name As String, ByVal value As Object) As String
        Return " data-" & name & "=""" & HttpUtility.HtmlAttributeEncode(CStr(value)) & """"
    End Function
    ''' <summary>
    ''' Only the first row is read, and the page switches to Edit mode. Each column is copied to its
    ''' field, with null giving an empty field or an unticked box. A flag ticks its checkbox only
    ''' when it equals "Y". Any exception is logged and shown as an error, leaving the fields filled
    ''' so far.
    ''' </summary>
    Public Sub FillControls(ByVal _dtPrevPresc As DataTable)
        Try
            Dim objGen As New GenFunction
            Dim dtRow As DataRow = _dtPrevPresc.Rows(0)

            Pagemode = "Edit"
            ' The row's serial, or 0 when null, is stored in hidDpslno. FillDialysisDTO sends it
            ' back as DPslno, so the next save targets this prescription.
            hidDpslno.Value = IIf(Not IsDBNull(dtRow("DP_SLNO")), dtRow("DP_SLNO"), 0)


            If Not IsDBNull(dtRow("DPD_STARTDATE")) Then
                txt_StartDate.Value = objGen.GetDateString(dtRow("DPD_STARTDATE"), "dd/MM/yyyy")


            Else
                txt_StartDate.Value = String.Empty
            End If

            txt_frequency.Value = IIf(Not IsDBNull(dtRow("DFC_DESC")), dtRow("DFC_DESC"), "")
            hidDialFrequency.Value = IIf(Not IsDBNull(dtRow("DF_CODE")), dtRow("DF_CODE"), "")
            txt_dryweight.Value = IIf(Not IsDBNull(dtRow("DPN_DRYWEIGHT")), dtRow("DPN_DRYWEIGHT"), "")
            txt_dialysateType.Value = IIf(Not IsDBNull(dtRow("DTC_DESC")), dtRow("DTC_DESC"), "")

            hidDialysateType.Value = IIf(Not IsDBNull(dtRow("DT_CODE")), dtRow("DT_CODE"), "")
            txt_duration.Value = IIf(Not IsDBNull(dtRow("DPN_DURATION")), dtRow("DPN_DURATION"), "")
            If Not IsDBNull(dtRow("PRC_HEPARENMODEL")) AndAlso dtRow("PRC_HEPARENMODEL") = "Y" Then
                chkHeparinYes.Checked = True
            Else
                chkHeparinYes.Checked = False
            End If


            txt_AntiCoag.Value = IIf(Not IsDBNull(dtRow("ACC_DESC")), dtRow("ACC_DESC"), "")

            hidAnticoagulant.Value = IIf(Not IsDBNull(dtRow("AC_CODE")), dtRow("AC_CODE"), "")

            hidAntiCoagType.Value = IIf(Not IsDBNull(dtRow("AC_TYCODE")), dtRow("AC_TYCODE"), "")
            txt_AntiCoagType.Value = IIf(Not IsDBNull(dtRow("ACC_TYPE")), dtRow("ACC_TYPE"), "")
            ' The anticoagulant type field is enabled only when an anticoagulant is present in the
            ' loaded row.
            If txt_AntiCoag.Value <> "" Then
                txt_AntiCoagType.Disabled = False
            End If
            ' Dosage, infusion, pump speed and dialysate flow are shown only when greater than
            ' zero. For example, a stored 0 or null shows a blank field, and 2.5 shows "2.5".
            txt_Dosage.Value = IIf(((Not IsDBNull(dtRow("PRN_DOSAGE")) = True) AndAlso (dtRow("PRN_DOSAGE") > 0)), dtRow("PRN_DOSAGE"), "")
            txt_Infusion.Value = IIf(((Not IsDBNull(dtRow("PRN_INFUICION")) = True) AndAlso (dtRow("PRN_INFUICION") > 0)), dtRow("PRN_INFUICION"), "")
            txt_bloodflowrate.Value = IIf(((Not IsDBNull(dtRow("PRN_PUMPSPEED")) = True) AndAlso (dtRow("PRN_PUMPSPEED") > 0)), dtRow("PRN_PUMPSPEED"), "")
            txt_dialysateflowrate.Value = IIf(((Not IsDBNull(dtRow("PRN_DIALYSATE")) = True) AndAlso (dtRow("PRN_DIALYSATE") > 0)), dtRow("PRN_DIALYSATE"), "")
            If Not IsDBNull(dtRow("DPC_HBV")) AndAlso dtRow("DPC_HBV") = "Y" Then
                chkHBV.Checked = True
            Else
                chkHBV.Checked = False
            End If

            If Not IsDBNull(dtRow("DPC_HCV")) AndAlso dtRow("DPC_HCV") = "Y" Then
                chkHCV.Checked = True
            Else
                chkHCV.Checked = False
            End If
            If Not IsDBNull(dtRow("DPC_HIV")) AndAlso dtRow("DPC_HIV") = "Y" Then
                chkHIV.Checked = True
            Else
                chkHIV.Checked = False
            End If
            If Not IsDBNull(dtRow("DPC_HBSAB")) AndAlso dtRow("DPC_HBSAB") = "Y" Then
                chkHBsAb.Checked = True
            Else
                chkHBsAb.Checked = False
            End If



            ' The status dropdown is set only for N, A or C. Any other value, or null, leaves its
            ' current selection.
            If Not IsDBNull(dtRow("DVC_PATIENTSTATUS")) Then
                Select Case dtRow("DVC_PATIENTSTATUS")
                    Case "N"
                        ddlPatStatus.SelectedValue = "N"
                    Case "A"
                        ddlPatStatus.SelectedValue = "A"
                    Case "C"
                        ddlPatStatus.SelectedValue = "C"
                End Select
            End If

            txtRemarks.Value = IIf(Not IsDBNull(dtRow("PRC_REMARK")), dtRow("PRC_REMARK"), "")

            ' Each test date is formatted as dd/MM/yyyy only when it is non-null and not blank
            ' after trimming; otherwise the field is emptied. The same pattern repeats for the
            ' HCV, HIV and HBsAb dates.
            If Not IsDBNull(dtRow("DPD_HBV_DATE")) Then
                If dtRow("DPD_HBV_DATE").ToString.Trim.Length > 0 Then
                    txtHbsAgDate.Value = objGen.GetDateString(dtRow("DPD_HBV_DATE"), "dd/MM/yyyy")

                Else
                    txtHbsAgDate.Value = ""
                End If
            Else
                txtHbsAgDate.Value = ""
            End If

            If Not IsDBNull(dtRow("DPD_HCV_DATE")) Then
                If dtRow("DPD_HCV_DATE").ToString.Trim.Length > 0 Then
                    txthcvDate.Value = objGen.GetDateString(dtRow("DPD_HCV_DATE"), "dd/MM/yyyy")

                Else
                    txthcvDate.Value = ""
                End If
            Else
                txthcvDate.Value = ""
            End If
            If Not IsDBNull(dtRow("DPD_HIV_DATE")) Then
                If dtRow("DPD_HIV_DATE").ToString.Trim.Length > 0 Then
                    txtHivDate.Value = objGen.GetDateString(dtRow("DPD_HIV_DATE"), "dd/MM/yyyy")

                Else
                    txtHivDate.Value = ""
                End If
            Else
                txtHivDate.Value = ""
            End If
            If Not IsDBNull(dtRow("DPD_HBSAB_DATE")) Then
                If dtRow("DPD_HBSAB_DATE").ToString.Trim.Length > 0 Then
                    txtHbsAbDate.Value = objGen.GetDateString(dtRow("DPD_HBSAB_DATE"), "dd/MM/yyyy")

                Else
                    txtHbsAbDate.Value = ""
                End If
            Else
                txtHbsAbDate.Value = ""
            End If


            ' In NS mode the doctor fields are not touched by the loaded row. Elsewhere a null
            ' doctor name clears both the name and the hidden code.
            If (Request("Cmodule") <> "NS") Then
                If Not IsDBNull(dtRow("DOC_NAME")) Then
                    txtDoctor.Value = dtRow("DOC_NAME")
                    hidDocCode.Value = dtRow("DO_CODE")
                Else
                    txtDoctor.Value = ""
                    hidDocCode.Value = ""
                End If
            End If

            ' The row's DTC_CODE is matched against the full list from GetDialysisTypes to get the
            ' description. The code is quoted inside the Select filter. A code with no match
            ' leaves the text empty while the hidden code is still set below, so the next save
            ' stops at the dialysis type check.
            Dim ObjdialysisType As New DialysisBLL
            Dim dt As DataTable = ObjdialysisType.GetDialysisTypes("")
            Dim dr As DataRow()
            If Not IsDBNull(dtRow("DTC_CODE")) Then
                dr = dt.Select("[DTC_CODE]='" & dtRow("DTC_CODE").ToString & "'")
                If Not IsNothing(dr) Then
                    If dr.Count > 0 Then
                        txt_dialysisType.Value = dr(0)("DTC_DESCRIPTION").ToString
                    Else
                        txt_dialysisType.Value = ""
                    End If
                End If

            Else
                txt_dialysisType.Value = ""
            End If
            ' The hidden dialysis type code is set whether or not a match was found. A null
            ' DTC_CODE becomes an empty string through ToString.
            hidDialysisType.Value = dtRow("DTC_CODE").ToString


        Catch ex As Exception
            objDbFun.RunScript(Me, "ShowError('Error','Error Occured !.');", True)
            objDbFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' The page returns to Add mode: every form field, hidden code and comorbidity tick is cleared,
    ''' and InitialiseDate is scheduled on the client. The patient status dropdown, chkIsContagious
    ''' and the enabled state of the anticoagulant type field are not reset here.
    ''' </summary>
    Public Sub ClearControls()

        Dim objGen As New GenFunction
        Pagemode = "Add"

        txt_StartDate.Value = String.Empty
        objGen.RunScript(Me, "InitialiseDate();", True)

        txt_frequency.Value = String.Empty
        hidDialFrequency.Value = String.Empty
        txt_dryweight.Value = String.Empty
        txt_dialysateType.Value = String.Empty
        hidDialysateType.Value = String.Empty
        txt_duration.Value = String.Empty
        chkHeparinYes.Checked = False
        txt_AntiCoag.Value = String.Empty
        hidAnticoagulant.Value = String.Empty
        hidAntiCoagType.Value = String.Empty
        txt_AntiCoagType.Value = String.Empty
        txt_Dosage.Value = String.Empty
        txt_Infusion.Value = String.Empty
        txt_bloodflowrate.Value = String.Empty
        txt_dialysateflowrate.Value = String.Empty
        chkHBV.Checked = False
        chkHCV.Checked = False
        chkHIV.Checked = False
        chkHBsAb.Checked = False

        txtRemarks.Value = String.Empty
        txtHbsAbDate.Value = String.Empty
        txtHbsAgDate.Value = String.Empty
        txthcvDate.Value = String.Empty
        txtHivDate.Value = String.Empty
        txtDoctor.Value = String.Empty
        hidDocCode.Value = String.Empty
        For Each item As ListItem In chkcommorbidities.Items
            item.Selected = False
        Next
        txt_dialysisType.Value = String.Empty
        txtDoctor.Focus()


    End Sub

    ''' <summary>
    ''' The form values are copied into objDialysisdto, and _opConsulDto is rebuilt from the query
    ''' string. This must run just before the save. The Catch logs and shows an error, then rethrows
    ''' so the caller skips the save.
    ''' </summary>
    Public Sub FillDialysisDTO()
        Dim objGen As New GenFunction
        Dim objOpBll As New OpConsultBLL
        Try
            ' The doctor code is taken from the same source that the validation in
            ' btSave_ServerClick uses for each module.
            If Request("Cmodule") = "NS" Or Request("Cmodule") = "WI" Then
                objDialysisdto.DocCode = Request("DoCode")
            Else
                objDialysisdto.DocCode = hidDocCode.Value.Trim
            End If
            objDialysisdto.PatientNo = Request("Pt_No")
            ' Val reads the leading number and returns 0 for an empty string. For example, "15"
            ' gives 15 and "" gives 0, so a new prescription is sent with DPslno 0.
            objDialysisdto.DPslno = Val(hidDpslno.Value.Trim)
            ' The consultation is looked up again with the visit number, the patient and the
            ' chosen doctor. When none is found, OPNKey becomes 0 and a new DTO is created, so the
            ' assignments below have an object to set.
            _opConsulDto = objOpBll.GetOpConsultation(Request("visitno"), objDialysisdto.PatientNo, objDialysisdto.DocCode, "N")

            If (IsNothing(_opConsulDto) = False) Then
                objDialysisdto.OPNKey = _opConsulDto.OpnKey
            Else
                objDialysisdto.OPNKey = 0
                _opConsulDto = New OpConsultDto
            End If
            If Request("Cmodule") = "NS" Or Request("Cmodule") = "WI" Then
                _opConsulDto.DoctorCode = Request("DoCode")
            Else
                _opConsulDto.DoctorCode = hidDocCode.Value.Trim
            End If

            _opConsulDto.VisitSlNo = Request("visitno")
            _opConsulDto.PatientNo = Request("Pt_No")
            ' The visit date in the query string is parsed as dd/MM/yyyy.
            objGen.ConvertToDate(Request("visitdate"), _opConsulDto.VisitDate, "dd/MM/yyyy")


            ' Session("HoCode") must be set. If it is missing, ToString throws, and through the
            ' rethrow the save is abandoned. Session("UserCode") below follows the same rule.
            objDialysisdto.MultiHospitalCode = Session("HoCode").ToString.Trim

            If txt_StartDate.Value <> "" Then
                objGen.ConvertToDate(txt_StartDate.Value, objDialysisdto.StartDate, "dd/MM/yyyy")
            End If


            objDialysisdto.EditDate = DateTime.Now

            ' Each test checkbox is stored as "Y" or "N", which is the same convention
            ' FillControls reads back.
            If chkHBV.Checked = True Then
                objDialysisdto.HepatitisB = "Y"
            Else
                objDialysisdto.HepatitisB = "N"
            End If

            If chkHCV.Checked = True Then
                objDialysisdto.HepatitisC = "Y"
            Else
                objDialysisdto.HepatitisC = "N"
            End If

            If chkHIV.Checked = True Then
                objDialysisdto.HIV = "Y"
            Else
                objDialysisdto.HIV = "N"
            End If

            If chkHBsAb.Checked = True Then
                objDialysisdto.HBsAb = "Y"
            Else
                objDialysisdto.HBsAb = "N"
            End If

            ' The patient status is taken from the dropdown's current selection, which
            ' FillControls sets only for N, A or C.
            objDialysisdto.PatientStatus = ddlPatStatus.SelectedItem.Value

            ' Optional fields are copied only when their visible text is non-empty, and coded
            ' fields store the hidden code rather than the text. Dosage is set to 0 when blank,
            ' which FillControls then displays as blank.
            If txt_dryweight.Value <> "" Then
                objDialysisdto.DryWeight = txt_dryweight.Value
            End If

            If txt_frequency.Value <> "" Then
                objDialysisdto.DialFrequency = hidDialFrequency.Value
            End If
            If txt_duration.Value <> "" Then
                objDialysisdto.DialDuration = txt_duration.Value
            End If
            If chkHeparinYes.Checked = True Then
                objDialysisdto.HeparenModel = "Y"
            Else
                objDialysisdto.HeparenModel = "N"
            End If
            If txt_AntiCoag.Value <> "" Then
                objDialysisdto.AntiCoag = hidAnticoagulant.Value
            End If
            If txt_AntiCoagType.Value <> "" Then
                objDialysisdto.AntiCoagType = hidAntiCoagType.Value
            End If

            If txt_Dosage.Value <> "" Then
                objDialysisdto.Dosage = txt_Dosage.Value
            Else
                objDialysisdto.Dosage = 0
            End If

            If txt_Infusion.Value <> "" Then
                objDialysisdto.Infuicion = txt_Infusion.Value
            End If

            If txt_dialysisType.Value <> "" Then
                objDialysisdto.DialysisType = hidDialysisType.Value
            End If

            If txt_dialysateType.Value <> "" Then
                objDialysisdto.DialysateType = hidDialysateType.Value
            End If

            ' Single quotes are removed from the remarks. For example, "pt's note" is stored as
            ' "pts note".
            If txtRemarks.InnerText <> "" Then
                objDialysisdto.Remarks = txtRemarks.InnerText.Replace("'", "")
            End If

            If txt_dialysateflowrate.Value <> "" Then
                objDialysisdto.DialysateFlow = txt_dialysateflowrate.Value
            End If
            If txt_bloodflowrate.Value <> "" Then
                objDialysisdto.PumpSpeed = txt_bloodflowrate.Value
            End If
            ' chkIsContagious is set by neither FillControls nor ClearControls, so its value comes
            ' only from the posted form.
            If chkIsContagious.Checked = True Then
                objDialysisdto.IsContagious = "Y"
            Else
                objDialysisdto.IsContagious = "N"
            End If

            Dim HepBD As Date
            Dim HepCD As Date
            Dim HivDate As Date
            Dim HbsAbD As Date
            ' A filled test date is parsed as dd/MM/yyyy. An empty one is stored as a fixed
            ' 01/01/1990 instead of being left unset. If converting that fixed date throws, the
            ' method returns without filling the fields after it. The HCV, HIV and HBsAb dates
            ' follow the same pattern.
            If (txtHbsAgDate.Value <> "") Then
                objGen.ConvertToDate(txtHbsAgDate.Value, HepBD, "dd/MM/yyyy")
                objDialysisdto.HepBDate = HepBD
            Else
                Dim xDate As Date
                Try
                    objGen.ConvertToDate("01/01/1990", xDate, "dd/MM/yyyy")
                    objDialysisdto.HepBDate = xDate
                Catch
                    Exit Sub
                End Try

            End If
            If (txthcvDate.Value <> "") Then
                objGen.ConvertToDate(txthcvDate.Value, HepCD, "dd/MM/yyyy")
                objDialysisdto.HepCDate = HepCD
            Else
                Dim xDate As Date

                Try
                    objGen.ConvertToDate("01/01/1990", xDate, "dd/MM/yyyy")
                    objDialysisdto.HepCDate = xDate
                Catch
                    Exit Sub
                End Try
            End If
            If (txtHivDate.Value <> "") Then
                objGen.ConvertToDate(txtHivDate.Value, HivDate, "dd/MM/yyyy")
                objDialysisdto.HivDate = HivDate
            Else
                Dim xDate As Date

                Try
                    objGen.ConvertToDate("01/01/1990", xDate, "dd/MM/yyyy")
                    objDialysisdto.HivDate = xDate
                Catch
                    Exit Sub
                End Try
            End If
            If (txtHbsAbDate.Value <> "") Then
                objGen.ConvertToDate(txtHbsAbDate.Value, HbsAbD, "dd/MM/yyyy")
                objDialysisdto.HbsAbDate = HbsAbD
            Else
                Dim xDate As Date

                Try
                    objGen.ConvertToDate("01/01/1990", xDate, "dd/MM/yyyy")
                    objDialysisdto.HbsAbDate = xDate
                Catch
                    Exit Sub
                End Try
            End If

            ' One entry is built for every checkbox item, marked "Y" if ticked and "N" if not, so
            ' the full list is sent rather than only the ticked ones. For example, 5 items with 2
            ' ticked give 5 entries, 2 of them "Y". A missing Pt_No throws on Trim.
            Dim ComList As List(Of PatientCommorbidities) = New List(Of PatientCommorbidities)
            For Each item As ListItem In chkcommorbidities.Items
                Dim itemdto As PatientCommorbidities = New PatientCommorbidities
                itemdto.CommorbidityCode = item.Value
                itemdto.PatientNo = Request("Pt_No").Trim.ToString
                If (item.Selected = True) Then
                    itemdto.CommStat = "Y"
                Else
                    itemdto.CommStat = "N"
                End If
                itemdto.UserCode = Session("UserCode").ToString
                ComList.Add(itemdto)
            Next
            objDialysisdto.LstCommorbidities = ComList
            objDialysisdto.UserCode = Session("UserCode").ToString
            objDialysisdto.VisitSlNo = Request("visitno")

            ' ReqDate, like EditDate above, is the server time when the DTO is filled.
            objDialysisdto.ReqDate = DateTime.Now


        Catch ex As Exception
            objDbFun.RunScript(Me, "ShowError('Error','Error Occured ');", True)
            objDbFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Throw rethrows the same exception with its stack trace, so btSave_ServerClick's
            ' Catch handles it and the save is not called.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' The form is cleared and put in Add mode for a new request, and the previous-requests list is
    ''' rebuilt for the patient. Unlike LoadPreviousPrescriptions, an empty result leaves lblPresc
    ''' and the popup as they were.
    ''' </summary>
    Protected Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ClearControls()
        Dim _dtPresc As DataTable
        Dim DialysisBLL As New DialysisBLL
        _dtPresc = DialysisBLL.GetPrescriptions(0, Request("Pt_No"), 0)
        If ((_dtPresc Is Nothing) = False _
        AndAlso _dtPresc.Rows.Count > 0) Then
            LoadPrescDiv(_dtPresc)
        End If
        txtDoctor.Focus()
    End Sub

    ''' <summary>
    ''' Codes M, F and T map to their names. O, and any other code, maps to "Other".
    ''' </summary>
    Private Function GetGender(ByVal GenderCode As String) As String
        Dim Gender As String
        Select Case GenderCode
            Case "M"
                Gender = "Male"
            Case "F"
                Gender = "Female"
            Case "T"
                Gender = "Transgender"
            Case "O"
                Gender = "Other"
            Case Else
                Gender = "Other"
        End Select
        Return Gender
    End Function
End Class
