Imports System.Web
Imports BraleLio

<Collection("sql")>
Public Class QnucJobTests

    ''' <summary>
    ''' The job file is written, then qSysExecLex looks for the target's window through user32,
    ''' which only Windows has: under Mono the call stops there.
    ''' </summary>
    <Fact>
    Public Sub JobsGoToTheJobListOnePerTarget()
        ' Lex settings, PathTmp, PathPgm and a web request with app=task are all in place before
        ' any job is queued. The job list is then read from PathTmp.
        LexSet()
        AllGlobal.PathTmp = NewTempDir()
        AllGlobal.PathPgm = AllGlobal.PathTmp
        WebRequest("app=task")
        Try
            ' Each call writes its job before failing on the window lookup, so the file is checked
            ' after all three calls.
            Assert.ThrowsAny(Of TypeLoadException)(Sub() Qnuc.qJob_age_future(42))
            Assert.ThrowsAny(Of TypeLoadException)(Sub() Qnuc.qJob_mux_manage("XDOSSIER", "!refresh", 7, "k1"))
            Assert.ThrowsAny(Of TypeLoadException)(Sub() Qnuc.qJob_mux_manage("XAGENDA", "reload", 9))
        Finally
            HttpContext.Current = Nothing
        End Try
        ' Three calls leave two records, one per target. The "!" before refresh becomes fusion 1
        ' and is dropped from the action, while the plain reload gives fusion 0.
        Dim records() As String = qFile.qFileGet(AllGlobal.PathTmp & "Xjoblist.bag").Split(QSEPREC)
        Assert.Equal(2, records.Length)
        Assert.Equal("XDOSSIER", Qnuc.qBagPic(records(0), "xecnic"))
        Assert.Equal("refresh", Qnuc.qBagPic(records(0), "action"))
        Assert.Equal("1", Qnuc.qBagPic(records(0), "fusion"))
        Assert.Equal("k1", Qnuc.qBagPic(records(0), "schkey"))
        Assert.Equal("XAGENDA", Qnuc.qBagPic(records(0), "sender"))
        Assert.Equal("mux_manage", Qnuc.qBagPic(records(1), "jobnam"))
        Assert.Equal("9", Qnuc.qBagPic(records(1), "ridnum"))
        Assert.Equal("0", Qnuc.qBagPic(records(1), "fusion"))
    End Sub

End Class
