Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports System.Web
Imports TalvoLin

''' <summary>
''' The docMerger constructor reads its number format and other settings from the database, and
''' these tests check what it leaves on the thread culture.
''' </summary>
Public Class DocMergerConfigTests

    <Fact>
    Public Sub UnconfiguredConstructorKeepsTheThreadCultureAndSettingsReadAsFalse()
        ' An empty server name makes every database lookup fail, so the constructor finds no
        ' settings.
        BrileRio.DbConn.DbServername = ""
        Dim culture = Thread.CurrentThread.CurrentCulture
        Dim separator = culture.NumberFormat.NumberDecimalSeparator

        Dim m As New docMerger

        ' Assert.Same shows the constructor leaves the very same culture object on the thread.
        Assert.Same(culture, Thread.CurrentThread.CurrentCulture)
        Assert.Equal(separator, Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        ' Without a server every lookup fails, and a failed lookup reads as "false".
        Assert.Equal("false", m.GetConfigSettings("useCustomCultureForAmountInput"))
        Assert.Equal("false", m.GetConfigSettings("cultureLCID", 1, True))
    End Sub

    ''' <summary>Runs make with the SQL replacement, empty shared settings and an invariant thread culture, and restores all three after.</summary>
    Private Shared Function WithDatabase(make As Func(Of Object)) As CultureInfo
        Dim savedServer = BrileRio.DbConn.DbServername, savedCulture = Thread.CurrentThread.CurrentCulture
        Dim clear = Sub()
                        For Each f In {"useCustomCultureForAmountInput", "customCultureDecimalSeparator", "CurrencyGroupSeparator", "NumberDecimalSeparator",
                                       "NumberGroupSeparator", "CurrencySymbol", "cultureLCID", "useNormalDotMStyles", "elbeTroO365Enabled"}
                            ' These cached settings are private Shared fields of docMerger and
                            ' outlive the instance. Setting them to "" keeps one test's values out
                            ' of the next.
                            GetType(docMerger).GetField(f, BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, "")
                        Next
                    End Sub
        ' Start makes sure the server runs and sets DbServername, even though this class is not in
        ' the sql collection.
        SqlServerFixture.Start()
        clear()
        ' Starting from the invariant culture means any comma or EUR seen afterwards came from the
        ' constructor.
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Try
            make()
            ' The culture is captured before Finally puts the saved one back, so the caller sees
            ' what the constructor set.
            Return Thread.CurrentThread.CurrentCulture
        Finally
            HttpContext.Current = Nothing
            Thread.CurrentThread.CurrentCulture = savedCulture
            BrileRio.DbConn.DbServername = savedServer
            clear()
        End Try
    End Function

    <Fact>
    Public Sub ConstructorPutsTheNumberFormatFromTheDatabaseOnTheThreadCulture()
        Dim nf = WithDatabase(Function() New docMerger).NumberFormat
        ' The database values give a comma for decimals, a dot for grouping and EUR as the
        ' currency symbol.
        Assert.Equal({",", ".", ",", ".", "EUR"}, {nf.NumberDecimalSeparator, nf.NumberGroupSeparator, nf.CurrencyDecimalSeparator, nf.CurrencyGroupSeparator, nf.CurrencySymbol})
    End Sub

    <Fact>
    Public Sub InAWebSessionTheGlobalSettingsAreFoundInTheUsersTable()
        ' The session branch loads user 1's own rows, appends the global ones and picks the settings out by wsConfigName.
        Dim nf = WithDatabase(Function() SqlServerFixture.InSession(Function() New docMerger)).NumberFormat
        ' Only the decimal separator and the symbol are checked here, and they match the values
        ' without a session.
        Assert.Equal({",", "EUR"}, {nf.NumberDecimalSeparator, nf.CurrencySymbol})
    End Sub

End Class
