Imports System.Web.Script.Serialization

' The source of the page's pickers.
Public Class LookupTests

    Private Function Lookup(ByVal query As String) As String
        ' Reads the handler's JSON as a list of code/description maps, with each value taken as a
        ' string.
        Dim rows = New JavaScriptSerializer().Deserialize(Of List(Of Dictionary(Of String, String)))(New Site(False).Get("/Dialysis/DialysisLookup.ashx?" & query))
        ' Joins the rows as code=description in the handler's order, e.g. F1=Once a week.
        Return String.Join(",", rows.Select(Function(r) r("code") & "=" & r("description")))
    End Function

    <Test> Public Sub LookupAnswersTheRowsWhoseDescriptionHoldsTheTypedText()
        Assert.That(Lookup("list=doctor&term=nair"), Iz.EqualTo("D002=Lakshmi Nair"))
        ' WEEK matches week because ILIKE ignores case. Rows are sorted by description, so Thrice
        ' comes before Twice.
        Assert.That(Lookup("list=frequency&term=WEEK"), Iz.EqualTo("F1=Once a week,F3=Thrice a week,F2=Twice a week"))
        Assert.That(Lookup("list=dialysistype&term=filtra"), Iz.EqualTo("HDF=Haemodiafiltration,UF=Isolated ultrafiltration"))
        Assert.That(Lookup("list=dialysatetype&term=potass"), Iz.EqualTo("LK=Low potassium bicarbonate"))
        Assert.That(Lookup("list=anticoagulant&term=hep"), Iz.EqualTo("HEP=Heparin,LMWH=Low molecular weight heparin"))
        ' Only LMWH's types are searched, and the letter a may appear anywhere in the name.
        Assert.That(Lookup("list=anticoagtype&ac=LMWH&term=a"), Iz.EqualTo("DALT=Dalteparin,ENOX=Enoxaparin"))
    End Sub

    <Test> Public Sub LookupAnswersAnEmptyListForTextThatMatchesNothing()
        Assert.That(Lookup("list=doctor&term=zzz"), Iz.Empty)
        ' Enoxaparin belongs to LMWH, so searching under HEP gives an empty JSON list.
        Assert.That(Lookup("list=anticoagtype&ac=HEP&term=Enox"), Iz.Empty)
    End Sub

End Class
