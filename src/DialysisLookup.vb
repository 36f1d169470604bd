Imports System.Web
Imports System.Web.Script.Serialization
Imports Cylaza.Sysatro.CAS.Domain

' The source of the page's pickers: the code/description pairs of a list whose description holds the typed text (term),
' as JSON. The anticoagulant types are those of one anticoagulant (ac).
Public Class Dialysis_DialysisLookup
    Implements IHttpHandler

    Public ReadOnly Property IsReusable() As Boolean Implements IHttpHandler.IsReusable
        Get
            ' The handler keeps no fields; each request creates its own business object.
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim objBll As New DialysisBLL
        ' A missing term arrives as Nothing, and the lookups turn it into an empty filter that
        ' lists every row.
        Dim term As String = context.Request("term")
        Dim dt As DataTable
        Select Case context.Request("list")
            Case "doctor"
                dt = objBll.GetDoctors(term)
            Case "frequency"
                dt = objBll.GetDialysisFrequencies(term)
            Case "dialysistype"
                dt = objBll.GetDialysisTypes(term)
            Case "dialysatetype"
                dt = objBll.GetDialysateTypes(term)
            Case "anticoagulant"
                dt = objBll.GetAnticoagulants(term)
            Case "anticoagtype"
                ' Without ac, the types are filtered on an empty anticoagulant code.
                dt = objBll.GetAntiCoagTypes(context.Request("ac"), term)
            Case Else
                ' An unknown or missing list name gets status 400 and no body.
                context.Response.StatusCode = 400
                Exit Sub
        End Select
        Dim rows As New List(Of Dictionary(Of String, Object))
        For Each dr As DataRow In dt.Rows
            ' Columns are read by position, so each lookup query must select the code first and
            ' the description second.
            rows.Add(New Dictionary(Of String, Object) From {{"code", dr(0)}, {"description", dr(1)}})
        Next
        context.Response.ContentType = "application/json"
        ' The result is a JSON array of objects, e.g. [{"code":"D002","description":"Lakshmi
        ' Nair"}].
        context.Response.Write(New JavaScriptSerializer().Serialize(rows))
    End Sub

End Class
