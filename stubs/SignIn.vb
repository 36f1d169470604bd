Imports System.Web
Imports System.Web.SessionState

' Stand-in for the hospital's sign-in service, which is not part of this program: it takes a user code and a
' hospital code, keeps them as Session("UserCode") and Session("HoCode"), and returns to the page that sent the
' user here (ReturnUrl). It checks no password.
Public Class SignInStandIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable() As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = If(context.Request("ReturnUrl"), "")
        If context.Request.HttpMethod = "POST" AndAlso context.Request.Form("UserCode") <> "" Then
            context.Session("UserCode") = context.Request.Form("UserCode").Trim
            context.Session("HoCode") = If(context.Request.Form("HoCode"), "").Trim
            context.Response.Redirect(If(returnUrl.StartsWith("/"), returnUrl, "~/Dialysis/DialysisRequestIndependent.aspx"), False)
            Exit Sub
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><h3>Sign in (stand-in)</h3>" & _
            "<form method=""post""><input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(returnUrl) & """ />" & _
            "<p><label>User code <input name=""UserCode"" /></label></p><p><label>Hospital code <input name=""HoCode"" /></label></p>" & _
            "<p><input type=""submit"" value=""Sign in"" /></p></form></body></html>")
    End Sub

End Class
