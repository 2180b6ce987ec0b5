Imports System.Data.SqlClient
Imports System.Web
Imports System.Windows.Forms

Public Class Db

    Public Registry As New Regsettings
    Public ReadOnly Property QQ As Regsettings
        Get
            Return Registry
        End Get
    End Property

    ''' <summary>
    ''' DbDateMax and DbDateMin sit one year inside the DateTimePicker limits. DbIsDateNull treats
    ''' any value earlier than DbDateMin as no date, so DateTime.MinValue, the default of an unset
    ''' Date, counts as null.
    ''' </summary>
    Public ReadOnly DbDateMax As Date = DateAdd(DateInterval.Year, -1, DateTimePicker.MaximumDateTime)
    Public ReadOnly DbDateMin As Date = DateAdd(DateInterval.Year, 1, DateTimePicker.MinimumDateTime)

    ''' <summary>
    ''' Passes the query straight to DbInt32, so a failed query or a NULL result also counts as 0.
    ''' </summary>
    Public Function DbCount(ByVal query As String) As Integer
        Return Me.DbInt32(query)
    End Function

    ''' <summary>
    ''' This is in seconds, as SqlCommand.CommandTimeout expects, and every command built below uses
    ''' it. 3600 allows a statement to run for up to an hour.
    ''' </summary>
    Public DbCommandTimeout As Integer = 3600
    Public DbConnectionTimeout As Integer = 60
    Public MaxPoolSize As Integer = 1000

    Friend Shared useCustomCultureForAmountInput As String = ""
    Friend Shared customCultureDecimalSeparator As String = ""
    Friend Shared currencyGroupSeparator As String = ""
    Friend Shared numberDecimalSeparator As String = ""
    Friend Shared numberGroupSeparator As String = ""
    Friend Shared currencySymbol As String = ""

#Region " Database functions to work with GarretecControlDbFramework"

    ''' <summary>
    ''' Runs a query and returns all of its result sets. It picks one of three connection modes from
    ''' session state: the cached transaction connection of a busy session, the cached connection
    ''' being released after the session's transaction ends, or the connection from
    ''' DbConn.GetSqlConn, which is disposed afterwards. Any exception is swallowed and gives
    ''' Nothing.
    ''' </summary>
    Public Function DbDataSet(ByVal wSelectQuery As String, Optional hideError As Boolean = False) As DataSet

        ' With no server configured, the method returns Nothing before any connection or command
        ' is created.
        If DbConn.DbServername = "" Then
            Return Nothing
        End If

        Dim dbAdapter As SqlClient.SqlDataAdapter = Nothing
        Dim dbCommand As SqlClient.SqlCommand = Nothing

        Dim myDataSet As New DataSet
        Dim dbConnection As SqlConnection = DbConn.GetSqlConn()

        Try
            ' The session probe sits in its own Try so that a missing or unusable session only
            ' counts as not in a transaction and never aborts the query.
            Dim isTransaction As Boolean = False
            Try
                If Not HttpContext.Current Is Nothing Then
                    If Not HttpContext.Current.Session Is Nothing Then
                        If HttpContext.Current.Session("myTransactionBusy") = True Then
                            isTransaction = True
                        End If
                    End If
                End If
            Catch ex As Exception
                'ignore
            End Try
            ' Outside a transaction, text starting with "Q" or "q" is taken as a procedure call.
            ' For example, "qCustomers 5" is sent as "EXEC qCustomers 5". Inside a transaction the
            ' text is sent unchanged.
            Dim wSelectQuery2 As String = DbSelect(wSelectQuery)
            If isTransaction = False Then
                If Left(wSelectQuery2, 1).ToUpper = "Q" Then
                    wSelectQuery2 = "EXEC " & wSelectQuery2
                End If
            End If
            '------------------------------------------------------------------
            If Not HttpContext.Current Is Nothing Then
                If Not HttpContext.Current.Session Is Nothing Then
                    ' The session flag myTransactionBusy marks an open unit of work. All such
                    ' calls share one connection, kept in the application cache under
                    ' "myTransactionConnection" plus the session ID.
                    If HttpContext.Current.Session("myTransactionBusy") = True Then
                        ' If this session already has a cached connection, it replaces the one
                        ' from GetSqlConn, so every statement of the unit of work runs on the same
                        ' connection.
                        If Not HttpContext.Current.Cache("myTransactionConnection" & HttpContext.Current.Session.SessionID) Is Nothing Then
                            dbConnection = CType(HttpContext.Current.Cache("myTransactionConnection" & HttpContext.Current.Session.SessionID), SqlConnection)
                        Else
                            ' The first call of a unit of work caches its own connection with no
                            ' absolute expiry and a one-minute sliding expiry. If the session
                            ' makes no call that reads the entry for a minute, the entry expires
                            ' and OnTransactionConnectionRemoved disposes the connection.
                            System.Web.HttpContext.Current.Cache.Add("myTransactionConnection" & HttpContext.Current.Session.SessionID, dbConnection, Nothing, DateTime.MaxValue, TimeSpan.FromMinutes(1), System.Web.Caching.CacheItemPriority.Normal, New System.Web.Caching.CacheItemRemovedCallback(AddressOf OnTransactionConnectionRemoved))
                        End If
                        dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                        dbCommand.CommandTimeout = DbCommandTimeout
                        dbAdapter = New SqlDataAdapter(dbCommand)
                        ' In busy mode the connection is opened explicitly and left open after the
                        ' fill, so later calls in the same session reuse it still open.
                        If dbConnection.State <> ConnectionState.Open Then
                            dbConnection.Open()
                        End If
                        dbAdapter.Fill(myDataSet)
                    Else
                        ' The flag is off but a connection is still cached, so the unit of work
                        ' has just ended. The connection is taken out of the cache and used for
                        ' this one last query, then closed.
                        If Not HttpContext.Current.Cache("myTransactionConnection" & HttpContext.Current.Session.SessionID) Is Nothing Then
                            dbConnection = CType(HttpContext.Current.Cache("myTransactionConnection" & HttpContext.Current.Session.SessionID), SqlConnection)
                            ' An explicit Remove reports the reason Removed, so
                            ' OnTransactionConnectionRemoved leaves the connection alone and this
                            ' method closes it itself in the Finally below.
                            System.Web.HttpContext.Current.Cache.Remove("myTransactionConnection" & HttpContext.Current.Session.SessionID)
                            Try
                                dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                                dbCommand.CommandTimeout = DbCommandTimeout
                                dbAdapter = New SqlDataAdapter(dbCommand)
                                If dbConnection.State <> ConnectionState.Open Then
                                    dbConnection.Open()
                                End If
                                dbAdapter.Fill(myDataSet)
                            Catch ex As Exception
                                Throw
                            Finally
                                ' ConnectionState converts to Boolean as False only for Closed.
                                ' This closes the connection in any other state before it is
                                ' disposed.
                                If dbConnection.State Then dbConnection.Close()
                                dbConnection.Dispose()
                            End Try
                        Else
                            ' With no cached connection, the connection from GetSqlConn is scoped
                            ' to this Using block. SqlDataAdapter.Fill opens and closes it by
                            ' itself when it starts closed.
                            Using dbConnection
                                dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                                dbCommand.CommandTimeout = DbCommandTimeout
                                dbAdapter = New SqlDataAdapter(dbCommand)
                                dbAdapter.Fill(myDataSet)
                            End Using
                            If dbConnection.State Then dbConnection.Close()
                            dbConnection.Dispose()
                        End If
                    End If
                Else
                    ' There is a web context but no session, as in a handler without session
                    ' state, so no transaction can apply and a plain one-shot connection is used.
                    Using dbConnection
                        dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                        dbCommand.CommandTimeout = DbCommandTimeout
                        dbAdapter = New SqlDataAdapter(dbCommand)
                        dbAdapter.Fill(myDataSet)
                    End Using
                    If dbConnection.State Then dbConnection.Close()
                    dbConnection.Dispose()
                End If
            Else
                ' Outside ASP.NET (HttpContext.Current is Nothing), such as in a desktop host,
                ' every query runs on its own one-shot connection.
                Using dbConnection
                    dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                    dbCommand.CommandTimeout = DbCommandTimeout
                    dbAdapter = New SqlDataAdapter(dbCommand)
                    dbAdapter.Fill(myDataSet)
                End Using
                If dbConnection.State Then dbConnection.Close()
                dbConnection.Dispose()
            End If
            '--------------------------------------------------------------------

            Return myDataSet

        Catch ex As Exception
            ' Any failure, whether in SQL, connecting or the timeout, gives Nothing rather than an
            ' exception. Callers must test the result for Nothing.
            Return Nothing
        Finally
            dbAdapter.Dispose()
            dbCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Follows the same three connection modes as DbDataSet but fills a single DataTable, which
    ''' holds the first result set. It also returns Nothing on any error or when no server is
    ''' configured.
    ''' </summary>
    Public Function DbDataTable(ByVal wSelectQuery As String) As DataTable

        If DbConn.DbServername = "" Then
            Return Nothing
        End If

        Dim dbAdapter As SqlClient.SqlDataAdapter = Nothing
        Dim dbCommand As SqlClient.SqlCommand = Nothing

        Dim myDataTable As New DataTable
        Dim dbConnection As SqlConnection = DbConn.GetSqlConn()

        Try
            Dim isTransaction As Boolean = False
            Try
                If Not HttpContext.Current Is Nothing Then
                    If Not HttpContext.Current.Session Is Nothing Then
                        If HttpContext.Current.Session("myTransactionBusy") = True Then
                            isTransaction = True
                        End If
                    End If
                End If
            Catch ex As Exception
                'ignore
            End Try
            Dim wSelectQuery2 As String = DbSelect(wSelectQuery)
            If isTransaction = False Then
                If Left(wSelectQuery2, 1).ToUpper = "Q" Then
                    wSelectQuery2 = "EXEC " & wSelectQuery2
                End If
            End If
            '---------------------------------------------------------------
            If Not HttpContext.Current Is Nothing Then
                If Not HttpContext.Current.Session Is Nothing Then
                    If HttpContext.Current.Session("myTransactionBusy") = True Then
                        If Not HttpContext.Current.Cache("myTransactionConnection" & HttpContext.Current.Session.SessionID) Is Nothing Then
                            dbConnection = CType(HttpContext.Current.Cache("myTransactionConnection" & HttpContext.Current.Session.SessionID), SqlConnection)
                        Else
                            System.Web.HttpContext.Current.Cache.Add("myTransactionConnection" & HttpContext.Current.Session.SessionID, dbConnection, Nothing, DateTime.MaxValue, TimeSpan.FromMinutes(1), System.Web.Caching.CacheItemPriority.Normal, New System.Web.Caching.CacheItemRemovedCallback(AddressOf OnTransactionConnectionRemoved))
                        End If
                        dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                        dbCommand.CommandTimeout = DbCommandTimeout
                        dbAdapter = New SqlDataAdapter(dbCommand)
                        If dbConnection.State <> ConnectionState.Open Then
                            dbConnection.Open()
                        End If
                        dbAdapter.Fill(myDataTable)
                    Else
                        If Not HttpContext.Current.Cache("myTransactionConnection" & HttpContext.Current.Session.SessionID) Is Nothing Then
                            dbConnection = CType(HttpContext.Current.Cache("myTransactionConnection" & HttpContext.Current.Session.SessionID), SqlConnection)
                            System.Web.HttpContext.Current.Cache.Remove("myTransactionConnection" & HttpContext.Current.Session.SessionID)
                            Try
                                dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                                dbCommand.CommandTimeout = DbCommandTimeout
                                dbAdapter = New SqlDataAdapter(dbCommand)
                                If dbConnection.State <> ConnectionState.Open Then
                                    dbConnection.Open()
                                End If
                                dbAdapter.Fill(myDataTable)
                            Catch ex As Exception
                                Throw
                            Finally
                                If dbConnection.State Then dbConnection.Close()
                                dbConnection.Dispose()
                            End Try
                        Else
                            Using dbConnection
                                dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                                dbCommand.CommandTimeout = DbCommandTimeout
                                dbAdapter = New SqlDataAdapter(dbCommand)
                                dbAdapter.Fill(myDataTable)
                            End Using
                            If dbConnection.State Then dbConnection.Close()
                            dbConnection.Dispose()
                        End If
                    End If
                Else
                    Using dbConnection
                        dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                        dbCommand.CommandTimeout = DbCommandTimeout
                        dbAdapter = New SqlDataAdapter(dbCommand)
                        dbAdapter.Fill(myDataTable)
                    End Using
                    If dbConnection.State Then dbConnection.Close()
                    dbConnection.Dispose()
                End If
            Else
                Using dbConnection
                    dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                    dbCommand.CommandTimeout = DbCommandTimeout
                    dbAdapter = New SqlDataAdapter(dbCommand)
                    dbAdapter.Fill(myDataTable)
                End Using
                If dbConnection.State Then dbConnection.Close()
                dbConnection.Dispose()
            End If
            '---------------------------------------------------------------
            Return myDataTable

        Catch ex As Exception
            Return Nothing
        Finally
            dbAdapter.Dispose()
            dbCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row of the query result, or Nothing when the query fails or finds no rows.
    ''' The text goes through DbSelect here and again inside DbDataTable, but the second pass finds
    ''' no placeholders left to strip.
    ''' </summary>
    Public Function DbDataRow(ByVal wSelectQuery As String, Optional xDbConnection As SqlClient.SqlConnection = Nothing) As DataRow
        Dim wSelectQuery2 As String = DbSelect(wSelectQuery)
        Dim myDataTable As DataTable = Me.DbDataTable(wSelectQuery2)
        If myDataTable Is Nothing = False Then
            If myDataTable.Rows.Count > 0 Then
                Return myDataTable.Rows(0)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Looks up the first row whose column wField equals wValue. The value is rendered as a SQL
    ''' literal by its runtime type before being joined into the WHERE clause.
    ''' </summary>
    Public Function DbDataRow(ByVal wTablename As String, ByVal wField As String, ByVal wValue As Object) As DataRow

        Dim wValue2 As String = ""
        If TypeOf (wValue) Is Integer Then
            wValue2 = wValue.ToString
        ElseIf TypeOf (wValue) Is Boolean Then
            If wValue = False Then
                wValue2 = "0"
            Else
                wValue2 = "1"
            End If
        ElseIf TypeOf (wValue) Is DateTime Then
            wValue2 = Me.DbSqlDate(CDate(wValue))
        Else
            wValue2 = Me.DbSQLstr(CStr(wValue))
        End If

        ' For example, wValue = True gives "SELECT * FROM t WHERE f=1", and the string "O'Neil"
        ' gives "... WHERE f='O''Neil'". Other numeric types such as Long or Decimal fall into the
        ' string branch and are compared as quoted text.
        Dim myDataTable As DataTable = DbDataTable("SELECT * FROM " & wTablename & " WHERE " & wField & "=" & wValue2)
        If myDataTable Is Nothing = False Then
            If myDataTable.Rows.Count > 0 Then
                Return myDataTable.Rows(0)
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs a statement through ExecuteScalar with the same transaction-aware connection modes as
    ''' DbDataSet. It returns the first column of the first row as an Integer. A statement that
    ''' returns no rows gives 0, because CInt(Nothing) is 0. Errors give 0, or -1 when
    ''' returnNegativeOnError is set, so callers can tell a failure from a zero result.
    ''' </summary>
    Public Function DbExecute(ByVal wQuery As String, Optional ByVal throwError As Boolean = True, Optional returnNegativeOnError As Boolean = False, Optional ByVal useAsync As Boolean = False) As Integer

        If DbConn.DbServername = "" Then
            Return 0
        End If

        Dim dbCommand As SqlClient.SqlCommand = Nothing
        Dim dbConnection As SqlConnection = DbConn.GetSqlConn()
        Dim wDbExecuteValue As Integer = 0

        Try
            Dim isTransaction As Boolean = False
            Try
                If Not HttpContext.Current Is Nothing Then
                    If Not HttpContext.Current.Session Is Nothing Then
                        If HttpContext.Current.Session("myTransactionBusy") = True Then
                            isTransaction = True
                        End If
                    End If
                End If
            Catch ex As Exception
                'ignore
            End Try
            ' This uses the same "Q" to "EXEC" rewrite as DbDataSet. Text that does not start with
            ' "select " passes through DbSelect unchanged.
            Dim wSelectQuery2 As String = DbSelect(wQuery)
            If isTransaction = False Then
                If Left(wSelectQuery2, 1).ToUpper = "Q" Then
                    wSelectQuery2 = "EXEC " & wSelectQuery2
                End If
            End If
            '----------------------------------------------------------------------------------------------------
            If Not HttpContext.Current Is Nothing Then
                If Not HttpContext.Current.Session Is Nothing Then
                    ' The shared connection of a busy session is opened if needed and deliberately
                    ' not closed. Only the command is disposed in the outer Finally.
                    If HttpContext.Current.Session("myTransactionBusy") = True Then
                        If Not HttpContext.Current.Cache("myTransactionConnection" & HttpContext.Current.Session.SessionID) Is Nothing Then
                            dbConnection = CType(HttpContext.Current.Cache("myTransactionConnection" & HttpContext.Current.Session.SessionID), SqlConnection)
                        Else
                            System.Web.HttpContext.Current.Cache.Add("myTransactionConnection" & HttpContext.Current.Session.SessionID, dbConnection, Nothing, DateTime.MaxValue, TimeSpan.FromMinutes(1), System.Web.Caching.CacheItemPriority.Normal, New System.Web.Caching.CacheItemRemovedCallback(AddressOf OnTransactionConnectionRemoved))
                        End If
                        Try
                            dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                            dbCommand.CommandTimeout = DbCommandTimeout
                            If dbConnection.State <> ConnectionState.Open Then
                                dbConnection.Open()
                            End If

                            If useAsync = True Then
                                ' With useAsync the call still blocks on .Result until the scalar
                                ' arrives, so the method stays synchronous for its callers.
                                wDbExecuteValue = CInt(dbCommand.ExecuteScalarAsync.Result)
                            Else
                                wDbExecuteValue = CInt(dbCommand.ExecuteScalar)
                            End If

                        Catch ex As Exception
                            Throw
                        End Try
                    Else
                        ' When the transaction has just ended, the cached connection runs this
                        ' final statement. It is removed from the cache first, then closed and
                        ' disposed here rather than by the cache callback.
                        If Not HttpContext.Current.Cache("myTransactionConnection" & HttpContext.Current.Session.SessionID) Is Nothing Then
                            dbConnection = CType(HttpContext.Current.Cache("myTransactionConnection" & HttpContext.Current.Session.SessionID), SqlConnection)
                            System.Web.HttpContext.Current.Cache.Remove("myTransactionConnection" & HttpContext.Current.Session.SessionID)
                            Try
                                dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                                dbCommand.CommandTimeout = DbCommandTimeout
                                If dbConnection.State <> ConnectionState.Open Then
                                    dbConnection.Open()
                                End If

                                If useAsync = True Then
                                    wDbExecuteValue = CInt(dbCommand.ExecuteScalarAsync.Result)
                                Else
                                    wDbExecuteValue = CInt(dbCommand.ExecuteScalar)
                                End If

                            Catch ex As Exception
                                Throw
                            Finally
                                If dbConnection.State Then dbConnection.Close()
                                dbConnection.Dispose()
                            End Try
                        Else
                            ' Inside Using, the connection from GetSqlConn must be opened by hand,
                            ' because ExecuteScalar, unlike Fill, does not open it.
                            Using dbConnection
                                dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                                dbCommand.CommandTimeout = DbCommandTimeout
                                If dbConnection.State <> ConnectionState.Open Then
                                    dbConnection.Open()
                                End If

                                If useAsync = True Then
                                    wDbExecuteValue = CInt(dbCommand.ExecuteScalarAsync.Result)
                                Else
                                    wDbExecuteValue = CInt(dbCommand.ExecuteScalar)
                                End If

                            End Using
                            If dbConnection.State Then dbConnection.Close()
                            dbConnection.Dispose()
                        End If
                    End If
                Else
                    ' With a web context but no session, every statement gets its own connection.
                    Using dbConnection
                        dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                        dbCommand.CommandTimeout = DbCommandTimeout
                        If dbConnection.State <> ConnectionState.Open Then
                            dbConnection.Open()
                        End If
                        If useAsync = True Then
                            wDbExecuteValue = CInt(dbCommand.ExecuteScalarAsync.Result)
                        Else
                            wDbExecuteValue = CInt(dbCommand.ExecuteScalar)
                        End If
                    End Using
                    If dbConnection.State Then dbConnection.Close()
                    dbConnection.Dispose()
                End If
            Else
                ' This branch runs outside ASP.NET.
                Using dbConnection
                    dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                    dbCommand.CommandTimeout = DbCommandTimeout
                    If dbConnection.State <> ConnectionState.Open Then
                        dbConnection.Open()
                    End If
                    If useAsync = True Then
                        wDbExecuteValue = CInt(dbCommand.ExecuteScalarAsync.Result)
                    Else
                        wDbExecuteValue = CInt(dbCommand.ExecuteScalar)
                    End If
                End Using
                If dbConnection.State Then dbConnection.Close()
                dbConnection.Dispose()
            End If
            '----------------------------------------------------------------------------------------------------

            Return wDbExecuteValue

        Catch ex As Exception
            ' An exception from any branch lands here, including a NULL scalar that CInt cannot
            ' convert.
            If returnNegativeOnError = True Then
                Return -1
            Else
                Return 0
            End If

        Finally
            dbCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Appends a check so the batch returns the new identity value. For example, "INSERT INTO t (a)
    ''' VALUES (1)" returns the generated key, or 0 when the batch reports an error or no identity
    ''' was produced.
    ''' </summary>
    Public Function DbInsert(ByVal wQueryInsert As String, Optional ByVal throwError As Boolean = True, Optional returnNegativeOnError As Boolean = False, Optional ByVal useAsync As Boolean = False) As Integer

        Dim wQueryInsert2 As String = DbSelect(wQueryInsert)
        ' @@error is tested right after the insert, and COALESCE turns a NULL @@Identity into 0 so
        ' that DbExecute's CInt conversion succeeds.
        Dim wQuery3 As String = wQueryInsert2 & " IF @@error <> 0 BEGIN SELECT 0 END ELSE SELECT COALESCE(@@Identity, 0)"
        Return Me.DbExecute(wQuery3, throwError, returnNegativeOnError, useAsync)
    End Function

    ''' <summary>
    ''' Reads a single Integer scalar. Unlike DbDataSet and DbExecute, it ignores session state and
    ''' the EXEC rewrite, and always uses the connection from GetSqlConn for this one query. It
    ''' returns 0 when the server name is empty, the query fails, or the value is DBNull.
    ''' </summary>
    Public Function DbInt32(ByVal wSelectQuery As String, Optional xDbConnection As SqlClient.SqlConnection = Nothing) As Integer

        If DbConn.DbServername = "" Then
            Return 0
        End If

        Dim wResult As Object = Nothing

        Dim dbCommand As SqlClient.SqlCommand = Nothing
        Dim dbConnection As SqlConnection = DbConn.GetSqlConn()

        Try

            Dim wSelectQuery2 As String = DbSelect(wSelectQuery)

            ' The connection is disposed both at the end of Using and again in Finally, so it is
            ' released on the error path as well.
            Using dbConnection
                dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                dbCommand.CommandTimeout = DbCommandTimeout
                If dbConnection.State <> ConnectionState.Open Then
                    dbConnection.Open()
                End If
                wResult = dbCommand.ExecuteScalar
            End Using

            ' No rows makes ExecuteScalar return Nothing, which IsDBNull does not catch.
            ' CInt(Nothing) still yields 0. A non-numeric value throws and is turned into 0 by the
            ' Catch.
            If IsDBNull(wResult) = False Then
                Return CInt(wResult)
            Else
                Return 0
            End If

        Catch ex As Exception
            Return 0
        Finally
            If dbConnection.State Then dbConnection.Close()
            dbConnection.Dispose()
            dbCommand.Dispose()
            wResult = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same pattern as DbInt32 but converts with CDec. A NULL result, an empty result or an error
    ''' gives 0.
    ''' </summary>
    Public Function DbDecimal(ByVal wSelectQuery As String, Optional xDbConnection As SqlClient.SqlConnection = Nothing) As Decimal

        If DbConn.DbServername = "" Then
            Return 0
        End If

        Dim wResult As Object = Nothing

        Dim dbCommand As SqlClient.SqlCommand = Nothing
        Dim dbConnection As SqlConnection = DbConn.GetSqlConn()

        Try

            Dim wSelectQuery2 As String = DbSelect(wSelectQuery)

            Using dbConnection
                dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                dbCommand.CommandTimeout = DbCommandTimeout
                If dbConnection.State <> ConnectionState.Open Then
                    dbConnection.Open()
                End If
                wResult = dbCommand.ExecuteScalar
            End Using

            ' CDec(Nothing) is 0, so an empty result set also ends as 0 here.
            If IsDBNull(wResult) = False Then
                Return CDec(wResult)
            Else
                Return 0
            End If

        Catch ex As Exception
            Return 0
        Finally
            If dbConnection.State Then dbConnection.Close()
            dbConnection.Dispose()
            dbCommand.Dispose()
            wResult = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same pattern as DbInt32 for text. A DBNull value or any error returns an empty string.
    ''' </summary>
    Public Function DbString(ByVal wSelectQuery As String, Optional xDbConnection As SqlClient.SqlConnection = Nothing) As String

        If DbConn.DbServername = "" Then
            Return ""
        End If

        Dim wResult As Object = Nothing

        Dim dbCommand As SqlCommand = Nothing
        Dim dbConnection As SqlConnection = DbConn.GetSqlConn()

        Try

            Dim wSelectQuery2 As String = DbSelect(wSelectQuery)
            Using dbConnection
                dbCommand = New SqlCommand(wSelectQuery2, dbConnection)
                dbCommand.CommandTimeout = DbCommandTimeout
                If dbConnection.State <> ConnectionState.Open Then
                    dbConnection.Open()
                End If
                wResult = dbCommand.ExecuteScalar
            End Using

            If IsDBNull(wResult) = False Then
                Return CStr(wResult)
            Else
                Return ""
            End If

        Catch ex As Exception
            Return ""
        Finally
            If dbConnection.State Then dbConnection.Close()
            dbConnection.Dispose()
            dbCommand.Dispose()
            wResult = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Produces a quoted SQL string literal with embedded apostrophes doubled. For example, ab'c
    ''' becomes 'ab''c'.
    ''' </summary>
    Public Function DbSQLstr(ByVal Wst As String) As String
        If IsDBNull(Wst) = False Then
            Return "'" & DbBufQuote(Wst) & "'"
        Else
            Return "NULL"
        End If
    End Function

    ''' <summary>
    ''' Decimal.ToString follows the current culture, so under a comma-decimal culture 12.5 prints
    ''' as "12,5". The Replace restores the dot that SQL needs.
    ''' </summary>
    Public Function DbSQLDecimal(ByVal Wdecimal As Decimal) As String
        If IsDBNull(Wdecimal) = False Then
            Return Wdecimal.ToString.Replace(",", ".")
        Else
            Return "0"
        End If
    End Function

    ''' <summary>
    ''' Builds a quoted literal of the local current time as year/month/day hour:minute:second, with
    ''' month, hour, minute and second padded to two digits.
    ''' </summary>
    Public Function DbSqlNow() As String
        Dim wNow As DateTime = Now
        Return "'" & wNow.Year.ToString & "/" & Right("00" & wNow.Month.ToString, 2) & "/" & wNow.Day.ToString & " " & Right("00" & wNow.Hour.ToString, 2) & ":" & Right("00" & wNow.Minute.ToString, 2) & ":" & Right("00" & wNow.Second.ToString, 2) & "'"
    End Function

    ''' <summary>
    ''' A missing date (see DbIsDateNull) becomes NULL, or the bare text 1900/01/01 when dateOnly is
    ''' set. A dateOnly result is returned without quotes, while the full form is quoted by
    ''' DbSQLstr.
    ''' </summary>
    Public Function DbSqlDate(ByVal Wdate As System.DateTime, Optional dateOnly As Boolean = False) As String
        If DbIsDateNull(Wdate) = True Then
            If dateOnly = True Then
                Return "1900/01/01"
            Else
                Return "NULL"
            End If
        Else
            If dateOnly = True Then
                Return Wdate.Year.ToString & "/" & Right("00" & Wdate.Month.ToString, 2) & "/" & Right("00" & Wdate.Day.ToString, 2)
            Else
                ' The time part is whatever CStr and TimeValue produce under the current culture.
                ' Replace with count 1 changes only the first "9999/", which is the year, to
                ' "9997/". This keeps a maximum year within DbDateMax.
                Return Replace(DbSQLstr(Wdate.Year.ToString & "/" & Right("00" & Wdate.Month.ToString, 2) & "/" & Right("00" & Wdate.Day.ToString, 2) & " " & CStr(TimeValue(CStr(Wdate)))), "9999/", "9997/", 1)
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the time as digits without separators. Hour is not padded, while minute and second
    ''' are, so 9:05:07 gives "90507" and 14:05:07 gives "140507".
    ''' </summary>
    Public Function DbSqlTime(ByVal Wdate As System.DateTime) As String
        If DbIsDateNull(Wdate) Then
            Return "NULL"
        Else
            Return String.Format("{0}{1,2}{2,2}", Wdate.Hour.ToString, Right("00" & Wdate.Minute.ToString, 2), Right("00" & Wdate.Second.ToString, 2))
        End If
    End Function

    ''' <summary>
    ''' Doubles every apostrophe, which is the escape SQL string literals use.
    ''' </summary>
    Public Function DbBufQuote(ByVal Wstring As String) As String
        Return DbBufTrans(Wstring, "'", "''")
    End Function

    ''' <summary>
    ''' SQL bit value: False gives 0 and True gives 1.
    ''' </summary>
    Public Function DbSqlBoolean(ByVal Wvalue As Boolean) As Integer
        Return CInt(IIf(Not Wvalue, 0, 1))
    End Function

    ''' <summary>
    ''' Converts an eight-digit Integer date of the form yyyymmdd plus an optional hhmmss Integer
    ''' time into a quoted SQL datetime literal. Anything that is not a positive eight-digit number
    ''' yields NULL.
    ''' </summary>
    Public Function DbSql2Date(ByVal Wdt As Integer, Optional ByVal Wtime As Integer = 0) As String
        Dim wResult As String = ""
        ' Replace with count 1 rewrites only a leading year 9999 to 9998, keeping that year within
        ' the DateTimePicker range.
        If Wdt > 0 And Len(CStr(Wdt)) = 8 Then
            wResult = Replace(Left(CStr(Wdt), 4) & "/" & Mid(CStr(Wdt), 5, 2) & "/" & Mid(CStr(Wdt), 7, 2), "9999/", "9998/", 1)
            If Wtime > 0 Then
                ' The time is left-padded to six digits so hours below 10 still split correctly.
                ' For example, 93000 becomes "093000", which gives 09:30:00. A time of 0 gives
                ' midnight.
                Dim wTimeText As String = Right("000000" & CStr(Wtime), 6)
                wResult = wResult & " " & Left(wTimeText, 2) & ":" & Mid(wTimeText, 3, 2) & ":" & Mid(wTimeText, 5, 2)
            Else
                wResult &= " 00:00:00"
            End If
            wResult = DbSQLstr(wResult)
        Else
            wResult = "NULL"
        End If
        Return wResult
    End Function

    ''' <summary>
    ''' Replaces every occurrence of Woldkid in Wmother with Wnewkid, searching left to right.
    ''' Wignore switches to case-insensitive Text comparison.
    ''' </summary>
    Private Function DbBufTrans(ByVal Wmother As String, ByVal Woldkid As String, ByVal Wnewkid As String, Optional ByVal Wignore As Boolean = False) As String
        Dim wNewmother As String = ""
        Dim wOldkid_len As Integer = Len(Woldkid)
        Dim wNow As Integer = 1
        Dim wBefore As Integer = 0
        ' When both pieces have equal length, the copy is overwritten in place with the Mid
        ' statement and positions never shift. Otherwise the result is assembled piece by piece.
        If Len(Wnewkid) = wOldkid_len Then
            wNewmother = Wmother
            Do
                If Wignore = False Then
                    wBefore = InStr(wNow, Wmother, Woldkid, CompareMethod.Binary)
                Else
                    wBefore = InStr(wNow, Wmother, Woldkid, CompareMethod.Text)
                End If
                If wBefore = 0 Then Exit Do
                ' Search positions come from the unmodified Wmother, which is valid here because
                ' equal lengths keep both strings aligned.
                Mid(wNewmother, wBefore, wOldkid_len) = Wnewkid
                wNow = wBefore + wOldkid_len
            Loop
        Else
            Do
                If Wignore = False Then
                    wBefore = InStr(wNow, Wmother, Woldkid, CompareMethod.Binary)
                Else
                    wBefore = InStr(wNow, Wmother, Woldkid, CompareMethod.Text)
                End If
                ' When no further match exists, the remaining tail from wNow is appended and the
                ' loop ends.
                If wBefore = 0 Then
                    wNewmother = wNewmother & Mid(Wmother, wNow)
                    Exit Do
                End If
                ' This appends the text between the previous match and this one, followed by the
                ' replacement. For example, a'b'c with ' replaced by '' gives a'' at the first
                ' match, then b'', then the tail c, for a''b''c.
                wNewmother = wNewmother & Mid(Wmother, wNow, wBefore - wNow) & Wnewkid
                wNow = wBefore + wOldkid_len
            Loop
        End If
        Return wNewmother
    End Function

    ''' <summary>
    ''' Treats Nothing, DBNull and anything earlier than DbDateMin as no date.
    ''' </summary>
    Public Function DbIsDateNull(ByVal Wday As Object) As Boolean      '++++ geeft , indien geen geldige datum dan true
        If Wday Is Nothing Then
            Return True
        End If
        If TypeOf (Wday) Is System.DBNull Then
            Return True
        ElseIf Wday < DbDateMin Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function DbSelect(ByVal wSelectCommandText As String) As String

        If wSelectCommandText.Trim.ToLower.StartsWith("select ") Then
            ' The numbered tokens are stripped before @VALUE. Stripping @VALUE first would leave
            ' stray digits, turning @VALUE1 into 1.
            Return wSelectCommandText.Replace("@VALUE1", "").Replace("@VALUE2", "").Replace("@VALUE3", "").Replace("@VALUE", "").Replace("@AND1", "").Replace("@AND2", "").Replace("@AND3", "").Replace("@UNION", "")
        Else
            Return wSelectCommandText
        End If

    End Function

    ''' <summary>
    ''' The cache calls this when a transaction connection leaves the application cache. It is
    ''' Shared because the cache may call it outside any request or Db instance.
    ''' </summary>
    Private Shared Sub OnTransactionConnectionRemoved(ByVal key As String, ByVal value As Object, ByVal reason As System.Web.Caching.CacheItemRemovedReason)
        ' Only expiry and other removals made by the cache dispose the connection. An explicit
        ' Remove reports Removed, and in that case the code that removed the entry still uses the
        ' connection and closes it itself.
        If reason <> System.Web.Caching.CacheItemRemovedReason.Removed Then
            Dim wConnection As SqlConnection = TryCast(value, SqlConnection)
            If Not wConnection Is Nothing Then
                wConnection.Dispose()
            End If
        End If
    End Sub
#End Region

End Class
