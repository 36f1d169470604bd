Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.Hosting
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core

    Public Class GenFunction

        ''' <summary>
        ''' Relative to the application root; CheckSession adds the URL-encoded current address as
        ''' ReturnUrl so that sign-in can send the user back.
        ''' </summary>
        Private Const SignInUrl As String = "~/SignIn.aspx"

        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            ' A missing UserCode and one made only of blanks both count as signed out.
            If IsNothing(context.Session("UserCode")) OrElse context.Session("UserCode").ToString.Trim = "" Then
                ' Passing True ends the response here, so no page code after the call runs for a
                ' signed-out user.
                context.Response.Redirect(SignInUrl & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
            End If
        End Sub

        Public Sub RunScript(ByVal page As Page, ByVal script As String, Optional ByVal addScriptTag As Boolean = False)
            If addScriptTag Then
                ' With addScriptTag the script is wrapped to run once jQuery reports the document
                ' ready. The True passed below makes ScriptManager add the script tags in both
                ' cases.
                script = "$(document).ready(function() {   " & script & "});"
            End If
            ' A new Guid as the key means each call registers its own script, even when the same
            ' text is sent twice.
            ScriptManager.RegisterStartupScript(page, page.GetType, Guid.NewGuid.ToString, script, True)
        End Sub

        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal source As String, ByVal userCode As String)
            ' Any failure to map or write the log file is swallowed, so logging does not throw
            ' into the caller.
            Try
                Dim path As String = HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile"))
                ' Writes one line with the time, message, source and user. When there is an
                ' exception, its full text follows on the next line.
                File.AppendAllText(path, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & " " & source & " " & userCode & Environment.NewLine & _
                                   If(ex Is Nothing, "", ex.ToString & Environment.NewLine))
            Catch
            End Try
        End Sub

        Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
            ' With the invariant culture the separators come out as written in the format. For
            ' example, 4 Dec 2026 22:30 with dd/MM/yyyy gives 04/12/2026.
            Return CDate(value).ToString(format, CultureInfo.InvariantCulture)
        End Function

        Public Sub ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String)
            ' Null or empty text leaves value as the caller set it. Text made only of blanks
            ' passes this check and then fails in ParseExact.
            If String.IsNullOrEmpty(text) Then
                Exit Sub
            End If
            ' Throws FormatException unless the trimmed text fits the format exactly. For example,
            ' 12/14/2026 and 14-12-2026 both fail against dd/MM/yyyy.
            value = DateTime.ParseExact(text.Trim, format, CultureInfo.InvariantCulture)
        End Sub

    End Class

End Namespace
