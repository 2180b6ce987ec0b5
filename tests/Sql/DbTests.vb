Imports System.Web
Imports BrileRio

' BrileRio.Db and Regsettings.GetConfigSettings against the SQL Server replacement. Each test makes its own table.
<Collection("sql")>
Public Class DbTests
    ''' <summary>
    ''' Each test gets one Db, which reaches the in-memory server through the DbServername and
    ''' connection string that the sql collection fixture sets.
    ''' </summary>
    Private ReadOnly db As New Db

    Private Sub MakeTable(name As String)
        ' Every table's identity starts at 1, so its first row always has id 1. Each test names
        ' its own table because all tests share one database.
        db.DbExecute("CREATE TABLE " & name & " (id int IDENTITY(1,1) NOT NULL PRIMARY KEY, tag nvarchar(50) NULL, amount decimal(18,2) NULL, born datetime NULL, active bit NOT NULL DEFAULT 0, qty int NULL)")
    End Sub

    <Fact>
    Public Sub DbInsertReturnsTheNewIdentity()
        MakeTable("tq_insert")
        ' DbInsert returns the identity of the row it added, so the first insert gives 1 and the
        ' next gives 2.
        Assert.Equal(1, db.DbInsert("INSERT INTO tq_insert (tag) VALUES (" & db.QQ.SqlStr("a") & ")"))
        Assert.Equal(2, db.DbInsert("INSERT INTO tq_insert (tag) VALUES (" & db.QQ.SqlStr("b") & ")"))
        ' a table without identity: @@Identity is NULL, so 0
        Assert.Equal(0, db.DbInsert("INSERT INTO web_settings (wsId, wsName, wsConfigName) VALUES (900, 'x', 'x')"))
    End Sub

    <Fact>
    Public Sub DbDataTableReadsTypedRows()
        MakeTable("tq_table")
        ' SqlStr quotes the value so that its apostrophe survives, and the decimal and the date
        ' helpers write literals that must read back as the same values.
        db.DbInsert("INSERT INTO tq_table (tag, amount, born, active, qty) VALUES (" & db.QQ.SqlStr("it's") & ", " & db.DbSQLDecimal(12.5D) & ", " & db.DbSqlDate(New Date(2026, 12, 14, 10, 30, 0)) & ", 1, 7)")
        db.DbInsert("INSERT INTO tq_table (tag) VALUES ('second')")
        Dim t = db.DbDataTable("SELECT TOP 1 * FROM tq_table WITH (NOLOCK) ORDER BY id")
        Assert.Equal(1, t.Rows.Count)
        Dim r = t.Rows(0)
        Assert.Equal(1, r("id"))
        Assert.Equal("it's", r("tag"))
        Assert.Equal(12.5D, CDec(r("amount")))
        Assert.Equal(New Date(2026, 12, 14, 10, 30, 0), r("born"))
        Assert.Equal(True, r("active"))
        Assert.Equal(7, r("qty"))
        ' The lookup by 'SECOND' finds the row stored as 'second', so this comparison ignores
        ' case. That row never set an amount, so it reads as DBNull.
        Assert.True(IsDBNull(db.DbDataTable("SELECT * FROM tq_table WHERE tag = 'SECOND'").Rows(0)("amount")))
    End Sub

    <Fact>
    Public Sub DbDataRowBothForms()
        MakeTable("tq_row")
        ' Two INSERT statements in one batch, with no separator between them, both run.
        db.DbExecute("INSERT INTO tq_row (tag, qty) VALUES ('x', 1) INSERT INTO tq_row (tag, qty) VALUES ('y', 2)")
        Assert.Equal("y", db.DbDataRow("SELECT * FROM tq_row WHERE qty = 2")("tag"))
        ' When no row matches, DbDataRow returns Nothing and does not throw.
        Assert.Null(db.DbDataRow("SELECT * FROM tq_row WHERE qty = 3"))
        ' The three-argument form looks up a table, a column and a value, and here it works with
        ' both a string value and an integer value.
        Assert.Equal(2, db.DbDataRow("tq_row", "tag", "y")("qty"))
        Assert.Equal("x", db.DbDataRow("tq_row", "id", 1)("tag"))
        Assert.Null(db.DbDataRow("tq_row", "tag", "z"))
    End Sub

    <Fact>
    Public Sub DbScalarsReadTheFirstValue()
        MakeTable("tq_scalar")
        db.DbExecute("INSERT INTO tq_scalar (tag, amount, qty) VALUES (N'a', 1.25, 4)")
        db.DbExecute("INSERT INTO tq_scalar (tag, amount, qty) VALUES (N'b', 2.5, NULL)")
        Assert.Equal(4, db.DbInt32("SELECT qty FROM tq_scalar WHERE tag = 'a'"))
        ' A NULL value reads as 0 from DbInt32, and as "" from DbString.
        Assert.Equal(0, db.DbInt32("SELECT qty FROM tq_scalar WHERE tag = 'b'"))
        ' Row 1's tag 'a', then '-', then row 2's tag 'b' gives "a-b".
        Assert.Equal("a-b", db.DbString("SELECT tag + '-' + (SELECT tag FROM tq_scalar WHERE id = 2) FROM tq_scalar WHERE id = 1"))
        Assert.Equal("", db.DbString("SELECT qty FROM tq_scalar WHERE tag = 'b'"))
        ' 1.25 plus 2.5 gives the sum 3.75.
        Assert.Equal(3.75D, db.DbDecimal("SELECT sum(amount) FROM tq_scalar"))
        Assert.Equal(2, db.DbCount("SELECT count(*) FROM tq_scalar"))
    End Sub

    <Fact>
    Public Sub DbExecuteChangesRowsAndRunsProcedures()
        MakeTable("tq_exec")
        db.DbExecute("INSERT INTO tq_exec (tag, qty) VALUES ('p', 1)")
        ' substring('p', 1, 1) plus 'q' gives 'pq', and qty goes from 1 to 2, which is what the
        ' next lookup filters on.
        db.DbExecute("UPDATE tq_exec SET tag = substring(tag, 1, 1) + 'q', qty = qty + 1 WHERE id = 1")
        Assert.Equal("pq", db.DbString("SELECT tag FROM tq_exec WHERE qty = 2"))
        ' With the default @add of 10, the bare call gives 2 + 10 = 12. With @add = 3, the EXEC
        ' form gives 2 + 3 = 5.
        db.DbExecute("CREATE PROCEDURE QTESTqty @tag nvarchar(50), @add int = 10 AS SELECT qty + @add AS total FROM tq_exec WHERE tag = @tag")
        ' a statement starting with Q is run as EXEC
        Assert.Equal(12, db.DbDataTable("QTESTqty 'pq'").Rows(0)("total"))
        Assert.Equal(5, db.DbInt32("EXEC QTESTqty @tag = N'pq', @add = 3"))
    End Sub

    <Fact>
    Public Sub FailingStatementGivesZeroOrMinusOne()
        ' The same failing statement gives -1 when both flags are True and 0 when both are False,
        ' and DbInsert with False, True also gives -1.
        Assert.Equal(-1, db.DbExecute("INSERT INTO tq_missing (tag) VALUES ('x')", True, True))
        Assert.Equal(0, db.DbExecute("INSERT INTO tq_missing (tag) VALUES ('x')", False, False))
        Assert.Equal(-1, db.DbInsert("INSERT INTO tq_missing (tag) VALUES ('x')", False, True))
        ' A failing query gives Nothing from DbDataTable and 0 from DbInt32.
        Assert.Null(db.DbDataTable("SELECT * FROM tq_missing"))
        Assert.Equal(0, db.DbInt32("SELECT id FROM tq_missing"))
    End Sub

    <Fact>
    Public Sub NothingHappensWhileTheServernameIsEmpty()
        MakeTable("tq_guard")
        Dim saved = DbConn.DbServername
        ' With an empty server name, each call returns its empty value instead of running the
        ' statement.
        DbConn.DbServername = ""
        Try
            Assert.Equal(0, db.DbExecute("INSERT INTO tq_guard (tag) VALUES ('x')"))
            Assert.Null(db.DbDataTable("SELECT * FROM web_settings"))
            Assert.Null(db.DbDataRow("SELECT * FROM web_settings"))
            Assert.Equal(0, db.DbInt32("SELECT count(*) FROM web_settings"))
            Assert.Equal("", db.DbString("SELECT wsName FROM web_settings"))
        Finally
            ' Restored in Finally so that the later tests sharing this database still reach the
            ' server.
            DbConn.DbServername = saved
        End Try
        ' A count of 0 shows that the guarded insert never reached the table.
        Assert.Equal(0, db.DbCount("SELECT count(*) FROM tq_guard"))
    End Sub

    <Fact>
    Public Sub GetConfigSettingsReadsTheGlobalAndTheUsersValue()
        Dim qq As New Regsettings
        Assert.Equal("nl-BE|2067", qq.GetConfigSettings("cultureLCID"))
        ' An unknown setting name reads as the string "false", not as Nothing.
        Assert.Equal("false", qq.GetConfigSettings("noSuchSetting"))
        ' inside a web request with a session the user's own rows count, else those of userId 1
        Try
            Assert.Equal("true", SqlServerFixture.InSession(Function() qq.GetConfigSettings("useNormalDotMStyles", 7)))
            Assert.Equal("false", SqlServerFixture.InSession(Function() qq.GetConfigSettings("useNormalDotMStyles", 3)))
            Assert.Equal("nl-BE|2067", SqlServerFixture.InSession(Function() qq.GetConfigSettings("cultureLCID", 7)))
        Finally
            ' Cleared so that later code does not take the session branch with this test's
            ' context.
            HttpContext.Current = Nothing
        End Try
    End Sub

End Class
