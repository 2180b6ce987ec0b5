Imports BraleLio

<Collection("sql")>
Public Class QnucBagTests

    <Fact>
    Public Sub BagFieldsAndRecords()
        Dim bag As String = ""
        ' The field name is trimmed, and an empty value takes the default "none". Each field is
        ' QSEPFLD, then the name, QSEPTAG and the value.
        Qnuc.qBag(bag, " name ", "O'Neil")
        Qnuc.qBag(bag, "city", "", "none")
        Assert.Equal(QSEPFLD & "name" & QSEPTAG & "O'Neil" & QSEPFLD & "city" & QSEPTAG & "none", bag)
        bag = Qnuc.qBagPin(bag, "city", "Gent")
        bag = Qnuc.qBagPin(bag, "zip", "9000")
        Assert.Equal("Gent", Qnuc.qBagPic(bag, "city"))
        Assert.Equal("9000", Qnuc.qBagPic(bag, "zip"))
        ' Lookups match the whole field name, so "cit" does not find "city" and the default comes
        ' back.
        Assert.Equal("?", Qnuc.qBagPic(bag, "cit", "?"))

        Dim list As String = Nothing
        ' Records are joined by QSEPREC and keyed on the named field. The second A record replaces
        ' the first and ends up after B, so A is record number 2, counting from 1.
        Qnuc.qBagRecPut(list, Qnuc.qBagPac("key", "A") & Qnuc.qBagPac("v", "1"), "key")
        Qnuc.qBagRecPut(list, Qnuc.qBagPac("key", "B") & Qnuc.qBagPac("v", "2"), "key")
        Qnuc.qBagRecPut(list, Qnuc.qBagPac("key", "A") & Qnuc.qBagPac("v", "3"), "key")
        Dim records() As String = list.Split(QSEPREC)
        Assert.Equal(2, records.Length)
        Assert.Equal("B", Qnuc.qBagPic(records(0), "key"))
        Assert.Equal("3", Qnuc.qBagPic(records(1), "v"))
        Assert.Equal(2, Qnuc.qBagRecNum(list, "key", "A"))
    End Sub

    <Fact>
    Public Sub BapOfADataRowQuotesTextsAndSkipsNulls()
        Dim table As New DataTable
        table.Columns.Add("per_tag", GetType(String))
        table.Columns.Add("per_id", GetType(Integer))
        table.Columns.Add("per_note", GetType(String))
        table.Rows.Add("O'Neil", 7, DBNull.Value)
        Dim bap As String = Qnuc.qBapRec(table.Rows(0))
        ' qBapRec stores texts SQL-quoted with doubled apostrophes: qBagPic returns them raw and
        ' qBapPic unquotes them. The DBNull column is left out, so its default comes back. For a
        ' one-row table, qBapRecbag gives the same bag.
        Assert.Equal("'O''Neil'", Qnuc.qBagPic(bap, "per_tag"))
        Assert.Equal("O'Neil", Qnuc.qBapPic(bap, "per_tag"))
        Assert.Equal("7", Qnuc.qBapPic(bap, "per_id"))
        Assert.Equal("none", Qnuc.qBapPic(bap, "per_note", "none"))
        Assert.Equal("O'Neil", Qnuc.qMux(bap, "per_tag"))
        Assert.Equal(bap, Qnuc.qBapRecbag(table))
    End Sub

End Class
