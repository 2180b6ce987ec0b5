Imports System.Text
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms


''' <summary>
''' Converts between integer dates in yyyymmdd form (the Dt functions), integer times in hhmmss form
''' (the Tm functions), Date values, culture-formatted number and currency text, and SQL literal
''' text. Init reads the date, time, number and currency formats of the current thread's culture
''' into Shared qq fields and sets qqInit. Most accessors call Init on first use, so one snapshot
''' serves every instance for the life of the process. Before taking that snapshot, Init can replace
''' the thread culture's separators and currency symbol with values from web_settings.
''' GetConfigSettings reads those values from the database or from a DataTable cached in the ASP.NET
''' session. Parsing helpers such as Numeric, Decimals and DecimalPart rely on the cached number
''' decimal separator, NbFormat and CurFormat produce culture text, and the Sql functions turn
''' values into literals that use a point separator and N'' quoting.
''' </summary>
Public Class Regsettings
    ''' <summary>
    ''' These bounds sit one year inside the DateTimePicker limits on each side. DbDateMin is the
    ''' failure result of DtToDate and DateStringToDate, the date part used by TmToTime and SqlTime,
    ''' and the bound below which DateIsNullOrEmpty treats a date as empty.
    ''' </summary>
    Public ReadOnly DbDateMax As Date = DateAdd(DateInterval.Year, -1, DateTimePicker.MaximumDateTime)
    Public ReadOnly DbDateMin As Date = DateAdd(DateInterval.Year, 1, DateTimePicker.MinimumDateTime)

    ''' <summary>
    ''' An empty value means the web_settings values have not been loaded yet. Init and the Catch
    ''' branch of NbFormat load all eight fields together, but only while this one is still empty,
    ''' so after a successful load they stay fixed for the process. The flag is later used directly
    ''' in If conditions and is converted with Visual Basic's string-to-Boolean rules.
    ''' </summary>
    Friend Shared useCustomCultureForAmountInput As String = ""
    Friend Shared customCultureDecimalSeparator As String = ""
    ''' <summary>
    ''' The currency and number group separators both come from the customCultureGroupSeparator
    ''' setting, just as both decimal separators come from customCultureDecimalSeparator.
    ''' </summary>
    Friend Shared currencyGroupSeparator As String = ""
    Friend Shared numberDecimalSeparator As String = ""
    Friend Shared numberGroupSeparator As String = ""
    Friend Shared currencySymbol As String = ""
    ''' <summary>
    ''' The CICData pair is never applied to the culture; NbFormat uses it to put other separators
    ''' back into its output.
    ''' </summary>
    Friend Shared customCultureDecimalSeparatorCICData As String = ""
    Friend Shared customCultureGroupSeparatorCICData As String = ""

    ''' <summary>
    ''' Loads the custom culture settings, then copies the current thread culture's date, time,
    ''' number and currency formats into the Shared qq fields and sets qqInit so the accessors skip
    ''' it afterwards. The copy is taken after the culture may have been replaced, so the cached
    ''' separators reflect the custom values when those are active.
    ''' </summary>
    Public Sub Init()
        Try
            ' Without a database server name, the config load and the culture change are skipped.
            ' The snapshot below still runs, so the qq fields then describe the unmodified thread
            ' culture.
            If DbConn.DbServername = "" Then Exit Try

            ' The settings are loaded once per process. After that, GetConfigSettings answers the
            ' four short-circuited names from these fields without a query.
            If useCustomCultureForAmountInput = "" Then
                useCustomCultureForAmountInput = CStr(GetConfigSettings("useCustomCultureForAmountInput"))
                customCultureDecimalSeparator = CStr(GetConfigSettings("customCultureDecimalSeparator"))
                currencyGroupSeparator = CStr(GetConfigSettings("customCultureGroupSeparator"))
                numberDecimalSeparator = CStr(GetConfigSettings("customCultureDecimalSeparator"))
                numberGroupSeparator = CStr(GetConfigSettings("customCultureGroupSeparator"))
                currencySymbol = CStr(GetConfigSettings("customCultureCurrencySymbol"))

                customCultureDecimalSeparatorCICData = CStr(GetConfigSettings("customCultureDecimalSeparatorCICData"))
                customCultureGroupSeparatorCICData = CStr(GetConfigSettings("customCultureGroupSeparatorCICData"))
            End If

            ' The string is converted to Boolean by Visual Basic rules: "true" applies the custom
            ' culture and "false" skips it. A value that cannot be converted, such as an empty
            ' string, raises an exception that the empty Catch absorbs, and the culture stays as
            ' it was.
            If useCustomCultureForAmountInput Then
                Dim curCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
                ' A CultureInfo built fresh from the name is writable, so the separator
                ' assignments below do not fail on a read-only culture object. Only the current
                ' thread's culture changes.
                Thread.CurrentThread.CurrentCulture = New CultureInfo(curCulture.Name)
                Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = customCultureDecimalSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = currencyGroupSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = numberDecimalSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = numberGroupSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencySymbol = currencySymbol
            End If

        Catch ex As Exception
        End Try

        ' This is set even when the Try block failed, so Init is not run again. The qq values keep
        ' whatever the culture of the first thread to run Init held.
        qqInit = True

        qqTimeSeparator = CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator
        qqTimeMasker = CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern
        qqTimeAMSymbol = CultureInfo.CurrentCulture.DateTimeFormat.AMDesignator
        qqTimePMSymbol = CultureInfo.CurrentCulture.DateTimeFormat.PMDesignator

        qqDateSeparator = CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
        qqDateMasker = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        qqDateMaskerLong = CultureInfo.CurrentCulture.DateTimeFormat.LongDatePattern
        ' FirstDayOfWeek numbers Sunday as 0. Adding 1 gives Sunday 1 through Saturday 7, the
        ' numbering of Visual Basic's FirstDayOfWeek constants; for example, Monday (1) becomes 2.
        qqDateFirstDayOfWeek = CInt(CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek) + 1

        qqNbDecimalSeparator = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        qqNbGroupSeparator = CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
        qqNbDecimals = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalDigits

        qqCurSymbol = CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol
        qqCurDecimalSeparator = CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
        qqCurGroupSeparator = CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator
        qqCurDecimals = CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalDigits
        qqCurPositivePattern = CultureInfo.CurrentCulture.NumberFormat.CurrencyPositivePattern
        qqCurNegativePattern = CultureInfo.CurrentCulture.NumberFormat.CurrencyNegativePattern
    End Sub


    ''' <summary>
    ''' Returns a setting's value as text, looking in this order: the cached custom-culture fields,
    ''' then a direct query for userId 1 when there is no HTTP context or no session, otherwise a
    ''' DataTable cached in Session("configSettings"), and finally the user-specific settings of
    ''' userId 1. A setting found nowhere yields an empty string, and an exception in the outer Try
    ''' yields "false".
    ''' </summary>
    Public Function GetConfigSettings(
                                         configName As String,
                                         Optional userId As Integer = 1,
                                         Optional reloadInMemory As Boolean = False) As Object

        Dim configValue As String = ""
        Dim sqlDb As Db

        Dim configSettings As DataTable
        Dim foundRows() As DataRow

        sqlDb = New Db

        Try


            ' The four culture names are answered from the Shared fields once those are non-empty,
            ' so repeated calls from Init and NbFormat do not query again. The two CICData names
            ' are always looked up.
            If configName = "useCustomCultureForAmountInput" And useCustomCultureForAmountInput <> "" Then
                Return useCustomCultureForAmountInput
            End If
            If configName = "customCultureDecimalSeparator" And customCultureDecimalSeparator <> "" Then
                Return customCultureDecimalSeparator
            End If
            If configName = "customCultureGroupSeparator" And currencyGroupSeparator <> "" Then
                Return currencyGroupSeparator
            End If
            If configName = "customCultureCurrencySymbol" And currencySymbol <> "" Then
                Return currencySymbol
            End If

            ' Outside a web request only the general settings of userId 1 are read, matched on
            ' wsName. When no row comes back, Rows(0) raises and the caller receives "false".
            If (System.Web.HttpContext.Current Is Nothing) Then ' Alleen als buiten context voor userid 1
                Try
                    Return sqlDb.DbDataTable("SELECT B.value FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 AND wsName = '" & configName.Replace("'", "''") & "' ORDER BY A.wsOrder ASC").Rows(0).Item(0)
                Catch ex As Exception
                    Return "false"
                End Try
            End If

            ' A request without session state uses the same userId 1 query, because there is no
            ' session to cache the table in.
            If System.Web.HttpContext.Current.Session Is Nothing Then ' Alleen als buiten context voor userid 1
                Try
                    Return sqlDb.DbDataTable("SELECT B.value FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 AND wsName = '" & configName.Replace("'", "''") & "' ORDER BY A.wsOrder ASC").Rows(0).Item(0)
                Catch ex As Exception
                    Return "false"
                End Try
            End If

            configSettings = New DataTable
            ' The table is rebuilt when the session holds none or reloadInMemory is True;
            ' otherwise the cached table is reused, so a changed setting is seen only after a
            ' reload. The selected rows are the user-specific ones for userId plus four fixed wsId
            ' values.
            If System.Web.HttpContext.Current.Session("configSettings") Is Nothing Or reloadInMemory Then
                configSettings = sqlDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE (A.wsUserSpecific = 1 AND B.userId = " & userId & ") OR A.wsId IN (110,113,133,136) ORDER BY A.wsOrder ASC")
                System.Web.HttpContext.Current.Session("configSettings") = configSettings
                ' If the user has no rows of their own and is not user 1, all settings of user 1
                ' replace the table. Otherwise the general (not user-specific) settings of user 1
                ' are appended, so one table answers both kinds of names.
                If configSettings.Rows.Count = 0 And userId > 1 Then
                    configSettings = sqlDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE B.userId = 1 ORDER BY A.wsOrder ASC")
                    System.Web.HttpContext.Current.Session("configSettings") = configSettings
                Else
                    Dim generalSettings As New DataTable
                    generalSettings = sqlDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 ORDER BY A.wsOrder ASC")
                    For Each wsRow As DataRow In generalSettings.Rows
                        ' ImportRow copies each general row into the user's table, and
                        ' AcceptChanges marks the rows unchanged before the table is stored in the
                        ' session.
                        configSettings.ImportRow(wsRow)
                    Next
                    configSettings.AcceptChanges()
                    generalSettings = Nothing
                    System.Web.HttpContext.Current.Session("configSettings") = configSettings
                End If
            Else
                configSettings = CType(System.Web.HttpContext.Current.Session("configSettings"), DataTable)
            End If

            ' A cached table can be empty, for example when it was stored empty earlier. The same
            ' two-step load is repeated here so the lookups below find rows whenever the database
            ' has any.
            If configSettings.Rows.Count = 0 Then
                configSettings = sqlDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE (A.wsUserSpecific = 1 AND B.userId = " & userId & ") OR A.wsId IN (110,113,133,136) ORDER BY A.wsOrder ASC")
                System.Web.HttpContext.Current.Session("configSettings") = configSettings
                If configSettings.Rows.Count = 0 And userId > 1 Then
                    configSettings = sqlDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE B.userId = 1 ORDER BY A.wsOrder ASC")
                    System.Web.HttpContext.Current.Session("configSettings") = configSettings
                Else
                    Dim generalSettings As New DataTable
                    generalSettings = sqlDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 0 AND B.userId = 1 ORDER BY A.wsOrder ASC")
                    For Each wsRow As DataRow In generalSettings.Rows
                        configSettings.ImportRow(wsRow)
                    Next
                    configSettings.AcceptChanges()
                    generalSettings = Nothing
                    System.Web.HttpContext.Current.Session("configSettings") = configSettings
                End If
            End If

            Dim isInMemory As Boolean = False

            ' "DUMMY" in any letter case returns "false" without a lookup, although the table has
            ' already been loaded by this point.
            If configName.ToUpper = "DUMMY" Then
                configValue = "false"
                Return configValue
            End If

            Try

                ' DataTable.Select filters on wsConfigName. Single quotes in the name are doubled
                ' so they cannot end the filter literal. The first row returned wins.
                foundRows = configSettings.Select("wsConfigName = '" & configName.Replace("'", "''") & "'")
                If foundRows.Count > 0 Then
                    configValue = CStr(foundRows(0)("value"))
                    isInMemory = True
                End If
            Catch ex As Exception
            End Try

            ' When the session table has no row for the name, the user-specific settings of userId
            ' 1 are searched, so a user without their own value gets user 1's. If the name is
            ' still missing, the empty string set at the start is returned.
            If Not isInMemory Then
                Dim configSettingsUser1 As New DataTable
                configSettingsUser1 = sqlDb.DbDataTable("SELECT * FROM web_settings A JOIN web_user_settings B WITH (NOLOCK) ON A.wsId = B.wsId WHERE A.wsUserSpecific = 1 AND B.userId = 1 ORDER BY A.wsOrder ASC")

                Try
                    foundRows = configSettingsUser1.Select("wsConfigName = '" & configName.Replace("'", "''") & "'")
                    If foundRows.Count > 0 Then
                        configValue = CStr(foundRows(0)("value"))
                    End If
                Catch ex As Exception
                    configValue = "false"
                End Try
            End If
        Catch ex As Exception
            ' Any failure in the session path collapses to "false", which the Boolean callers read
            ' as off.
            configValue = "false"
        End Try

        Return configValue
    End Function
    ''' <summary>
    ''' Numeric strips the text to digits, the first culture decimal separator and one sign, then
    ''' CInt rounds to the nearest integer. With a comma decimal separator, "1.234,56" becomes
    ''' "1234,56" and then 1235.
    ''' </summary>
    Public Function CtInt32(ByVal Wst As String) As Integer
        Return CInt(Numeric(Wst))                       ' Conversie met behulp van Numeric(Wst).
    End Function

    ''' <summary>
    ''' Uses the same conversion as CtInt32, and the result is also an Integer.
    ''' </summary>
    Public Function CtLong(ByVal Wst As String) As Integer
        Return CInt(Numeric(Wst))                       ' Conversie met behulp van Numeric(Wst).
    End Function

    ''' <summary>
    ''' Nothing gives 0. Other values go through Numeric first, so grouping characters and currency
    ''' symbols are dropped before CDec parses with the current culture; "€ 1.234,50" in a
    ''' comma-decimal culture gives 1234.50.
    ''' </summary>
    Public Function CtDec(ByVal Wvalue As Object) As Decimal
        If Wvalue Is Nothing Then
            Return 0
        End If

        Return CDec(Numeric(Wvalue))                    ' Conversie met behulp van Numeric(Wst).
    End Function

    Public Function CtBooleanToInt(ByVal Wvalue As Boolean) As Integer
        Return CInt(IIf(Wvalue = False, 0, 1))
    End Function
    ''' <summary>
    ''' Only exactly 1 becomes True; 0, 2 and negative values all give False.
    ''' </summary>
    Public Function CtIntToBoolean(ByVal Wvalue As Integer) As Boolean
        'Boolean
        Return CBool(IIf(Wvalue = 1, True, False))
    End Function
    ''' <summary>
    ''' Booleans pass through unchanged, and Integers are True when non-zero. Strings are False only
    ''' for "false" in any letter case, so "", "0" and "no" all count as True. Every other type,
    ''' including Long, Decimal and DBNull, gives False.
    ''' </summary>
    Public Function CtVarToBoolean(ByVal wBoolOrInteger As Object) As Boolean

        If TypeOf (wBoolOrInteger) Is Boolean Then Return CBool(wBoolOrInteger)

        If TypeOf wBoolOrInteger Is Integer Then
            If wBoolOrInteger = 0 Then
                Return False
            Else
                Return True
            End If
        End If

        If TypeOf wBoolOrInteger Is String Then
            If CStr(wBoolOrInteger).ToUpper = "FALSE" Then
                Return False
            Else
                Return True
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Adds one to the truncated value whenever any fraction remains: 4.2 gives 5, while 4.0 stays
    ''' 4.
    ''' </summary>
    Public Function DecRoundHigherUnitDec(ByVal wExpression As Decimal, ByVal wDecimals As Integer) As Decimal
        Dim wExpressionInt As Decimal
        wExpressionInt = wExpression
        wExpressionInt = Math.Truncate(wExpressionInt)

        If wExpression - wExpressionInt <> 0 Then
            Return wExpressionInt + 1
        End If

        Return wExpression
    End Function
    ''' <summary>
    ''' Scales down by ten, rounds up with DecRoundHigherUnitDec and scales back. For example, 42
    ''' becomes 4.2, then 5, then 50; 40 stays 40.
    ''' </summary>
    Public Function DecRoundHigher10UnitDec(ByVal wExpression As Decimal, ByVal wDecimals As Integer) As Decimal
        Dim wExpressionInt As Decimal
        wExpressionInt = wExpression / 10

        wExpressionInt = DecRoundHigherUnitDec(wExpressionInt, 0)

        Return wExpressionInt * 10
    End Function
    Public Function XmlAmpersand(ByVal wText As Object) As String
        Encoding.UTF8.GetString(Encoding.Default.GetBytes(wText))

        ' The ampersand is replaced first so the ampersands introduced by the later entities are
        ' not escaped a second time. The result escapes all five XML special characters.
        Return CStr(wText.replace("&", "&amp;")).Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&apos;")
    End Function
    ''' <summary>
    ''' Keeps characters with codes below 128 and replaces codes 192 to 255 with the single ASCII
    ''' letter chosen for their range. Any code not listed below, such as 128 to 191, is dropped.
    ''' XmlAmpersand then escapes the result.
    ''' </summary>
    Public Function XmlStr(ByVal Xstring As String) As String
        Dim Ychar As String
        Dim m As Long
        Dim Yasc As Long

        Dim Zstring As String = ""
        m = 1
        ' Mid is one-based, so m runs from 1 to the length.
        While m <= Len(Xstring)
            Ychar = Mid(Xstring, CInt(m), 1)
            Yasc = Asc(Ychar)
            If Yasc < 128 Then                                  ' 2019-04-11
                Zstring = Zstring + Ychar                       ' generic ascii
            ElseIf Yasc > 191 And Yasc < 198 Then
                Zstring = Zstring + "A"
            ElseIf Yasc = 199 Then
                Zstring = Zstring + "C"
            ElseIf Yasc > 199 And Yasc < 204 Then
                Zstring = Zstring + "E"
            ElseIf Yasc > 203 And Yasc < 208 Then
                Zstring = Zstring + "I"
            ElseIf Yasc = 208 Then
                Zstring = Zstring + "D"
            ElseIf Yasc = 209 Then
                Zstring = Zstring + "N"
            ElseIf (Yasc > 209 And Yasc < 215) Or Yasc = 216 Then
                Zstring = Zstring + "O"
            ElseIf Yasc = 215 Then
                Zstring = Zstring + "x"
            ElseIf Yasc > 216 And Yasc < 221 Then
                Zstring = Zstring + "U"
            ElseIf Yasc = 221 Then
                Zstring = Zstring + "Y"
            ElseIf Yasc = 222 Or Yasc = 254 Then
                Zstring = Zstring + "b"
            ElseIf Yasc > 223 And Yasc < 231 Then
                Zstring = Zstring + "a"
            ElseIf Yasc = 231 Then
                Zstring = Zstring + "c"
            ElseIf Yasc > 231 And Yasc < 236 Then
                Zstring = Zstring + "e"
            ElseIf Yasc > 235 And Yasc < 240 Then
                Zstring = Zstring + "i"
            ElseIf Yasc = 241 Then
                Zstring = Zstring + "n"
            ElseIf (Yasc > 241 And Yasc < 247) Or Yasc = 248 Then
                Zstring = Zstring + "o"
            ElseIf Yasc > 248 And Yasc < 253 Then
                Zstring = Zstring + "u"
            ElseIf Yasc = 253 Or Yasc = 255 Then
                Zstring = Zstring + "y"
            End If
            m = m + 1
        End While
        XmlStr = XmlAmpersand(Zstring)
    End Function

    ''' <summary>
    ''' The flag is Shared, so one Init serves every instance and thread. Nothing resets it, so
    ''' later culture changes on any thread are not seen by the accessors.
    ''' </summary>
    Friend Shared qqInit As Boolean = False

    ' ***************************************************************************************** 
    ' *****************************************************************************************
    '
    '  
    '       T I M E
    '
    '
    ' *****************************************************************************************
    ' *****************************************************************************************
    Friend Shared qqTimeSeparator As String = ""
    ''' <summary>
    ''' qqTimeMasker holds the culture's LongTimePattern. The Time functions infer the 12- or
    ''' 24-hour clock and leading zeros from its pattern letters.
    ''' </summary>
    Friend Shared qqTimeMasker As String = ""
    ''' <summary>
    ''' The designators can be empty; TimeAMSymbol and TimePMSymbol substitute "AM" and "PM" in that
    ''' case.
    ''' </summary>
    Friend Shared qqTimeAMSymbol As String = ""
    Friend Shared qqTimePMSymbol As String = ""

    ''' <summary>
    ''' Like the other accessors, this runs Init on first use so the cached value is filled.
    ''' </summary>
    Public Function TimeSeparator() As String
        If Not qqInit Then Init()
        Return qqTimeSeparator
    End Function

    Public Function TimeMasker() As String
        If Not qqInit Then Init()
        Return qqTimeMasker
    End Function

    Public Function TimeAMSymbol() As String
        If Not qqInit Then Init()
        Dim wreturnvalue As String = qqTimeAMSymbol
        If wreturnvalue.Length = 0 Then
            wreturnvalue = "AM"
        End If
        Return wreturnvalue
    End Function

    Public Function TimePMSymbol() As String
        If Not qqInit Then Init()
        Dim wreturnvalue As String = qqTimePMSymbol
        If wreturnvalue.Length = 0 Then
            wreturnvalue = "PM"
        End If
        Return wreturnvalue
    End Function

    ''' <summary>
    ''' An upper-case H anywhere in the mask means a 24-hour clock, and a lower-case h with no H
    ''' means 12-hour. A mask with neither letter defaults to 24-hour. For example, "h:mm:ss tt"
    ''' gives False and "HH:mm:ss" gives True.
    ''' </summary>
    Public Function TimeIs24Clock() As Boolean
        If Not qqInit Then Init()
        Dim wtimemasker As String = qqTimeMasker
        If wtimemasker.Contains("H") OrElse wtimemasker.Contains("HH") Then Return True
        If wtimemasker.Contains("h") OrElse wtimemasker.Contains("hh") Then Return False
        Return True
    End Function

    ''' <summary>
    ''' A doubled hour letter (hh or HH) means the hour is padded to two digits, so "H:mm" gives
    ''' False.
    ''' </summary>
    Public Function TimeHourLeadingZero() As Boolean
        If Not qqInit Then Init()
        Dim wtimemasker As String = qqTimeMasker
        If wtimemasker.Contains("hh") OrElse wtimemasker.Contains("HH") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A doubled minute letter means two-digit minutes; "MM" is accepted as well.
    ''' </summary>
    Public Function TimeMinuteLeadingZero() As Boolean
        If Not qqInit Then Init()
        Dim wtimemasker As String = qqTimeMasker
        If wtimemasker.Contains("mm") OrElse wtimemasker.Contains("MM") Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function TimeSecondLeadingZero() As Boolean
        If Not qqInit Then Init()
        Dim wtimemasker As String = qqTimeMasker
        If wtimemasker.Contains("ss") OrElse wtimemasker.Contains("SS") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Any "s" in the mask, single or doubled, turns on the seconds part in TmToTimeString.
    ''' </summary>
    Public Function TimeShowSeconds() As Boolean
        If Not qqInit Then Init()
        If qqTimeMasker.Contains("s") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the current time of day as an hhmmss integer; 14:05:09 gives 140509.
    ''' </summary>
    Public Function TmNow() As Integer
        Return TimeToTm(TimeOfDay)
    End Function
    ''' <summary>
    ''' Returns Visual Basic's TimeString, the current time in its fixed HH:mm:ss form rather than
    ''' the culture mask.
    ''' </summary>
    Public Function TimeNowstring() As String
        Return TimeString
    End Function
    ''' <summary>
    ''' Formats hour, minute and second as two digits each and parses the six-character string, so
    ''' leading zeros vanish: 09:30:00 gives 93000, and midnight gives 0.
    ''' </summary>
    Public Function TimeToTm(ByVal wTime As Date) As Integer
        If IsDBNull(wTime) Then Return 0
        Return Convert.ToInt32(String.Format("{0:D2}{1:D2}{2:D2}", wTime.Hour, wTime.Minute, wTime.Second))
    End Function
    ''' <summary>
    ''' Builds the same hhmmss layout arithmetically with seconds set to zero; 9 and 30 give 93000.
    ''' The values are not range-checked.
    ''' </summary>
    Public Function TimeToTm(ByVal Whours As Integer, ByVal Wminutes As Integer) As Integer
        Return Whours * 10000 + Wminutes * 100
    End Function
    ''' <summary>
    ''' Parses culture time text into an hhmmss integer. The text before the first time separator is
    ''' the hour, the text up to the second separator is the minutes, and the rest is the seconds.
    ''' Val reads only the leading number of each part, so a trailing designator such as " PM" is
    ''' ignored there.
    ''' </summary>
    Public Function TimeStringToTm(ByVal wTime As String) As Integer
        If Not qqInit Then Init()
        If String.IsNullOrEmpty(wTime) Then Return 0
        Dim xHour As Integer, XMinutes As Integer, xSeconds As Integer
        xHour = 0
        XMinutes = 0
        xSeconds = 0

        If wTime.Length = 0 Then Return 0
        Dim wSplitter As Integer = wTime.IndexOf(qqTimeSeparator)
        ' Without any time separator the text is not parsed, and the result is 0.
        If wSplitter > -1 Then
            xHour = CInt(Val(wTime.Substring(0, wSplitter)))
            Dim wSplitter2 As Integer = wTime.IndexOf(qqTimeSeparator, wSplitter + 1)
            If wSplitter2 = -1 Then
                XMinutes = CInt(Val(wTime.Substring(wSplitter + 1)))
            Else
                XMinutes = CInt(Val(wTime.Substring(wSplitter + 1, wSplitter2 - (wSplitter + 1))))
                xSeconds = CInt(Val(wTime.Substring(wSplitter2 + 1)))
            End If
            ' Only a 12-hour mask adjusts the hour: a PM hour other than 12 gains 12, and 12 AM
            ' becomes 0. With ":" and "h:mm tt", "2:30 PM" gives hour 2, minutes Val("30 PM") =
            ' 30, then hour 14, so the result is 143000.
            If TimeIs24Clock() Then
            Else
                If xHour <> 12 AndAlso wTime.Contains(qqTimePMSymbol) Then
                    xHour += 12
                ElseIf xHour = 12 AndAlso wTime.Contains(qqTimeAMSymbol) Then
                    xHour = 0
                End If
            End If
        End If
        ' D2 pads each part so the three join into hhmmss before conversion; 0, 15 and 0 give
        ' "001500" and so 1500.
        Return Convert.ToInt32(String.Format("{0:D2}{1:D2}{2:D2}", xHour, XMinutes, xSeconds))
    End Function
    ''' <summary>
    ''' Turns an hhmmss integer into a Date whose date part is DbDateMin. The value is left-padded
    ''' to six digits, so 93000 becomes "093000", which reads as 9:30:00.
    ''' </summary>
    Public Function TmToTime(ByVal wTm As Integer) As Date
        Dim wTmStr As String = Right("000000" & wTm.ToString, 6)
        Dim xHour As Integer = CInt(Val(Left(wTmStr, 2)))
        Dim XMinutes As Integer = CInt(Val(wTmStr.Substring(2, 2)))
        Dim xSeconds As Integer = CInt(Val(wTmStr.Substring(4, 2)))
        ' Seconds or minutes above 59 are clamped to 59 and carried into the next unit. For
        ' example, 106075 reads as 10, 60, 75; the seconds become 59 with minutes 61, then the
        ' minutes become 59 with hour 11, giving 11:59:59. A resulting hour above 23 makes the
        ' DateTime constructor raise ArgumentOutOfRangeException.
        If xSeconds > 59 Then
            xSeconds = 59
            XMinutes += 1
        End If
        If XMinutes > 59 Then
            XMinutes = 59
            xHour += 1
        End If
        Return New DateTime(DbDateMin.Year, DbDateMin.Month, DbDateMin.Day, xHour, XMinutes, xSeconds)
    End Function
    ''' <summary>
    ''' Renders an hhmmss integer in the cached culture mask. The hour follows the 12- or 24-hour
    ''' clock with optional leading zeros, seconds appear only when the mask has an "s", and the
    ''' designator appears only when the mask contains "tt". With "h:mm:ss tt", ":" and "PM", 143005
    ''' gives "2:30:05 PM"; with "HH:mm" it gives "14:30".
    ''' </summary>
    Public Function TmToTimeString(ByVal wTm As Integer) As String
        If Not qqInit Then Init()
        Dim wTime As DateTime = TmToTime(wTm)
        Dim wHour As Integer = wTime.Hour
        Dim wMorningAfternoonString As String = ""
        Dim wTimeString As String = ""
        ' The designator is chosen from the 24-hour value before the hour is converted below.
        If wHour < 12 Then
            wMorningAfternoonString = qqTimeAMSymbol
        Else
            wMorningAfternoonString = qqTimePMSymbol
        End If
        If TimeIs24Clock() Then
        Else
            ' The 12-hour display maps hour 0 to 12 and hours 13–23 to 1–11, while 12 stays 12.
            If wHour = 0 Then
                wHour = 12
            Else
                If wHour > 12 Then
                    wHour -= 12
                End If
            End If
        End If
        If qqTimeMasker.Contains("tt") = False Then
            wMorningAfternoonString = ""
        End If
        If TimeHourLeadingZero() Then
            wTimeString = String.Format("{0:D2}{1:S}", wHour, qqTimeSeparator)
        Else
            wTimeString = String.Format("{0:D}{1:S}", wHour, qqTimeSeparator)
        End If
        If TimeMinuteLeadingZero() Then
            wTimeString += String.Format("{0:D2}", wTime.Minute)
        Else
            wTimeString += String.Format("{0:D}", wTime.Minute)
        End If
        If TimeShowSeconds() Then
            wTimeString += qqTimeSeparator
            If TimeSecondLeadingZero() Then
                wTimeString += String.Format("{0:D2}", wTime.Second)
            Else
                wTimeString += String.Format("{0:D}", wTime.Second)
            End If
        End If
        ' The space is always appended, and Trim removes it when no designator is shown.
        wTimeString += " "
        wTimeString += wMorningAfternoonString
        Return Trim(wTimeString)
    End Function
    ''' <summary>
    ''' Returns "HH" plus the separator plus "mm" for an hhmmss integer; 143000 with ":" gives
    ''' "14:30". Values up to 99 carry only seconds digits, so they keep the default hour and minute
    ''' instead; 0 with the defaults gives "00:00".
    ''' </summary>
    Public Function TmTo24ClockString(ByVal xTm As Integer, Optional ByVal x24HourDefault As Integer = 0, Optional ByVal x24MinuteDefault As Integer = 0) As String
        If Not qqInit Then Init()
        Dim wTime As Date = Nothing
        Dim wHour As Integer = x24HourDefault
        Dim wMinute As Integer = x24MinuteDefault
        'Time is given
        If xTm > 99 Then
            wTime = TmToTime(xTm)
            If TimeIs24Clock() Then
                wHour = wTime.Hour
                wMinute = wTime.Minute
            Else
                'The hour of a Date is already on the 24 clock, whatever the culture shows
                wMinute = wTime.Minute
                If wTime.Hour = 12 AndAlso wTime.ToString.Contains(qqTimeAMSymbol) = True Then
                    wHour = 0                                               ' 00:30 AM
                ElseIf wTime.Hour <> 12 AndAlso wTime.ToString.Contains(qqTimePMSymbol) = True Then
                    wHour = wTime.Hour                                      ' 8:30 PM
                Else
                    wHour = wTime.Hour                                      ' 12:30 PM
                End If
            End If
        End If
        Return String.Format("{0:D2}{1:S}{2:D2}", wHour, qqTimeSeparator, wMinute)
    End Function

    ' ***************************************************************************************** 
    ' *****************************************************************************************
    '
    '  
    '       D A T E    /    D T      ( N.V.T. I N   W E B )
    '
    '
    ' *****************************************************************************************
    ' *****************************************************************************************
    Friend Shared qqDateSeparator As String = ""
    ''' <summary>
    ''' Init caches the culture's short and long date patterns here; DateTimeMasker joins the short
    ''' one with the time mask.
    ''' </summary>
    Friend Shared qqDateMasker As String = ""
    Friend Shared qqDateMaskerLong As String = ""
    ''' <summary>
    ''' Holds 1 for Sunday through 7 for Saturday after Init, and 0 until Init has run.
    ''' </summary>
    Friend Shared qqDateFirstDayOfWeek As Integer = 0

    ''' <summary>
    ''' Reads the field without the Init check, so it returns 0 if no other accessor has triggered
    ''' Init yet.
    ''' </summary>
    Public Function DateFirstDayOfWeek() As Integer
        Return qqDateFirstDayOfWeek
    End Function
    ''' <summary>
    ''' 1900-01-01 is the empty date: DtToDate builds it for 0, and DateToDt turns it back into 0.
    ''' </summary>
    Public Function DateTimeMin() As Date
        Return New Date(1900, 1, 1, 0, 0, 0)
    End Function
    ''' <summary>
    ''' This upper bound matches the year clamp in DtToDate and the 9999 replacement in SqlDate.
    ''' </summary>
    Public Function DateTimeMax() As Date
        Return New Date(9997, 12, 31, 23, 59, 59)
    End Function
    ''' <summary>
    ''' The optional parameters default to 1900-01-01 00:00:00. Invalid parts make the DateTime
    ''' constructor raise.
    ''' </summary>
    Public Function DateNew(Optional ByVal xYear As Integer = 1900, Optional ByVal xMonth As Integer = 1, Optional ByVal xDay As Integer = 1, Optional ByVal xHour As Integer = 0, Optional ByVal xMinutes As Integer = 0, Optional ByVal xSeconds As Integer = 0) As Date
        Return New DateTime(xYear, xMonth, xDay, xHour, xMinutes, xSeconds)
    End Function
    Public Function DateSeparator() As String
        If Not qqInit Then Init()
        Return qqDateSeparator
    End Function

    Public Function DateMasker() As String
        If Not qqInit Then Init()
        Return qqDateMasker
    End Function

    Public Function DateTimeMasker() As String
        If Not qqInit Then Init()
        Return qqDateMasker + " " + qqTimeMasker
    End Function

    Public Function DateMaskerLong() As String
        If Not qqInit Then Init()
        Return qqDateMaskerLong
    End Function

    ''' <summary>
    ''' Nothing, DBNull or any date before DbDateMin counts as empty. An uninitialised Date (year 1)
    ''' is therefore empty, and SqlDate and SqlTime write NULL for it.
    ''' </summary>
    Public Function DateIsNullOrEmpty(ByVal wDate As Object) As Boolean
        If wDate Is Nothing Then Return True
        If TypeOf wDate Is DBNull Then Return True
        If wDate < DbDateMin Then Return True
        Return False
    End Function


    ''' <summary>
    ''' 0 counts as valid and means no date. Otherwise the value must have eight digits and survive
    ''' a round trip: it is split into parts, rebuilt with DateSerial and converted back. An
    ''' impossible day such as 20230231 makes DtToDate fall back to DbDateMin, so the rebuilt value
    ''' differs and the check fails.
    ''' </summary>
    Public Function DtIsValid(ByVal wDt As Integer) As Boolean
        If wDt = 0 Then Return True
        If Len(CStr(wDt)) <> 8 Then Return False

        Dim wDate As Date
        wDate = DateSerial(DtYear(wDt), DtMonth(wDt), DtDay(wDt))
        If wDt <> DateToDt(wDate) Then Return False

        Return True
    End Function
    ''' <summary>
    ''' Keeps the year and month and sets the day to 1, so 20240517 gives 20240501. DtNew takes day,
    ''' month and year in that order.
    ''' </summary>
    Public Function DtFirstDayOfMonth(ByVal wDt As Integer) As Integer
        Dim wDate As Date
        wDate = DtToDate(wDt)
        Return DtNew(1, wDate.Month, wDate.Year)
    End Function
    ''' <summary>
    ''' Moves one month ahead, goes to the first of that month and steps back one day. For example,
    ''' 20240131 becomes 20240229 (DateAdd clamps to the month's end), then 20240201, then 20240131.
    ''' Going through the first of the next month gives the right answer whatever day the input has.
    ''' </summary>
    Public Function DtLastDayOfMonth(ByVal wDt As Integer) As Integer
        Dim wDate As Date
        wDate = DtToDate(wDt)
        Dim wDateM1 As Integer = DtPlusMonths(wDt, 1)
        wDateM1 = DtFirstDayOfMonth(wDateM1)
        Return DtPlusDays(wDateM1, -1)
    End Function
    ''' <summary>
    ''' Weekday with vbMonday numbers Monday 1 to Sunday 7, so 8 minus it is the number of days to
    ''' the next Monday. Saturday (6) moves 2 days and Sunday (7) moves 1. Weekdays give 3 or more
    ''' and are returned unchanged.
    ''' </summary>
    Public Function DateSkipWeekend(ByVal Wdate As Date) As Date
        Dim daysToMonday As Integer = 8 - Weekday(Wdate, vbMonday)
        If daysToMonday < 3 = True Then
            Return DateAdd("d", daysToMonday, Wdate)
        Else
            Return Wdate
        End If
    End Function
    ''' <summary>
    ''' Accepts only ten-character text with exactly eight digits, which leaves room for two
    ''' separator characters. The text is parsed with the current culture; a parse failure shows up
    ''' as DbDateMin and is rejected.
    ''' </summary>
    Public Function DateStringIsValid(ByVal wDateString As String) As Boolean
        If String.IsNullOrEmpty(wDateString) Then Return False

        If Len(wDateString) <> 10 Then Return False
        Dim wDtCnt As Integer = 0

        Dim x As Integer

        Dim wDate As Object
        x = 1
        While x <= 10
            If Char.IsDigit(CChar(Mid(wDateString, x, 1))) Then
                wDtCnt += 1
            End If
            x += 1
        End While
        ' This parses as (wDtCnt = 8) = False, so the text is rejected unless exactly eight digits
        ' were counted.
        If wDtCnt = 8 = False Then Return False

        wDate = DateStringToDate(wDateString)
        If TypeOf (wDate) Is Date = False OrElse CDate(wDate) = DbDateMin Then Return False

        Dim wYear As Integer
        Dim wMonth As Integer
        Dim wDay As Integer

        wYear = CDate(wDate).Year
        wMonth = CDate(wDate).Month
        wDay = CDate(wDate).Day

        ' The month and day limits apply the calendar rules, with February allowed 29 days only in
        ' leap years.
        If wMonth > 12 Then Return False
        Select Case wMonth
            Case 1, 3, 5, 7, 8, 10, 12
                If wDay > 31 Then Return False
            Case 2
                If wDay > 29 Then Return False
                If Not Date.IsLeapYear(wYear) Then
                    If wDay > 28 Then Return False
                End If
            Case 4, 6, 9, 11
                If wDay > 30 Then Return False
            Case Else
                Return False
        End Select
        Return True
    End Function
    Public Function DtIsLeapYear(ByVal wYear As Integer) As Boolean
        Return Date.IsLeapYear(wYear)
    End Function
    ''' <summary>
    ''' Returns today as a yyyymmdd integer: year times 10000 plus month times 100 plus day.
    ''' </summary>
    Public Function DtNow() As Integer
        Dim wNow As DateTime = Now
        Return wNow.Year * 10000 + wNow.Month * 100 + wNow.Day
    End Function
    ''' <summary>
    ''' Turns a yyyymmdd integer and an optional hhmmss time into a local Date. A value of 0, a
    ''' negative value or one with fewer than six digits becomes DateTimeMin's date. Without a time
    ''' the hour is set to 9. Any error, such as month 13, jumps to L0 and returns DbDateMin.
    ''' </summary>
    Public Function DtToDate(ByVal wDt As Integer, Optional ByVal Wtime As Integer = 0) As Object
        On Error GoTo L0

        Dim wDateYear As Integer
        Dim wDateMonth As Integer
        Dim wDateDay As Integer

        If wDt > 0 And wDt.ToString.Length >= 6 Then
            ' The divisions are floating point and CInt rounds to nearest. This still gives the
            ' right parts, because the dropped fractions stay below one half for months up to 12
            ' and days up to 31. For 20241231, 20241231 / 10000 = 2024.1231 gives 2024, (20241231
            ' / 100) Mod 100 = 12.31 gives 12, and 20241231 Mod 100 gives 31.
            wDateYear = CInt(wDt / 10000)
            If wDateYear > 9997 Then wDateYear = 9997                   ' no hacking allowed
            wDateMonth = CInt((wDt / 100) Mod 100)
            wDateDay = wDt Mod 100
        Else
            wDateYear = DateTimeMin.Year
            wDateMonth = DateTimeMin.Month
            wDateDay = DateTimeMin.Day
        End If

        Dim dtHour As Integer
        Dim dtminutes As Integer
        Dim dtSeconds As Integer

        If Wtime > 0 Then
            Dim wTimeDate As Date = TmToTime(Wtime)
            dtHour = wTimeDate.Hour
            dtminutes = wTimeDate.Minute
            dtSeconds = wTimeDate.Second
        Else
            dtHour = 9
        End If

        Return New Date(wDateYear, wDateMonth, wDateDay, dtHour, dtminutes, dtSeconds, DateTimeKind.Local)
L0:
        Return DbDateMin
    End Function
    ''' <summary>
    ''' Formats a yyyymmdd integer as the culture's short date with day and month padded to two
    ''' digits, so "5/3/2024" with "/" becomes "05/03/2024". A date that maps to 1900-01-01 (0 or
    ''' fewer than six digits) returns "", or the formatted wEmptyDate when that has eight digits.
    ''' An invalid value formats as DbDateMin.
    ''' </summary>
    Public Function DtToString(ByVal wDt As Integer, Optional ByVal wEmptyDate As Integer = 0) As String
        ' 2008-03-25: Found that on the server side the GetFieldDagType(Wdagboek, Wscherm, Wsteun, Wlocatie, wISO20022specific, "DT") AS displayString  is CASTed to NVARCHAR
        ' this causes wrong formatted dates. Solution is made first CAST::DATETIME, formatting is done here:
        Dim wDate As Date = DtToDate(wDt)
        If DateToDt(wDate) = 0 Then
            If wEmptyDate.ToString.Length <> 8 Then
                Return String.Empty
            Else
                Return DtToString(wEmptyDate)
            End If
        End If
        Dim wDateString As String = wDate.ToShortDateString
        Dim result As String = ""
        ' CChar keeps only the first character of the separator, so the split uses that single
        ' character.
        Dim wDateParts() As String = wDateString.Split(CChar(DateSeparator))
        For Each xvalue As String In wDateParts
            If Len(xvalue) = 1 Then
                result += "0" & xvalue & DateSeparator             ' Long- voorloopnul toevoegen bij dagen en maanden
            Else
                result += xvalue & DateSeparator
            End If
        Next
        result = Left(result, Len(result) - 1)                  ' laatste DateSeparator verwijderen 
        Return result
    End Function
    ''' <summary>
    ''' Builds a yyyymmdd integer from the Date's year, month and day with zero padding and ignores
    ''' the time. Nothing and DBNull give 0, and 1900-01-01 also gives 0 so DtToDate's empty date
    ''' round-trips.
    ''' </summary>
    Public Function DateToDt(ByVal wDate As Object) As Integer
        If wDate = Nothing Then Return 0
        If TypeOf wDate Is Date AndAlso Not IsDate(wDate) Then Return 0
        If IsDBNull(wDate) Then Return 0

        Dim wDateString As String
        wDateString = Right("0000" + wDate.Year.ToString, 4) + Right("00" + wDate.Month.ToString, 2) + Right("00" + wDate.Day.ToString, 2)
        If wDateString = "19000101" Then Return 0
        Return Convert.ToInt32(wDateString)
    End Function
    ''' <summary>
    ''' Returns the culture's short date text, or "" for Nothing or DBNull.
    ''' </summary>
    Public Function DateToString(ByVal wDate As Object) As String
        If wDate = Nothing Then Return ""
        If TypeOf wDate Is Date AndAlso Not IsDate(wDate) Then Return ""
        If IsDBNull(wDate) Then Return ""
        Return wDate.ToShortDateString
    End Function
    ''' <summary>
    ''' Empty text gives 0. Because DateStringToDate returns DbDateMin for text it cannot parse,
    ''' such text yields DbDateMin's yyyymmdd value rather than 0.
    ''' </summary>
    Public Function DateStringToDt(ByVal wDateString As String) As Integer
        If String.IsNullOrEmpty(wDateString) Then Return 0
        Dim wDate As Object = DateStringToDate(wDateString)
        If TypeOf wDate Is Date Then
            Return DateToDt(wDate)
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Parses with Convert.ToDateTime and the current culture. Empty text or a parse failure
    ''' returns DbDateMin, so callers detect failure by comparing with DbDateMin.
    ''' </summary>
    Public Function DateStringToDate(ByVal wDateString As String) As Object
        If String.IsNullOrEmpty(wDateString) Then Return DbDateMin
        On Error GoTo L0

        If String.IsNullOrEmpty(wDateString) Then Return DbDateMin
        Return Convert.ToDateTime(wDateString)
L0:
        Return DbDateMin
    End Function
    ''' <summary>
    ''' Parses the text with CDate and the current culture, drops the time, and rewrites the date in
    ''' the culture's short date pattern, so the year appears as that pattern shows it. Text that
    ''' cannot be parsed makes CDate raise.
    ''' </summary>
    Public Function DateStringYYToStringYYYY(ByVal wDateString As String) As String
        If String.IsNullOrEmpty(wDateString) Then Return ""
        Dim w1 As New DateTime(Year(CDate(wDateString)), Month(CDate(wDateString)), Microsoft.VisualBasic.DateAndTime.Day(CDate(wDateString)))
        Return DateToString(w1) ' korte stringvorm van datum
    End Function
    ''' <summary>
    ''' The parameter order is day, month, year. The parts are combined arithmetically without
    ''' validation, so 5, 3 and 2024 give 20240305. A day of -1 gives 0, the empty value.
    ''' </summary>
    Public Function DtNew(ByVal wDay As Integer, ByVal wMonth As Integer, ByVal Wyear As Integer) As Integer
        If wDay = -1 Then Return 0      ' -1 is ongeldige (lege) dtvalue
        Return Wyear * 10000 + wMonth * 100 + wDay
    End Function
    ''' <summary>
    ''' Each part function converts through DtToDate, so an invalid value returns the part from
    ''' DbDateMin and 0 returns the part from DateTimeMin.
    ''' </summary>
    Public Function DtDay(ByVal wDt As Integer) As Integer
        Dim xDateTime As Object = DtToDate(wDt)
        If TypeOf xDateTime Is Date Then Return (CDate(xDateTime)).Day
        Return 0
    End Function
    Public Function DtMonth(ByVal wDt As Integer) As Integer
        Dim xDateTime As Object = DtToDate(wDt)
        If TypeOf xDateTime Is Date Then Return (CDate(xDateTime)).Month
        Return 0
    End Function
    Public Function DtYear(ByVal wDt As Integer) As Integer
        Dim xDateTime As Object = DtToDate(wDt)
        If TypeOf xDateTime Is Date Then Return (CDate(xDateTime)).Year
        Return 0
    End Function
    ''' <summary>
    ''' Counts the days from wOldDt to wJongDt; the result is negative when wJongDt is earlier, and
    ''' 0 when either value is 0. Inclusive counting adds one day to wJongDt first: 20240101 to
    ''' 20240110 gives 9, or 10 inclusive. Both dates get DtToDate's 9:00 time, so whole days are
    ''' counted.
    ''' </summary>
    Public Function DtDiff(ByVal wOldDt As Integer, ByVal wJongDt As Integer, Optional ByVal wJongDtInclusif As Boolean = False) As Integer
        Dim wDays As Integer = 0
        If wJongDtInclusif = True Then wDays = 1

        If wJongDt = 0 OrElse wOldDt = 0 Then Return 0

        Dim wOldDtDate As Date = DtToDate(wOldDt)
        Dim wJongDtDate As Date = DtToDate(wJongDt)
        Dim wJongDtDatePlusDays As Date = DateAdd("d", wDays, wJongDtDate)
        Return DateDiff("d", wOldDtDate, wJongDtDatePlusDays)
    End Function
    ''' <summary>
    ''' Counts the days from 1 January of the year to 1 January of the next: 366 in leap years and
    ''' 365 otherwise.
    ''' </summary>
    Public Function DtDaysInYear(ByVal wYear As Integer) As Integer
        Dim xDatePrevYear As New Date(wYear, 1, 1)
        Dim xDateCurrentyear As New Date(wYear + 1, 1, 1)
        Return DateDiff("d", xDatePrevYear, xDateCurrentyear)
    End Function
    ''' <summary>
    ''' Keeps wDt when its year lies between the current year plus wYears minus 4 and the current
    ''' year plus wYears; otherwise it moves the same day and month into the current year. With the
    ''' default of 2 and current year Y, years Y-2 to Y+2 stay, and Y+5 becomes Y. 0 stays 0.
    ''' </summary>
    Public Function DtLimitedInFuture(ByVal wDt As Integer, Optional ByVal wYears As Integer = 2) As Integer
        If wDt = 0 Then Return 0
        Dim MaxFutureYear As Integer = Now.Year + wYears
        Dim wDy As Integer = DtYear(wDt)
        Dim wDtDate As Date = DtToDate(wDt)
        If wDy > MaxFutureYear OrElse wDy < MaxFutureYear - 4 Then
            'altered year is below minimal or above maximum 
            Return DtNew(wDtDate.Day, wDtDate.Month, Now.Year)
        End If
        Return wDt
    End Function
    ''' <summary>
    ''' 0 stays 0. Otherwise the days are added on a Date and converted back, so month and year
    ''' boundaries are handled; 20240228 plus 2 gives 20240301.
    ''' </summary>
    Public Function DtPlusDays(ByVal wDt As Integer, ByVal wDays As Integer) As Integer
        If wDt = 0 Then Return 0
        Dim wDate As Date = DtToDate(wDt)
        wDate = DateAdd("d", wDays, wDate)
        Return DateToDt(wDate)
    End Function
    ''' <summary>
    ''' DateAdd with "m" clamps to the last day of the target month, so 20240131 plus one month
    ''' gives 20240229.
    ''' </summary>
    Public Function DtPlusMonths(ByVal wDt As Integer, ByVal wMonths As Integer) As Integer
        If wDt = 0 Then Return 0
        Dim wDate As Date = DtToDate(wDt)
        wDate = DateAdd("m", wMonths, wDate)
        Return DateToDt(wDate)
    End Function

    ' *****************************************************************************************
    ' *****************************************************************************************
    '
    '  
    '       O V E R I G
    '
    '
    ' *****************************************************************************************
    ' *****************************************************************************************
    Public Function IsAlphaDigit(ByVal wValue As String) As Boolean
        ' Tests only the first character's code against ASCII A–Z, a–z and 0–9, so accented
        ' letters fail. An empty string makes Asc raise an ArgumentException.
        If Asc(wValue) >= 65 AndAlso Asc(wValue) <= 90 _
            OrElse Asc(wValue) >= 97 AndAlso Asc(wValue) <= 122 _
            OrElse Asc(wValue) >= 48 AndAlso Asc(wValue) <= 57 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Tests only the first character, against ASCII A–Z.
    ''' </summary>
    Public Function IsAlphaUpper(ByVal wValue As String) As Boolean
        If Asc(wValue) >= 65 AndAlso Asc(wValue) <= 90 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Tests only the first character, against ASCII a–z.
    ''' </summary>
    Public Function IsAlphaLower(ByVal wValue As String) As Boolean
        If Asc(wValue) >= 97 AndAlso Asc(wValue) <= 122 Then Return True
        Return False
    End Function

    Public Function IsAlpha(ByVal wValue As String) As Boolean
        If Asc(wValue) >= 65 AndAlso Asc(wValue) <= 90 _
            OrElse Asc(wValue) >= 97 AndAlso Asc(wValue) <= 122 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Checks whether the first character lies between "/" and ":", the characters on either side
    ''' of 0–9, so only ASCII digits pass. Empty text or Nothing gives False.
    ''' </summary>
    Public Function IsDigit(ByVal wVal As String) As Boolean
        If String.IsNullOrEmpty(wVal) Then Return False

        Dim wValFirstCharacter As Char = wVal.Substring(0, 1)
        If wValFirstCharacter > "/" And wValFirstCharacter < ":" Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Returns True as soon as any character of the value's text passes IsNumeric, so "AB3" gives
    ''' True. Nothing gives False.
    ''' </summary>
    Public Function HoldsNumeric(ByVal Wvalue As Object) As Boolean                 ' 2016-03-09
        If Wvalue Is Nothing Then Return False
        Dim strInput As String = Wvalue.ToString
        For i As Integer = 0 To strInput.Length - 1
            If IsNumeric(strInput(i)) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Keeps only ASCII letters and digits, so "AB-12 x" gives "AB12x". Nothing or empty text gives
    ''' "".
    ''' </summary>
    Public Function CalphaNumericExcl(ByVal Wvalue As Object) As String             ' 2015-11-04
        If Wvalue Is Nothing Then Return ""
        Dim strInput As String = Wvalue.ToString
        If strInput.Length = 0 Then Return ""

        Dim result As String = ""
        For i As Integer = 0 To strInput.Length - 1
            If IsAlphaDigit(strInput.Substring(i, 1)) Then
                result += strInput.Substring(i, 1)
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Reduces text to a number the current culture can parse. Digits, the first culture decimal
    ''' separator and the first plus or minus sign are kept in their original places, and everything
    ''' else is dropped. With "," as separator, "€ -1.234,50" gives "-1234,50". Empty input gives
    ''' "", and input with none of these characters gives "0".
    ''' </summary>
    Public Function Numeric(ByVal wValueNotFormatted As String) As String
        If String.IsNullOrEmpty(wValueNotFormatted) = True Then Return ""

        Dim result As String = ""

        Dim isDecimal As Boolean = False
        Dim isSign As Boolean = False
        For Each c As Char In wValueNotFormatted
            If IsDigit(CStr(c)) Then
                result += CStr(c)
            ElseIf isDecimal = False And CStr(c) = NbDecimalSeparator() Then
                result += CStr(c)
                isDecimal = True
            ElseIf isSign = False And (c = "+" Or c = "-") Then
                result += CStr(c)
                isSign = True
            End If
        Next

        If result.Length = 0 Then
            Return "0"
        End If
        Return result

    End Function
    ''' <summary>
    ''' Keeps only digits, so signs and separators vanish and "-12,5" gives "125". Text with no
    ''' digits gives "0", and empty text gives "".
    ''' </summary>
    Public Function NumericExcl(ByVal wValue As String) As String
        If String.IsNullOrEmpty(wValue) Then Return ""
        Dim result As String = ""
        For Each c As Char In wValue
            If IsDigit(CStr(c)) Then
                result += CStr(c)
            End If
        Next

        If result.Length = 0 Then
            Return "0"
        End If
        Return result
    End Function
    ''' <summary>
    ''' Parses with CDec in the current culture and truncates toward zero with Fix. In a comma
    ''' culture "23,55" gives 23 and "-7,9" gives -7. Text that CDec cannot parse gives 0.
    ''' </summary>
    Public Function IntegerPart(ByVal wValueNotFormatted As Object) As Integer
        If String.IsNullOrEmpty(CStr(wValueNotFormatted)) Then Return 0

        Dim wValue As Decimal = 0
        Try
            If Not IsDBNull(wValueNotFormatted) Then wValue = CDec(wValueNotFormatted)
        Catch ex As Exception
        End Try

        Return CInt(Fix(wValue))
    End Function
    ''' <summary>
    ''' Encodes minutes as hours.minutes, with the minutes as the two decimal digits rather than a
    ''' fraction: 135 gives 2.15 and -75 gives -1.15. The text is built with the culture decimal
    ''' separator so CDec reads it back correctly.
    ''' </summary>
    Public Function MinutesToHoursMinutes(ByVal wMinutes As Integer) As Decimal
        Dim decMinutes As String = ""
        If wMinutes < 0 Then
            wMinutes = wMinutes * -1
            decMinutes = "-" & CStr((wMinutes - (wMinutes Mod 60)) / 60) & NbDecimalSeparator() & Right("00" & CStr(wMinutes Mod 60), 2)
        Else
            decMinutes = CStr((wMinutes - (wMinutes Mod 60)) / 60) & NbDecimalSeparator() & Right("00" & CStr(wMinutes Mod 60), 2)
        End If
        Return CDec(decMinutes)
    End Function

    ''' <summary>
    ''' Inverts MinutesToHoursMinutes: whole hours times 60 plus the first two decimals as minutes,
    ''' so 2.15 gives 135. Fix and Mod keep the sign for negative values: -1.15 gives -60 + (-15) =
    ''' -75.
    ''' </summary>
    Public Function HoursMinutesToMinutes(ByVal wHours As Decimal) As Integer
        Return CInt(Fix(wHours) * 60 + (Fix(wHours * 100) Mod 100))
    End Function


    ''' <summary>
    ''' Normalises an hours.minutes value whose minute digits reach 60 or more, so 1.75 becomes
    ''' 2.15. DecimalMinutes reads exactly two digits after the separator, so 1.5 is read as 1 hour
    ''' 50 minutes and returned as 1.50.
    ''' </summary>
    Public Function HoursMinutes(ByVal wTime As Decimal) As Decimal
        Dim wHour As Integer = IntegerPart(CStr(wTime))     '"23.55"             ' 23
        Dim wMin As Integer = DecimalMinutes(CStr(wTime))   '"23.55"             ' 55
        If wMin >= 60 Then
            Dim w As Integer = wMin Mod 60
            wHour += CInt((wMin - w) / 60)
            wMin = w
        End If
        Return CDec(CStr(wHour) & NbDecimalSeparator() & Right("00" & wMin, 2))         ' 23.55
    End Function

    Public Function IntegerPartDec(ByVal wValueNotFormatted As Object) As Decimal
        Return CDec(IntegerPart(wValueNotFormatted))
    End Function
    ''' <summary>
    ''' Returns the digits after the culture decimal separator as an integer, negated when the text
    ''' contains a minus and wMinusSign is True. In a comma culture "-12,034" gives -34, losing the
    ''' leading zero. Text without a separator gives 0.
    ''' </summary>
    Public Function DecimalPart(ByVal wValueNotFormatted As String, Optional ByVal wMinusSign As Boolean = True) As Integer
        If String.IsNullOrEmpty(wValueNotFormatted) Then Return 0
        Dim wMinusInt As Integer = CInt(IIf(wValueNotFormatted.Contains("-") AndAlso wMinusSign, -1, 1))
        Dim wSplitter As Integer = wValueNotFormatted.IndexOf(NbDecimalSeparator)
        If wSplitter > -1 Then
            Return Convert.ToInt32(wValueNotFormatted.Substring(wSplitter + 1)) * wMinusInt
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Works like DecimalPart but returns text, with "" instead of "0".
    ''' </summary>
    Public Function DecimalPartString(ByVal wValueNotFormatted As String, Optional ByVal wMinusSign As Boolean = True) As String
        If String.IsNullOrEmpty(wValueNotFormatted) Then Return ""
        Dim x As Integer = DecimalPart(wValueNotFormatted, wMinusSign)
        If x = 0 Then Return ""
        Return x.ToString
    End Function
    ''' <summary>
    ''' Returns "0" followed by the separator and the original fraction digits, prefixed with "-"
    ''' for negative input when wMinusSign is True: "-12,50" gives "-0,50". A zero fraction or a
    ''' missing separator gives "".
    ''' </summary>
    Public Function DecimalPartDec(ByVal wValueNotFormatted As String, Optional ByVal wMinusSign As Boolean = True) As String
        If String.IsNullOrEmpty(wValueNotFormatted) Then Return ""
        Dim x As Integer = DecimalPart(wValueNotFormatted, False)
        Dim wMinusStr As String = CStr(IIf(wValueNotFormatted.Contains("-") AndAlso wMinusSign, "-", ""))
        If x > 0 Then
            Return wMinusStr & "0" & wValueNotFormatted.Substring(wValueNotFormatted.IndexOf(NbDecimalSeparator))
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Counts the characters after the separator, including trailing zeros, but only when the
    ''' fraction is non-zero: "3,1400" gives 4 and "3,00" gives 0.
    ''' </summary>
    Public Function Decimals(ByVal wValueNotFormatted As String) As Integer
        If String.IsNullOrEmpty(wValueNotFormatted) Then Return 0
        If DecimalPart(wValueNotFormatted) = 0 Then Return 0
        Return wValueNotFormatted.Length - wValueNotFormatted.IndexOf(NbDecimalSeparator) - 1
    End Function
    ''' <summary>
    ''' Cuts to at most four decimals without rounding. "1,234567" has 6 decimals and length 8, so
    ''' the first 8 - 6 + 4 = 6 characters, "1,2345", remain.
    ''' </summary>
    Public Function DecToCurNotRounded(ByVal wDecimalValueNotFormatted As String) As String
        If String.IsNullOrEmpty(wDecimalValueNotFormatted) Then Return ""
        Dim wDecimals As Integer = Decimals(wDecimalValueNotFormatted)
        If wDecimals <= 4 Then
            Return wDecimalValueNotFormatted
        Else
            Dim wStringLen As Integer = wDecimalValueNotFormatted.Length
            Return wDecimalValueNotFormatted.Substring(0, wStringLen - wDecimals + 4)
        End If
    End Function
    Public Function DecToCurRounded(ByVal wDecimalValueNotFormatted As String, Optional ByVal decimals As Integer = 2) As String
        ' INPUT: DECIMALE STRING  (PUNT NOTATIE ==> .)
        ' 2 DECIMALEN ACHTER DE KOMMA, AFGEROND NAAR HOGERE EENHEID.
        ' OUTPUT: FORMATTED STRING (KOMMA NOTATIE ==> ,)
        If String.IsNullOrEmpty(wDecimalValueNotFormatted) Then Return ""
        ' FormatNumber rounds to the requested decimals with a leading zero, no parentheses and no
        ' grouping, using the current culture's decimal separator.
        Return FormatNumber(wDecimalValueNotFormatted, decimals, TriState.True, TriState.False, TriState.False)
    End Function

    ''' <summary>
    ''' Returns the quarter of the year: 1 for January–March through 4 for October–December.
    ''' </summary>
    Public Function DateTrimester(ByVal wDate As Date) As Integer      ' 2013-07-09
        Select Case wDate.Month
            Case 1, 2, 3 : Return 1
            Case 4, 5, 6 : Return 2
            Case 7, 8, 9 : Return 3
            Case 10, 11, 12 : Return 4
        End Select
    End Function
    ''' <summary>
    ''' Reads the two characters after the separator, padding with "00" so a single digit still
    ''' yields two. The sign is applied when the text contains a minus and wMinusSign is True.
    ''' </summary>
    Public Function DecimalMinutes(ByVal wValueNotFormatted As String, Optional ByVal wMinusSign As Boolean = True) As Integer
        If String.IsNullOrEmpty(wValueNotFormatted) Then Return 0
        Dim wMinusInt As Integer = CInt(IIf(wValueNotFormatted.Contains("-") AndAlso wMinusSign, -1, 1))
        Dim wSplitter As Integer = wValueNotFormatted.IndexOf(NbDecimalSeparator)
        If wSplitter > -1 Then
            Return Convert.ToInt32((wValueNotFormatted & "00").Substring(wSplitter + 1, 2)) * wMinusInt        ' .5 = 50 mnt; .05 = 05 mnt ( niet 5 mnt ) 
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Right keeps the last two characters, so the sign is lost: -30 becomes "30" and 5 becomes
    ''' "05". Empty text gives "00".
    ''' </summary>
    Public Function DecimalMinutesString(ByVal wValueNotFormatted As String, Optional ByVal wMinusSign As Boolean = True) As String
        If String.IsNullOrEmpty(wValueNotFormatted) Then Return "00"
        Dim x As Integer = DecimalMinutes(wValueNotFormatted, wMinusSign)
        Return Right("00" & x.ToString, 2)
    End Function

    ' ******************************************************************* Cur -> NB
    Public Function NbFormatToCurFormat(ByVal wFormattedNumberValue As String, Optional ByVal wCurrencySymbol As String = "") As String
        ' INPUT: FORMATTED MET TOTALEN, GEEN SCHEIDINGSTEKENS EN DE VRIJ TE BEPALEN DECIMALEN.
        ' 45.452,3455000   => 45.452,34
        ' OUTPUT:  FORMATTED MET TOTALEN / SCHEIDINGSTEKENS / DE VRIJ TE BEPALEN DECIMALEN.
        ' 45.452,34
        If String.IsNullOrEmpty(wFormattedNumberValue) Then wFormattedNumberValue = "0"
        ' The string is converted to Decimal implicitly with the current culture, and the
        ' Decimal's own decimal count is kept, so trailing zeros it holds are shown. CurFormat
        ' then adds grouping and strips or replaces the symbol.
        Dim wValue As Decimal = wFormattedNumberValue
        Dim wDecimals As Integer = Decimals(wValue.ToString)
        Return CurFormat(wValue, wDecimals, , , wCurrencySymbol)
    End Function
    Public Function CurFormatToNbFormat(ByVal wFormattedCurrencyValue As String) As String
        ' INPUT: FORMATTED OP GROEP / DEC NOTAT CUR (PUNT NOTATIE).
        '
        ' 45.452,34
        ' OUTPUT: FORMATTED OP GROEP / DEC NOTATIE.
        '
        ' 45.452,34
        If String.IsNullOrEmpty(wFormattedCurrencyValue) Then wFormattedCurrencyValue = "0" & CurDecimalSeparator() & "0"
        ' Group separators are removed before the currency decimal separator is replaced with the
        ' number one. When the number decimal separator equals the currency group separator, the
        ' swapped-in character therefore survives.
        Dim wValueFromCurToDbl As String = wFormattedCurrencyValue.Replace(CurGroupSeparator, "").Replace(CurDecimalSeparator, NbDecimalSeparator)
        Dim wValue As String
        wValue = Numeric(wValueFromCurToDbl)
        Return NbFormat(wValue)
    End Function
    Public Function CurFormatToCurrency(ByVal wFormattedCurrencyValue As String) As String
        ' INPUT: FORMATTED OP GROEP / DEC NOTAT CUR (PUNT NOTATIE).
        '
        ' 45.452,34
        ' OUTPUT: FORMATTED OP GROEP / DEC NOTATIE.
        '   45452,34
        If String.IsNullOrEmpty(wFormattedCurrencyValue) Then wFormattedCurrencyValue = "0" & CurDecimalSeparator() & "0"
        ' CDec reads the grouped NbFormat text back under the current culture, and the Decimal's
        ' ToString drops the grouping.
        Return CDec(CurFormatToNbFormat(wFormattedCurrencyValue)).ToString
    End Function
    ''' <summary>
    ''' A wDcmCnt of -2 keeps the value's own decimal count, and -3 keeps it but caps it at 4; any
    ''' other value is the number of decimals to round to. Empty text or a value that CtDec reads as
    ''' zero returns "0". The rounded text has no grouping and passes through a Decimal round trip
    ''' before it is returned.
    ''' </summary>
    Public Function DecRoundStr(ByVal wValueNotFormattedOrNumberFormatted As Object, Optional ByVal wDcmCnt As Long = -2) As String
        If String.IsNullOrEmpty(CStr(wValueNotFormattedOrNumberFormatted)) Then Return CStr(0)
        If CtDec(CStr(wValueNotFormattedOrNumberFormatted)) = 0 Then Return CStr(0)    ' MET FORMATEREN VAN NUMMERSTRING

        Dim WdecimalCount As Long = wDcmCnt
        If wDcmCnt = -2 OrElse wDcmCnt = -3 Then
            WdecimalCount = Decimals(CStr(wValueNotFormattedOrNumberFormatted))      ' Decimals ( FUNCTIE )
        End If
        If wDcmCnt = -3 Then
            If WdecimalCount > 4 Then WdecimalCount = 4
        End If

        Dim wValue As Decimal
        wValue = Decimal.Zero

        Try
            If Not IsDBNull(wValueNotFormattedOrNumberFormatted) Then wValue = CDec(wValueNotFormattedOrNumberFormatted)
        Catch ex As Exception
        End Try

        Dim wValueString As String = FormatNumber(wValueNotFormattedOrNumberFormatted, WdecimalCount, TriState.True, TriState.False, TriState.False)
        Return CDec(wValueString).ToString       ' 2013-01-02
    End Function
    ''' <summary>
    ''' In this Integer overload, a zero or empty value with an explicit decimal count is formatted
    ''' as zero with that many decimals; 2 gives "0,00" in a comma culture, while -2 gives just "0".
    ''' Any non-empty wDecimalSeparator makes the result use a point, so "1234,5" with 2 decimals
    ''' gives "1234.50".
    ''' </summary>
    Public Function DecRoundStr(ByVal wValueNotFormattedOrNumberFormatted As Object, Optional ByVal wDcmCnt As Integer = -2, Optional ByVal wDecimalSeparator As String = "") As String
        ' Decimalseparator 2015-10-12 voor Webgebruik
        If String.IsNullOrEmpty(CStr(wValueNotFormattedOrNumberFormatted)) OrElse CtDec(CStr(wValueNotFormattedOrNumberFormatted)) = 0 Then
            If wDcmCnt = -2 Then Return CStr(0)
            wValueNotFormattedOrNumberFormatted = FormatNumber(0, wDcmCnt, TriState.True, TriState.False, TriState.False)
        End If    ' MET FORMATEREN VAN NUMMERSTRING

        Dim WdecimalCount As Integer = wDcmCnt
        If wDcmCnt = -2 OrElse wDcmCnt = -3 Then
            WdecimalCount = Decimals(CStr(wValueNotFormattedOrNumberFormatted))      ' Decimals ( FUNCTIE )
        End If
        If wDcmCnt = -3 Then
            If WdecimalCount > 4 Then WdecimalCount = 4
        End If

        Dim wValue As Decimal
        Try
            If Not IsDBNull(wValueNotFormattedOrNumberFormatted) Then wValue = CDec(wValueNotFormattedOrNumberFormatted)
        Catch ex As Exception
        End Try

        Dim wValueString As String = FormatNumber(wValueNotFormattedOrNumberFormatted, WdecimalCount, TriState.True, TriState.False, TriState.False)
        If wDecimalSeparator <> "" Then
            Return wValueString.Replace(NbDecimalSeparator, ".")
        Else
            Return wValueString
        End If
    End Function
    ''' <summary>
    ''' Scales by 10 to the power wDecimals in Double arithmetic, rounds with Int(x + 0.5) and
    ''' scales back. For example, 2.375 with 2 decimals becomes 237.5, then 238, then 2.38.
    ''' </summary>
    Public Function DecRoundDec(ByVal wExpression As Decimal, ByVal wDecimals As Integer) As Decimal
        Dim WdecX As Decimal = wExpression * (10 ^ wDecimals)
        WdecX = Math.Sign(WdecX) * Math.Abs(Int(WdecX + 0.5))
        Return WdecX / (10 ^ wDecimals)
    End Function
    ''' <summary>
    ''' Reads text that uses a point as decimal separator. The point is first replaced by the
    ''' culture separator, so in a comma culture "12.50" becomes "12,50" and parses as 12.5. If that
    ''' fails, the reverse replacement is tried. The Decimal result is returned as Double, and empty
    ''' text gives 0.
    ''' </summary>
    Public Function DPStrToDec(ByVal wAmountStringWithPointAsDecimalSeparator As String) As Double
        If String.IsNullOrEmpty(wAmountStringWithPointAsDecimalSeparator) Then
            Return CDbl(0)
        End If

        Dim wformattedNumberStr As String = wAmountStringWithPointAsDecimalSeparator.Replace(".", NbDecimalSeparator)
        Try
            Return CDbl(CDec(wformattedNumberStr))
        Catch ex As Exception
            wformattedNumberStr = wAmountStringWithPointAsDecimalSeparator.Replace(NbDecimalSeparator, ".")
            Return CDbl(CDec(wformattedNumberStr))
        End Try
    End Function
    ''' <summary>
    ''' Init caches these number and currency formats from the culture after any custom separators
    ''' have been applied.
    ''' </summary>
    Friend Shared qqNbDecimalSeparator As String = ""
    Friend Shared qqNbGroupSeparator As String = ""
    Friend Shared qqNbDecimals As Integer = 0
    Friend Shared qqCurSymbol As String = ""
    Friend Shared qqCurDecimalSeparator As String = ""
    Friend Shared qqCurGroupSeparator As String = ""
    Friend Shared qqCurDecimals As Integer = 0
    Friend Shared qqCurPositivePattern As Integer = 0
    Friend Shared qqCurNegativePattern As Integer = 0

    Public Function NbDecimalSeparator() As String
        If Not qqInit Then Init()
        Return qqNbDecimalSeparator
    End Function
    Public Function NbGroupSeparator() As String
        If Not qqInit Then Init()
        Return qqNbGroupSeparator
    End Function
    Public Function NbDecimals() As Integer
        If Not qqInit Then Init()
        Return qqNbDecimals
    End Function
    ''' <summary>
    ''' Formats a value with FormatNumber in the current culture. A wDecimals of -1 keeps the
    ''' value's own decimal count, and the flags control parentheses for negatives and grouping.
    ''' When the custom amount-input culture is active, the culture's separators are then swapped
    ''' for the CICData ones.
    ''' </summary>
    Public Function NbFormat(ByVal wValueNotFormatted As Object, Optional ByVal wDecimals As Integer = -1, Optional ByVal withGroupSeparator As Boolean = True, Optional ByVal withNegativeSignFormat As Boolean = True) As String
        If String.IsNullOrEmpty(CStr(wValueNotFormatted)) Then Return "0"

        Dim wValue As Decimal
        wValue = Decimal.Zero
        If Not IsDBNull(wValueNotFormatted) Then wValue = CDec(wValueNotFormatted)

        Dim wDecCnt As Integer = wDecimals
        If wDecCnt = -1 Then
            wDecCnt = Decimals(wValue.ToString)
        End If

        Dim wReturn As String = FormatNumber(wValue, wDecCnt, TriState.True,
            CType(IIf(withNegativeSignFormat, TriState.UseDefault, TriState.False), TriState),
            CType(IIf(withGroupSeparator, TriState.UseDefault, TriState.False), TriState))

        Try
            'Bij gebruik voor het bedrag invoeren andere cultureinfo voor decimaal/groupseparator
            'hiermee de default separators voor CICData er weer invoeren
            If useCustomCultureForAmountInput Then
                Dim curCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
                If curCulture.NumberFormat.CurrencyDecimalSeparator <> customCultureDecimalSeparatorCICData And customCultureDecimalSeparatorCICData <> "" Then
                    Try
                        wReturn = wReturn.Substring(0, Len(wReturn) - (wDecCnt + 1)) + Replace(Right(wReturn, wDecCnt + 1), curCulture.NumberFormat.CurrencyDecimalSeparator, customCultureDecimalSeparatorCICData, 1, -1, CompareMethod.Binary)
                    Catch ex As Exception
                        ' When the text is shorter than the expected tail, Substring raises, and
                        ' the separator is replaced across the whole text instead.
                        wReturn = Replace(wReturn, curCulture.NumberFormat.CurrencyDecimalSeparator, customCultureDecimalSeparatorCICData, 1, -1, CompareMethod.Binary)
                    End Try
                End If
                If curCulture.NumberFormat.CurrencyGroupSeparator <> customCultureGroupSeparatorCICData And customCultureGroupSeparatorCICData <> "" Then
                    Try
                        wReturn = Replace(wReturn.Substring(0, Len(wReturn) - (wDecCnt + 1)), curCulture.NumberFormat.CurrencyGroupSeparator, customCultureGroupSeparatorCICData, 1, -1, CompareMethod.Binary) + Right(wReturn, wDecCnt + 1)
                    Catch ex As Exception
                        wReturn = Replace(wReturn, curCulture.NumberFormat.CurrencyGroupSeparator, customCultureGroupSeparatorCICData, 1, -1, CompareMethod.Binary)
                    End Try
                End If
            End If
        Catch
            'Voorkomen fouten tijdens login
            If useCustomCultureForAmountInput = "" Then
                ' This runs when the block above raised, for example when the flag is still empty
                ' and cannot be converted to Boolean. The settings are loaded and the culture is
                ' adjusted as in Init before the swap is tried again.
                useCustomCultureForAmountInput = CStr(GetConfigSettings("useCustomCultureForAmountInput"))
                customCultureDecimalSeparator = CStr(GetConfigSettings("customCultureDecimalSeparator"))
                currencyGroupSeparator = CStr(GetConfigSettings("customCultureGroupSeparator"))
                numberDecimalSeparator = CStr(GetConfigSettings("customCultureDecimalSeparator"))
                numberGroupSeparator = CStr(GetConfigSettings("customCultureGroupSeparator"))
                currencySymbol = CStr(GetConfigSettings("customCultureCurrencySymbol"))

                customCultureDecimalSeparatorCICData = CStr(GetConfigSettings("customCultureDecimalSeparatorCICData"))
                customCultureGroupSeparatorCICData = CStr(GetConfigSettings("customCultureGroupSeparatorCICData"))
            End If


            If useCustomCultureForAmountInput Then
                Dim curCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
                ' This neither sets qqInit nor refreshes the qq fields, so the accessors keep the
                ' separators cached earlier.
                Thread.CurrentThread.CurrentCulture = New CultureInfo(curCulture.Name)
                Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = customCultureDecimalSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = currencyGroupSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = numberDecimalSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = numberGroupSeparator
                Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencySymbol = currencySymbol
            End If

            'Bij gebruik voor het bedrag invoeren andere cultureinfo voor decimaal/groupseparator
            'hiermee de default separators voor CICData er weer invoeren
            If useCustomCultureForAmountInput Then
                Dim curCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
                If curCulture.NumberFormat.CurrencyDecimalSeparator <> customCultureDecimalSeparatorCICData And customCultureDecimalSeparatorCICData <> "" Then
                    Try
                        wReturn = wReturn.Substring(0, Len(wReturn) - (wDecCnt + 1)) + Replace(Right(wReturn, wDecCnt + 1), curCulture.NumberFormat.CurrencyDecimalSeparator, customCultureDecimalSeparatorCICData, 1, -1, CompareMethod.Binary)
                    Catch ex As Exception
                        wReturn = Replace(wReturn, curCulture.NumberFormat.CurrencyDecimalSeparator, customCultureDecimalSeparatorCICData, 1, -1, CompareMethod.Binary)
                    End Try
                End If
                If curCulture.NumberFormat.CurrencyGroupSeparator <> customCultureGroupSeparatorCICData And customCultureGroupSeparatorCICData <> "" Then
                    Try
                        wReturn = Replace(wReturn.Substring(0, Len(wReturn) - (wDecCnt + 1)), curCulture.NumberFormat.CurrencyGroupSeparator, customCultureGroupSeparatorCICData, 1, -1, CompareMethod.Binary) + Right(wReturn, wDecCnt + 1)
                    Catch ex As Exception
                        wReturn = Replace(wReturn, curCulture.NumberFormat.CurrencyGroupSeparator, customCultureGroupSeparatorCICData, 1, -1, CompareMethod.Binary)
                    End Try
                End If
            End If
        End Try

        Return wReturn
    End Function

    Public Function CurSymbol() As String
        If Not qqInit Then Init()
        Return qqCurSymbol
    End Function
    Public Function CurDecimalSeparator() As String
        If Not qqInit Then Init()
        Return qqCurDecimalSeparator
    End Function
    Public Function CurGroupSeparator() As String
        If Not qqInit Then Init()
        Return qqCurGroupSeparator
    End Function
    Public Function CurDecimals() As Integer
        If Not qqInit Then Init()
        Return qqCurDecimals
    End Function
    Public Function CurPositivePattern() As Integer
        If Not qqInit Then Init()
        Return qqCurPositivePattern
    End Function
    Public Function CurNegativePattern() As Integer
        If Not qqInit Then Init()
        Return qqCurNegativePattern
    End Function
    ''' <summary>
    ''' Formats with FormatCurrency in the current culture, then either removes the cached currency
    ''' symbol and trims, or puts wSymbol in its place when wSymbol is given. "€ 1.234,50" becomes
    ''' "1.234,50", or "EUR 1.234,50" with wSymbol "EUR". A wDecimals of -1 keeps the value's own
    ''' decimal count.
    ''' </summary>
    Public Function CurFormat(ByVal wCurrencyNotFormatted As Object, Optional ByVal wDecimals As Integer = -1, Optional ByVal withGroupSeparator As Boolean = True, Optional ByVal withNegativeSignFormat As Boolean = True, Optional ByVal wSymbol As String = "") As String
        If String.IsNullOrEmpty(CStr(wCurrencyNotFormatted)) Then Return "0"

        Dim wValue As Decimal
        wValue = Decimal.Zero
        If Not IsDBNull(wCurrencyNotFormatted) Then wValue = CDec(wCurrencyNotFormatted)

        Dim wDecCnt As Integer = wDecimals
        If wDecCnt = -1 Then
            wDecCnt = Decimals(wValue.ToString)
        End If

        Dim wReturn As String = FormatCurrency(wValue, wDecCnt, TriState.True,
            CType(IIf(withNegativeSignFormat, TriState.UseDefault, TriState.False), TriState),
            CType(IIf(withGroupSeparator, TriState.UseDefault, TriState.False), TriState))

        If wSymbol = "" Then
            If CurSymbol() <> "" Then
                Return Trim(wReturn.Replace(CurSymbol(), ""))
            Else
                Return Trim(wReturn)
            End If
        Else
            Return wReturn.Replace(CurSymbol(), wSymbol)
        End If
    End Function
    Public Function SqlType(ByVal wValueNotFormatted As Object) As String
        Dim wValueObject As Object = Nothing
        wValueObject = wValueNotFormatted
        If TypeOf (wValueNotFormatted) Is String AndAlso Text.RegularExpressions.Regex.IsMatch(CStr(wValueNotFormatted), "^@\w+$") Then Return wValueNotFormatted

        If TypeOf wValueObject Is String Then Return SqlStr(CStr(wValueObject))
        If TypeOf wValueObject Is Boolean Then Return IIf(wValueObject = True, "1", "0")
        If TypeOf wValueObject Is Byte Then Return wValueObject.ToString
        If TypeOf wValueObject Is Char Then Return SqlStr(CStr(wValueObject))
        If TypeOf wValueObject Is Date Then Return SqlDate(CDate(wValueObject))
        If TypeOf wValueObject Is Decimal Then Return SqlNb(wValueObject)
        If TypeOf wValueObject Is Double Then Return SqlNb(wValueObject)
        If TypeOf wValueObject Is Single Then Return SqlNb(wValueObject)
        If TypeOf wValueObject Is Int64 OrElse TypeOf wValueObject Is Integer Then Return wValueObject.ToString
        Return wValueObject.ToString
    End Function
    ''' <summary>
    ''' Chooses the literal from the column's declared type rather than the value's type. DBNull
    ''' becomes NULL, and Decimal columns are rounded to 4 decimals through SqlCur.
    ''' </summary>
    Public Function SqlDataTypeColumn(ByVal wDataColumn As DataColumn, ByVal wValue As Object) As String
        If IsDBNull(wValue) Then
            Return "NULL"
        ElseIf wDataColumn.DataType Is GetType(String) Then
            Return SqlStr(CStr(wValue))
        ElseIf wDataColumn.DataType Is GetType(Date) Then
            Return SqlDate(CDate(wValue))
        ElseIf wDataColumn.DataType Is GetType(Boolean) Then
            Return SqlBooleanToInt(CBool(wValue))
        ElseIf wDataColumn.DataType Is GetType(Decimal) Then
            Return SqlCur(wValue, 4)
        ElseIf wDataColumn.DataType Is GetType(Double) Then
            Return SqlNb(wValue)
        ElseIf wDataColumn.DataType Is GetType(Single) Then
            Return SqlNb(wValue)
        Else
            Return wValue.ToString
        End If
    End Function
    ''' <summary>
    ''' Wraps text in N'…' with single quotes doubled, so it's becomes N'it''s'. Text already in the
    ''' form N'…' whose inner part has no quote left after removing doubled pairs is returned
    ''' unchanged, so quoting twice does not double the quotes again. Nothing or empty text gives
    ''' N''.
    ''' </summary>
    Public Function SqlStr(ByVal wString As String) As String
        If IsDBNull(wString) Then Return "NULL"
        Dim wReturn As String = ""
        If Not wString Is Nothing AndAlso wString.Length > 0 Then
            If wString.Length > 2 Then
                If wString.StartsWith("N'") = True AndAlso wString.EndsWith("'") = True Then
                    If Not wString.Substring(2, wString.Length - 3).Replace("''", "").Contains("'") Then
                        Return wString
                    End If
                End If
            End If
            wReturn = wString.Replace("'", "''")
        End If
        Return "N'" + wReturn + "'"
    End Function
    Public Function SqlBooleanToInt(ByVal Wvalue As Boolean) As String
        Return (IIf(Wvalue = False, 0, 1)).ToString
    End Function
    ''' <summary>
    ''' Rounds to 2 decimals through DecToCurRounded, reads the result back with CDec and writes it
    ''' with a point through SqlNb. Empty text gives "0".
    ''' </summary>
    Public Function SqlCur(ByVal wCurrencyNotFormatted As Object) As String
        If CStr(wCurrencyNotFormatted) = "" Then Return CStr(0)
        Dim wCurrencyFormatted As Decimal
        wCurrencyFormatted = CDec(DecToCurRounded(CStr(wCurrencyNotFormatted)))     ' rounds and removes BC/CR
        Return SqlNb(wCurrencyFormatted.ToString)
    End Function

    ''' <summary>
    ''' Works the same way with a chosen decimal count, such as the 4 passed by SqlDataTypeColumn.
    ''' </summary>
    Public Function SqlCur(ByVal wCurrencyNotFormatted As Object, Optional ByVal wDecimals As Integer = 2) As String
        If CStr(wCurrencyNotFormatted) = "" Then Return CStr(0)
        Dim wCurrencyFormatted As Decimal
        wCurrencyFormatted = CDec(DecToCurRounded(CStr(wCurrencyNotFormatted), wDecimals))     ' rounds and removes BC/CR
        Return SqlNb(wCurrencyFormatted.ToString)
    End Function
    ''' <summary>
    ''' Produces a number literal with a point as decimal separator. Nothing and DBNull give "0",
    ''' and "@" parameters and strings without the culture decimal separator pass through unchanged.
    ''' Int16 and Integer use ToString. Anything else is parsed with CDec and has the culture
    ''' separator replaced by a point, so "12,5" in a comma culture gives 12.5.
    ''' </summary>
    Public Function SqlNb(ByVal wValueNotFormatted As Object) As String
        If wValueNotFormatted Is Nothing OrElse IsDBNull(wValueNotFormatted) Then Return "0"
        If TypeOf (wValueNotFormatted) Is String AndAlso wValueNotFormatted.ToString.StartsWith("@") Then Return wValueNotFormatted
        If TypeOf wValueNotFormatted Is String AndAlso wValueNotFormatted.ToString.Contains(NbDecimalSeparator) = False Then
            Return wValueNotFormatted
        End If
        If TypeOf wValueNotFormatted Is Int16 OrElse TypeOf wValueNotFormatted Is Integer Then Return wValueNotFormatted.ToString

        Dim wDecimal As Decimal
        wDecimal = Decimal.Zero
        wDecimal = CDec(wValueNotFormatted)

        Return wDecimal.ToString.Replace(NbDecimalSeparator, ".")
    End Function

    ''' <summary>
    ''' Combines a yyyymmdd date and an optional hhmmss time through DtToDate, so without a time the
    ''' literal carries 09:00:00.
    ''' </summary>
    Public Function SqlDt(ByVal wDt As Integer, Optional ByVal Wtime As Integer = 0) As String
        ' SQL STRING INSERT / UPDATE
        Dim wDate As Date = DtToDate(wDt, Wtime)
        Return SqlDate(wDate)
    End Function
    ''' <summary>
    ''' Returns today as unquoted yyyymmdd integer text.
    ''' </summary>
    Public Function SqlDtNow() As String
        ' SQL STRING INSERT / UPDATE
        Return DtNow.ToString
    End Function
    ''' <summary>
    ''' Returns today's date at midnight as a quoted literal.
    ''' </summary>
    Public Function SqlDateNow() As String
        ' SQL STRING INSERT / UPDATE
        Return SqlDate(Now.Date)
    End Function
    Public Function SqlDateToDt(ByVal wDate As Date) As String
        ' SQL STRING INSERT / UPDATE / SELECT
        Return DateToDt(wDate).ToString
    End Function
    Public Function SqlDate(ByVal wDate As Date) As String
        ' SQL STRING INSERT / UPDATE
        If DateIsNullOrEmpty(wDate) Then Return "NULL"

        ' Writes the date as yyyy/MM/dd followed by TimeValue of the date's text, which is the
        ' time in the culture's format, all inside N'…'. Dates that DateIsNullOrEmpty treats as
        ' empty become NULL. A "9999/" year prefix is then replaced by "9997/".
        Return Replace(SqlStr(wDate.Year.ToString + "/" + Right("00" + wDate.Month.ToString, 2) + "/" + Right("00" + wDate.Day.ToString, 2) + " " + CStr(TimeValue(CStr(wDate)))), "9999/", "9997/")      ' 9998-12-31 only works in one statement in Access.... weird
    End Function
    Public Function SqlTime(ByVal wTime As Date) As String
        ' Insert Or Update
        If DateIsNullOrEmpty(wTime) Then Return "NULL"
        ' The date part is always DbDateMin; only the time of wTime is kept.
        Return SqlStr(DbDateMin.Year.ToString + "/" + Right("00" + DbDateMin.Month.ToString, 2) + "/" + Right("00" + DbDateMin.Day.ToString, 2) + " " + CStr(TimeValue(CStr(wTime))))       ' setting to DbDateMin
    End Function
    ''' <summary>
    ''' Returns the time as unquoted hhmmss integer text.
    ''' </summary>
    Public Function SqlTimeTm(ByVal wTime As Date) As String
        ' SQL STRING INSERT / UPDATE
        Return TimeToTm(wTime).ToString
    End Function
    Public Function SqlTmNow() As String
        ' SQL STRING INSERT / UPDATE
        Return TmNow.ToString
    End Function
    Public Function StrLeft(ByVal wString As String, ByVal wLength As Integer) As Object
        Return Left(wString, wLength)
    End Function
    Public Function StrRight(ByVal wString As String, ByVal wLength As Integer) As Object
        Return Right(wString, wLength)
    End Function
    ''' <summary>
    ''' wStart is zero-based and converted to Mid's one-based start, so ("abcdef", 2, 3) gives
    ''' "cde". A length of -1 takes the rest of the text.
    ''' </summary>
    Public Function StrSubString(ByVal wString As String, ByVal wStart As Integer, Optional ByVal wLength As Integer = -1) As Object
        If wLength = -1 Then Return Mid(wString, wStart + 1)
        Return Mid(wString, wStart + 1, wLength)
    End Function
    ' ******************************************************************* STR --> TYPE
    Public Function StrUCaseFirst(ByVal str As String) As String
        ' Upper-cases only the first character, so "hello world" gives "Hello world".
        Return UCase(Left(str, 1)) & Mid(str, 2)
    End Function

    ''' <summary>
    ''' Returns the text up to the last occurrence of wCutOnString, keeping one character of it when
    ''' wIncludeFirstCharacter is True. "a/b/c" cut on "/" gives "a/b/", or "a/b" without that
    ''' character. Text without the marker is returned whole.
    ''' </summary>
    Public Function StrCutLeft(ByVal wString As String, ByVal wCutOnString As String, Optional ByVal wIncludeFirstCharacter As Boolean = True) As String
        Dim wReturn As String = ""

        Dim wIndex As Integer = wString.LastIndexOf(wCutOnString)
        If wIndex > -1 Then
            If wIncludeFirstCharacter Then
                wReturn = wString.Substring(0, wIndex + 1)
            Else
                wReturn = wString.Substring(0, wIndex)
            End If
        Else
            wReturn = wString
        End If
        Return wReturn
    End Function

    ''' <summary>
    ''' Escapes &amp;, &lt; and &gt;, with &amp; first so the new entities are not escaped again.
    ''' Each CRLF (ControlChars.NewLine) is replaced with "&lt;/w:t&gt;&lt;w:br/&gt;&lt;w:t&gt;",
    ''' which closes the current WordprocessingML text run, inserts a break and opens a new run.
    ''' Lone line feeds are left as they are.
    ''' </summary>
    Public Function StrToXmlChars(ByVal Wtex As String) As String
        Wtex = Text.Encoding.Default.GetString(Text.Encoding.UTF8.GetBytes(Wtex))
        Wtex = Wtex.Replace("&", "&amp;")
        Wtex = Wtex.Replace("<", "&lt;")
        Wtex = Wtex.Replace(">", "&gt;")
        Wtex = Wtex.Replace(ControlChars.NewLine, "</w:t><w:br/><w:t>")
        Return Wtex
    End Function
    ''' <summary>
    ''' Runs ToString under the invariant culture by switching the thread culture temporarily and
    ''' restoring it afterwards, so 1234.5 gives "1234.5" even in a comma culture.
    ''' </summary>
    Public Function StrInvariantCulture(ByVal Wmad As Object) As String
        Dim oldCulture As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Dim invariantText As String = Wmad.ToString
        Threading.Thread.CurrentThread.CurrentCulture = oldCulture
        Return invariantText
    End Function
End Class
