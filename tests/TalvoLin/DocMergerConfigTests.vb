Imports System.Threading
Imports TalvoLin

Public Class DocMergerConfigTests

    <Fact>
    Public Sub UnconfiguredConstructorKeepsTheThreadCultureAndSettingsReadAsFalse()
        BrileRio.DbConn.DbServername = ""
        Dim culture = Thread.CurrentThread.CurrentCulture
        Dim separator = culture.NumberFormat.NumberDecimalSeparator

        Dim m As New docMerger

        Assert.Same(culture, Thread.CurrentThread.CurrentCulture)
        Assert.Equal(separator, Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        ' Without a server every lookup fails, and a failed lookup reads as "false".
        Assert.Equal("false", m.GetConfigSettings("useCustomCultureForAmountInput"))
        Assert.Equal("false", m.GetConfigSettings("cultureLCID", 1, True))
    End Sub

End Class
