Imports Cylaza.Sysatro.CAS.Core

Public Class CoreTests

    <Test> Public Sub PageWithoutSignInSendsTheBrowserToSignIn()
        ' As the asserts show, opening this page answers with the sign-in form.
        Dim html As String = New Site(False).Open("Pt_No=P0001&OPIP=OP")
        Assert.That(html, Does.Contain("name=""UserCode"""))
        ' The return address keeps the page path and query, with & HTML-encoded inside the hidden
        ' field.
        Assert.That(html, Does.Contain("value=""/Dialysis/DialysisRequestIndependent.aspx?Pt_No=P0001&amp;OPIP=OP"""))
    End Sub

    <Test> Public Sub ConvertToDateParsesExactlyTheFormatAndKeepsTheDateForEmptyText()
        Dim gen As New GenFunction
        Dim value As Date = #1/2/2020#
        ' Day comes first, so 14/12/2026 is 14 December.
        gen.ConvertToDate("14/12/2026", value, "dd/MM/yyyy")
        Assert.That(value, Iz.EqualTo(#12/14/2026#))
        gen.ConvertToDate("", value, "dd/MM/yyyy")
        ' Nothing and empty text both return early, so value is still 14 December.
        gen.ConvertToDate(Nothing, value, "dd/MM/yyyy")
        Assert.That(value, Iz.EqualTo(#12/14/2026#))
        ' There is no month 14, so this fails.
        Assert.Throws(Of FormatException)(Sub() gen.ConvertToDate("12/14/2026", value, "dd/MM/yyyy"))
        Assert.Throws(Of FormatException)(Sub() gen.ConvertToDate("14-12-2026", value, "dd/MM/yyyy"))
    End Sub

    <Test> Public Sub GetDateStringWritesTheDateInTheFormat()
        ' The format drops the time of day.
        Assert.That(New GenFunction().GetDateString(#12/4/2026 10:30:00 PM#, "dd/MM/yyyy"), Iz.EqualTo("04/12/2026"))
    End Sub

    <Test> Public Sub AnExceptionInAHandlerShowsTheErrorAndIsLogged()
        Dim before As Long = Site.LogLength
        ' abc cannot become a request number, so the page shows a generic error, and the log holds
        ' the method name and the query text.
        Assert.That(New Site().Open("Pt_No=P0001&OPIP=OP&DPSLNO=abc"), Does.Contain("ShowError('Error','Error Occured ');"))
        Assert.That(Site.LogSince(before), Does.Contain("Method : LoadPreviousPrescriptions").And.Contain("DPSLNO=abc"))
    End Sub

End Class
