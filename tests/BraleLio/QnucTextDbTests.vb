Imports BraleLio

<Collection("sql")>
Public Class QnucTextDbTests

    <Fact>
    Public Sub JargonAndSynonymsInTheLanguageAskedElseTheFirms()
        JobsDb.Ready()
        ' A tag unique to this run keeps the inserted jargon rows apart from rows that other tests
        ' insert.
        Dim tag As String = JobsDb.UniqueTag("Xjobs_")
        JobsDb.Exec("INSERT INTO tjargon (jar_language, jar_tag, jar_text) VALUES (2, @p0, @p1), (4, @p0, @p2)", tag, "Erelonen ", "Fees ")
        JobsDb.Exec("INSERT INTO tsynonym (syn_term, syn_key, syn_language, syn_name) VALUES (4, 9701, 2, @p0), (4, 9701, 4, @p1)", "BVBA", "Ltd")
        Dim all As New All
        ' The firm's language is 2. Language 4 has its own row, while language 3 (which has none)
        ' and the call without a language both get the language-2 text.
        Assert.Equal(2, AllGlobal.DcmQid.qid_language)
        Assert.Equal("Fees ", all.qJargon(tag, 4))
        Assert.Equal("Erelonen ", all.qJargon(tag))
        Assert.Equal("Erelonen ", all.qJargon(tag, 3))
        ' An unknown tag comes back as it is, whereas qSyn gives an empty string for the unknown
        ' key 9702.
        Assert.Equal(tag & "X", all.qJargon(tag & "X"))
        Assert.Equal("Ltd", Qnuc.qSyn(all.QSYN_FORM, 9701, 4))
        Assert.Equal("BVBA", Qnuc.qSyn(all.QSYN_FORM, 9701, 3))
        Assert.Equal("BVBA", Qnuc.qSyn(all.QSYN_FORM, 9701))
        Assert.Equal("", Qnuc.qSyn(all.QSYN_FORM, 9702))
    End Sub

End Class
