Imports BrileRio

Public Class RegsettingsTests
    Private ReadOnly qq As New Regsettings

    <Fact>
    Public Sub DateToDtAndBack()
        Assert.Equal(20261214, qq.DateToDt(New Date(2026, 12, 14)))
        Dim d As Date = CDate(qq.DtToDate(20261214, 103000))
        Assert.Equal(New Date(2026, 12, 14, 10, 30, 0), d)
    End Sub
End Class
