Imports System.Globalization
Imports System.Threading
Imports BrileRio

Public Class RegsettingsTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for each test, so qq and the constructor run once per test.
    ''' </summary>
    Private ReadOnly qq As New Regsettings
    ''' <summary>
    ''' Field initializers run before the constructor body, so this holds the server name from
    ''' before it is cleared, and Dispose puts it back.
    ''' </summary>
    Private ReadOnly savedServer As String = DbConn.DbServername

    Public Sub Dispose() Implements IDisposable.Dispose
        DbConn.DbServername = savedServer
    End Sub

    Public Sub New()
        ' Formatting depends on the culture, so every test runs in nl-NL (decimal ",", group ".").
        Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
        ' No server: the settings that other tests read from the database (kept in shared fields) are cleared.
        DbConn.DbServername = ""
        ' Every private shared String field of Regsettings is emptied through reflection, so
        ' values cached by earlier tests do not carry over. Init then runs against the culture set
        ' above.
        For Each f In GetType(Regsettings).GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
            If f.FieldType Is GetType(String) Then f.SetValue(Nothing, "")
        Next
        qq.Init()
    End Sub

    <Fact>
    Public Sub DateToDtAndBack()
        ' Dates are yyyymmdd integers and times are hhmmss integers: 14 December 2026 is 20261214
        ' and 10:30:00 is 103000.
        Assert.Equal(20261214, qq.DateToDt(New Date(2026, 12, 14)))
        Dim d As Date = CDate(qq.DtToDate(20261214, 103000))
        Assert.Equal(New Date(2026, 12, 14, 10, 30, 0), d)
        Assert.Equal(0, qq.DateToDt(qq.DtToDate(0)))                 ' empty dt is 1900-01-01, back to 0
        Assert.Equal(New Date(2026, 7, 5, 9, 0, 0), qq.DtToDate(20260705))   ' no time: 09:00
        Assert.Equal("05-07-2026", qq.DtToString(20260705))
        Assert.Equal("", qq.DtToString(0))                          ' empty dt shows nothing
    End Sub

    <Fact>
    Public Sub DtArithmeticAndValidity()
        Assert.Equal(20270101, qq.DtPlusDays(20261231, 1))
        ' 31 January plus one month lands on 28 February, because 2026 has no 29 February. 2024
        ' has one, so its last February day is 29.
        Assert.Equal(20260228, qq.DtPlusMonths(20260131, 1))
        Assert.Equal(20240229, qq.DtLastDayOfMonth(20240215))
        Assert.Equal(20240201, qq.DtFirstDayOfMonth(20240215))
        Assert.Equal(31, qq.DtDiff(20260101, 20260201))
        Assert.True(qq.DtIsValid(20240229))
        Assert.False(qq.DtIsValid(20260230))
        ' A dt of seven digits is refused.
        Assert.False(qq.DtIsValid(2026011))
        Assert.Equal(0, qq.DtPlusDays(0, 5))
    End Sub

    <Fact>
    Public Sub DateStringIsValidRefusesNoDate()
        Assert.True(qq.DateStringIsValid("14-12-2026"))
        Assert.False(qq.DateStringIsValid("13/45/2026"))
    End Sub

    <Fact>
    Public Sub TimesTm()
        Assert.Equal(140509, qq.TimeToTm(New Date(2026, 1, 1, 14, 5, 9)))
        ' Nine hours and thirty minutes give 093000, which as an integer is 93000.
        Assert.Equal(93000, qq.TimeToTm(9, 30))
        Dim t As Date = qq.TmToTime(140509)
        Assert.Equal(New TimeSpan(14, 5, 9), t.TimeOfDay)
        Assert.Equal(143000, qq.TimeStringToTm("14:30"))
        Assert.Equal(143015, qq.TimeStringToTm("14:30:15"))
        Assert.Equal("09:30:00", qq.TmToTimeString(93000))
        Assert.Equal("09:30", qq.TmTo24ClockString(93000))
        ' After Init under en-US, the 24-hour string still gives 20:30 for 203000.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")   ' a 12-hour clock
        qq.Init()
        Assert.Equal("20:30", qq.TmTo24ClockString(203000))
    End Sub

    <Fact>
    Public Sub NumbersFormatAndParse()
        Assert.Equal("1.234,50", qq.NbFormat(1234.5D, 2))
        ' With -1 and False, the value keeps its one decimal and gets no group separator.
        Assert.Equal("1234,5", qq.NbFormat(1234.5D, -1, False))
        Assert.Equal("-1.234,50", qq.CurFormat(-1234.5D, 2))
        Assert.Equal("1.234,56", qq.CurFormat(1234.56D))
        Assert.Equal(1234.56D, qq.CtDec("1.234,56"))
        Assert.Equal(-12, qq.CtInt32("-12 st"))
        ' Letters and group dots are removed, and the decimal comma stays.
        Assert.Equal("1234,56", qq.Numeric("EUR 1.234,56"))
        Assert.Equal("1.234,56", qq.CurFormatToNbFormat("1.234,56"))
        ' 2,345 rounds up to 2,35, whereas banker's rounding would give 2,34.
        Assert.Equal("2,35", qq.DecToCurRounded("2,345"))
        Assert.Equal(2, qq.Decimals("12,34"))
        Assert.Equal(2, qq.Decimals("1,05"))
        Assert.Equal(2, qq.Decimals("-1,25"))
        Assert.Equal("0,05", qq.DecimalPartDec("1,05"))
        Assert.Equal("0,5", qq.DecRoundStr("0,5", 1L))
        Assert.Equal("0,5", qq.DecRoundStr("0,5", -2, ""))
        Assert.Equal("0,00", qq.DecRoundStr("", 2, ""))
        ' 1,3 reads as 1 hour 30 minutes, which is 90 minutes, and the reverse call gives 1,3
        ' again.
        Assert.Equal(90, qq.HoursMinutesToMinutes(1.3D))
        Assert.Equal(1.3D, qq.MinutesToHoursMinutes(90))
        ' The dot is read as the decimal point even under nl-NL.
        Assert.Equal(2.5D, qq.DPStrToDec("2.5"))
    End Sub

    <Fact>
    Public Sub NbFormatPutsBackTheSeparatorsOfTheSettings()
        ' With the database the custom-culture settings are read when first formatting.
        SqlServerFixture.Start()
        Assert.Equal("1.234,5", qq.NbFormat(1234.5D))
    End Sub

    <Fact>
    Public Sub SqlLiterals()
        ' The quote is doubled, and N marks a Unicode literal.
        Assert.Equal("N'O''Brien'", qq.SqlStr("O'Brien"))
        Assert.Equal("N'abc'", qq.SqlStr("N'abc'"))                   ' already a literal
        Assert.Equal("N''", qq.SqlStr(""))
        ' Dates go out as yyyy/MM/dd HH:mm:ss whatever the culture, and the default Date 1-1-1
        ' becomes NULL.
        Assert.Equal("N'2026/12/14 10:30:00'", qq.SqlDate(New Date(2026, 12, 14, 10, 30, 0)))
        Assert.Equal("N'2026/12/14 10:30:00'", qq.SqlDt(20261214, 103000))
        Assert.Equal("NULL", qq.SqlDate(New Date(1, 1, 1)))
        ' Numbers use a decimal point, and SqlCur rounds 1234,567 to two decimals, giving 1234.57.
        Assert.Equal("1234.56", qq.SqlNb(1234.56D))
        Assert.Equal("1234.57", qq.SqlCur("1234,567"))
        Assert.Equal("1", qq.SqlType(True))
        Assert.Equal("N'x'", qq.SqlType("x"))
        Assert.Equal("N'@ the office'", qq.SqlType("@ the office"))   ' only a parameter name stays bare
        Assert.Equal("20261214", qq.SqlDateToDt(New Date(2026, 12, 14)))
    End Sub
End Class
