Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Public Class MarkupTests

    ' Every piece of the page's string resource, at the offsets the page class reads, stands in the page's html.
    <Test> Public Sub PageHoldsEveryPieceOfTheStringResourceAroundItsControls()
        ' Read with one character per byte, so Substring can use the offsets from the page class
        ' as they are.
        Dim resource As String = File.ReadAllText(Path.Combine(Site.Root, "src/ASP/DialysisRequestIndependent.aspx.html"), Encoding.ASCII)
        Dim pageClass As String = File.ReadAllText(Path.Combine(Site.Root, "src/ASP/DialysisRequestIndependent.aspx.designer.vb"))
        ' The offsets below hold only for a resource of exactly this length.
        Assert.That(resource.Length, Iz.EqualTo(47940))
        Site.Reset()
        Dim html As String = New Site().Open("Pt_No=P0002&OPIP=OP&visitno=1&visitdate=15/12/2026&DoCode=D002&Module=DD")
        ' Each match captures an offset and a length from one call in the page class.
        Dim pieces As MatchCollection = Regex.Matches(pageClass, "(?:CreateResourceBasedLiteralControl|WriteUTF8ResourceString)\((?:__w, )?(\d+), (\d+)")
        Assert.That(pieces.Count, Iz.EqualTo(39))
        For Each piece As Match In pieces
            ' The match text serves as the failure message, naming the missing piece.
            Assert.That(html, Does.Contain(resource.Substring(CInt(piece.Groups(1).Value), CInt(piece.Groups(2).Value))), piece.Value)
        Next
        Assert.That(html, Does.Contain("<label for=""txt_dryweight"">Dry Weight</label>"))
    End Sub

End Class
