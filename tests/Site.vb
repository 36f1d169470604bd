Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql

' The site as the start command serves it, a signed-in browser on it, and its database.
Public Class Site

    Public Shared ReadOnly BaseUrl As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080")
    Public Const PagePath As String = "/Dialysis/DialysisRequestIndependent.aspx"
    ''' <summary>
    ''' Four directories up from the test output directory, which the log path below is built from.
    ''' </summary>
    Public Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(TestContext.CurrentContext.TestDirectory, "../../../.."))
    Public Shared ReadOnly LogFile As String = Path.Combine(Root, "src/App_Data/app.log")

    ''' <summary>
    ''' The handler's cookie container keeps the cookies the site sets at sign-in, so every later
    ''' Get and Post through this client is sent as the signed-in user.
    ''' </summary>
    Public ReadOnly Client As HttpClient

    Public Sub New(Optional ByVal signIn As Boolean = True)
        Client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri(BaseUrl)}
        If signIn Then
            ' Signing in goes through Post, so a sign-in that does not end in status 200 fails the
            ' test at construction.
            Post("/SignIn.aspx", New Dictionary(Of String, String) From {{"UserCode", "U01"}, {"HoCode", "H1"}})
        End If
    End Sub

    Public Function [Get](ByVal url As String) As String
        ' Blocks on the task; the handler follows redirects by default, so the asserted status is
        ' that of the final response.
        Dim response As HttpResponseMessage = Client.GetAsync(url).Result
        Assert.That(CInt(response.StatusCode), Iz.EqualTo(200), url)
        Return response.Content.ReadAsStringAsync.Result
    End Function

    Public Function Open(ByVal query As String) As String
        ' The query is appended as given, so the caller must pass it already URL-encoded.
        Return [Get](PagePath & "?" & query)
    End Function

    Public Function Post(ByVal url As String, ByVal fields As Dictionary(Of String, String)) As String
        Dim response As HttpResponseMessage = Client.PostAsync(url, New FormUrlEncodedContent(fields)).Result
        Assert.That(CInt(response.StatusCode), Iz.EqualTo(200), url)
        Return response.Content.ReadAsStringAsync.Result
    End Function

    ' Posts the page's form back as a browser does: its fields as they are in the html, changed by the given ones.
    Public Function PostBack(ByVal query As String, ByVal html As String, ByVal eventTarget As String, Optional ByVal changes As Dictionary(Of String, String) = Nothing) As String
        Dim fields As Dictionary(Of String, String) = FormFields(html)
        ' ASP.NET WebForms reads this field to know which control raised the postback.
        fields("__EVENTTARGET") = eventTarget
        If Not IsNothing(changes) Then
            For Each change As KeyValuePair(Of String, String) In changes
                ' A change whose value is Nothing drops the field, so {"Box", Nothing} posts the
                ' form as if that input were absent or unchecked.
                If IsNothing(change.Value) Then fields.Remove(change.Key) Else fields(change.Key) = change.Value
            Next
        End If
        Return Post(PagePath & "?" & query, fields)
    End Function

    Public Shared Function FormFields(ByVal html As String) As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(html, "<input [^>]*>")
            Dim type As String = Attr(input.Value, "type")
            Dim name As String = Attr(input.Value, "name")
            ' Unnamed, submit, button and disabled inputs are left out, as a browser leaves them
            ' out of the posted form.
            If name = "" OrElse type = "submit" OrElse type = "button" OrElse input.Value.Contains("disabled=") Then Continue For
            If type = "checkbox" AndAlso Not input.Value.Contains("checked=") Then Continue For
            ' A checked checkbox without a value attribute posts "on", as browsers do.
            fields(name) = If(type = "checkbox" AndAlso Attr(input.Value, "value") = "", "on", WebUtility.HtmlDecode(Attr(input.Value, "value")))
        Next
        For Each area As Match In Regex.Matches(html, "<textarea [^>]*name=""([^""]*)""[^>]*>([^<]*)</textarea>")
            ' Leading line breaks are trimmed because HTML drops a newline right after the
            ' textarea tag; this pattern only matches content without a "<".
            fields(area.Groups(1).Value) = WebUtility.HtmlDecode(area.Groups(2).Value).TrimStart(ControlChars.Cr, ControlChars.Lf)
        Next
        ' Matches only selects whose name is the first attribute; the first option marked selected
        ' wins, else the first option, as a browser posts.
        For Each sel As Match In Regex.Matches(html, "<select name=""([^""]*)""[\s\S]*?</select>")
            Dim selected As Match = Regex.Match(sel.Value, "<option selected=""selected"" value=""([^""]*)""")
            fields(sel.Groups(1).Value) = If(selected.Success, selected, Regex.Match(sel.Value, "<option[^>]* value=""([^""]*)""")).Groups(1).Value
        Next
        Return fields
    End Function

    Public Shared Function Attr(ByVal element As String, ByVal name As String) As String
        ' The attribute must follow whitespace and use double quotes; with no match
        ' Groups(1).Value is "", so a missing attribute reads as empty.
        Return Regex.Match(element, "\s" & name & "=""([^""]*)""").Groups(1).Value
    End Function

    ' The value of the input with that id.
    Public Shared Function Value(ByVal html As String, ByVal id As String) As String
        ' When no input has that id the match is empty and the result is "".
        Return WebUtility.HtmlDecode(Attr(Regex.Match(html, "<input [^>]*id=""" & id & """[^>]*>").Value, "value"))
    End Function

    ' The log's size now: LogSince(it) reads what the site logs after that.
    Public Shared Function LogLength() As Long
        ' A log that does not exist yet counts as length 0.
        Return If(File.Exists(LogFile), New FileInfo(LogFile).Length, 0)
    End Function

    Public Shared Function LogSince(ByVal length As Long) As String
        Using reader As New StreamReader(LogFile)
            ' The length is a byte offset, so only text written after LogLength was taken is read.
            reader.BaseStream.Seek(length, SeekOrigin.Begin)
            Return reader.ReadToEnd
        End Using
    End Function

    Public Shared Function Scalar(ByVal sql As String) As Object
        Using conn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            conn.Open()
            ' The connection string named CAS comes from the test configuration; the connection is
            ' closed when the Using block ends, after the scalar is read.
            Return New NpgsqlCommand(sql, conn).ExecuteScalar
        End Using
    End Function

    ' Removes the requests and the patients' comorbidities that earlier tests saved.
    Public Shared Sub Reset()
        ' Both deletes run as one command on one connection.
        Scalar("DELETE FROM DIALYSIS_PRESC; DELETE FROM PATIENT_COMMORBIDITY")
    End Sub

End Class
