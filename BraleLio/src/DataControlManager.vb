' Reads, inserts and updates rows of one database table, using a table definition looked up by
' name. The constructor fetches that definition and clears IsManagedDcm, which turns the data
' methods on. DataDcmRead loads a row into Dr. DataDcmGet and DataDcmSet read and write its fields
' through per-column conversions. DataDcmNew and DataDcmUpdate turn Dr back into an INSERT or
' UPDATE, skipping the key and the audit columns and filling those audit columns with the current
' time and user when the definition has HasCreateDate. DataDcmRead has to run first, because every
' later method works on Dr.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing

Imports BrileRio
Imports System.Web

Public Class DataControlManager
    Implements IDisposable

    ''' <summary>
    ''' When True, every data method skips its work: the Get methods return Nothing and DataDcmNew
    ''' returns 0.
    ''' </summary>
    Public IsManagedDcm As Boolean = True
    ''' <summary>
    ''' Supplies the table name, primary key and HasCreateDate used to build every SQL statement in
    ''' this class.
    ''' </summary>
    Public TD As TableDefinition
    Public Da As SqlClient.SqlDataAdapter = Nothing
    Public Dt As DataTable = Nothing
    ''' <summary>
    ''' The current row: loaded by DataDcmRead, changed by DataDcmSet, and the source of every value
    ''' written by DataDcmNew and DataDcmUpdate.
    ''' </summary>
    Public Dr As DataRow = Nothing
    ''' <summary>
    ''' Holds the key returned by the last DataDcmNew.
    ''' </summary>
    Public Id As Integer = 0
    Public InjectFieldName As String = ""
    Public InjectFieldValue As String = ""
    Public And1 As String = ""
    Public And2 As String = ""
    Public And3 As String = ""
    Public asyncSQLString As String = ""

    Private dbHelper As Db

#Region "Constructor"
    Sub New(DatabaseTableName As String)
        Me.dbHelper = New Db
        Me.TD = DefinitionsDcm.TDget(DatabaseTableName) ' cerco la definizione della tabella

        ' Clearing the flag is what lets the data methods act on this instance.
        Me.IsManagedDcm = False
    End Sub
#End Region

    Public Sub DataDcmRead(Optional Id As Integer = 1)
        If Not Me.IsManagedDcm Then
            ' Reads the row whose primary key equals Id; the integer is concatenated straight into
            ' the SQL.
            Me.Dr = dbHelper.DbDataRow("Select TOP 1 * From " & Me.TD.tableName & " Where " & Me.TD.PrimaryKey & "=" & Id.ToString, Nothing)
            If Me.Dr Is Nothing Then
                ' When no row matches, a row with key 1 is inserted with IDENTITY_INSERT switched
                ' on around it, and then the lookup runs again with the same Id.
                dbHelper.DbExecute("SET IDENTITY_INSERT " & Me.TD.tableName & " ON " & "INSERT INTO " & Me.TD.tableName & " (" & Me.TD.PrimaryKey & ") VALUES (1) SET IDENTITY_INSERT " & Me.TD.tableName & " OFF", True, False, False)
                Me.Dr = dbHelper.DbDataRow("Select TOP 1 * From " & Me.TD.tableName & " Where " & Me.TD.PrimaryKey & "=" & Id.ToString, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dr must already be loaded, because its table's columns decide which columns the INSERT
    ''' lists.
    ''' </summary>
    Public Function DataDcmNew(Optional userNameUpper As String = "", Optional useAsync As Boolean = False) As Integer
        Dim newId As Integer
        Dim Virgola As Boolean
        If Me.IsManagedDcm Then
            newId = 0
        Else
            Dim sqlString As String
            Virgola = False
            sqlString = "Insert Into " & Me.TD.tableName & " ("
            For Each cl As DataColumn In Me.Dr.Table.Columns
                ' The key and the audit columns are left out here; the audit columns are added
                ' below from the definition instead.
                If cl.ColumnName <> Me.TD.PrimaryKey AndAlso Not cl.ColumnName.EndsWith("createwho") AndAlso Not cl.ColumnName.EndsWith("modifywho") AndAlso Not cl.ColumnName.EndsWith("createdate") AndAlso Not cl.ColumnName.EndsWith("modifydate") AndAlso Not cl.ColumnName.EndsWith("modifytime") Then
                    If Virgola Then
                        sqlString += ","
                    End If
                    sqlString += cl.ColumnName
                    Virgola = True
                End If
            Next
            If Me.TD.HasCreateDate <> "" Then
                ' aggiunge createdate,modifydate,createwho,modifywho
                If Virgola Then sqlString += ","
                ' Audit column names come from the key by replacing id, so a key art_id gives
                ' art_createdate, art_modifydate, art_createwho and art_modifywho.
                sqlString += Me.TD.PrimaryKey.Replace("id", "createdate")
                sqlString += "," + Me.TD.PrimaryKey.Replace("id", "modifydate")
                sqlString += "," + Me.TD.PrimaryKey.Replace("id", "createwho")
                sqlString += "," + Me.TD.PrimaryKey.Replace("id", "modifywho")
            End If
            sqlString += ") VALUES ("
            Virgola = False
            ' This pass must apply the same filter in the same column order as the first, so that
            ' each value lines up with its column name.
            For Each cl As DataColumn In Me.Dr.Table.Columns
                If cl.ColumnName <> Me.TD.PrimaryKey AndAlso Not cl.ColumnName.EndsWith("createwho") AndAlso Not cl.ColumnName.EndsWith("modifywho") AndAlso Not cl.ColumnName.EndsWith("createdate") AndAlso Not cl.ColumnName.EndsWith("modifydate") AndAlso Not cl.ColumnName.EndsWith("modifytime") Then
                    If Virgola Then
                        sqlString += ","
                    End If
                    sqlString += dbHelper.QQ.SqlDataTypeColumn(cl, Me.Dr(cl.ColumnName))
                    Virgola = True
                End If
            Next
            If Me.TD.HasCreateDate <> "" Then
                If Virgola Then sqlString += ","
                ' These two values fill createdate and modifydate; SqlDateNow is used when
                ' HasCreateDate contains datetime, otherwise SqlDtNow.
                If Me.TD.HasCreateDate.Contains("datetime") Then
                    ' è datetime
                    sqlString += dbHelper.QQ.SqlDateNow
                    sqlString += "," + dbHelper.QQ.SqlDateNow
                Else
                    ' è bigint
                    sqlString += dbHelper.QQ.SqlDtNow
                    sqlString += "," + dbHelper.QQ.SqlDtNow
                End If
                ' Without a userNameUpper argument, both who columns take the session's
                ' UserNameUpper, so this path needs a current HTTP context.
                If userNameUpper = "" Then
                    sqlString += "," + dbHelper.QQ.SqlStr(CStr(HttpContext.Current.Session.Item("UserNameUpper")))
                    sqlString += "," + dbHelper.QQ.SqlStr(CStr(HttpContext.Current.Session.Item("UserNameUpper")))
                Else
                    sqlString += "," + dbHelper.QQ.SqlStr(userNameUpper)
                    sqlString += "," + dbHelper.QQ.SqlStr(userNameUpper)
                End If
            End If
            sqlString += ")"
            ' DbInsert returns the new key, which is stored so that a later DataDcmUpdate without
            ' an Id targets this row.
            Me.Id = dbHelper.DbInsert(sqlString, True, False, useAsync)
            Me.Dr(Me.TD.PrimaryKey) = Me.Id
            newId = Me.Id
        End If
        Return newId
    End Function

    Public Function DataDcmAsyncCommit() As String
        ' Returns Nothing in every case.
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets every non-key, non-audit column from Dr's current values, then refreshes the modify
    ''' audit columns.
    ''' </summary>
    Public Sub DataDcmUpdate(Optional tablename As String = "", Optional Id As Integer = 0, Optional userNameUpper As String = "")
        Dim virgola As Boolean = False
        Dim sqlString As String = ""
        Dim IsModifyTime As Boolean = False

        If Not Me.IsManagedDcm Then
            sqlString = "Update " & Me.TD.tableName & " Set "
            For Each cl As DataColumn In Me.Dr.Table.Columns
                If cl.ColumnName <> Me.TD.PrimaryKey AndAlso Not cl.ColumnName.EndsWith("createdate") AndAlso Not cl.ColumnName.EndsWith("createwho") AndAlso Not cl.ColumnName.EndsWith("modifydate") AndAlso Not cl.ColumnName.EndsWith("modifywho") Then
                    ' A modifytime column is never written from the row; it only flags that the
                    ' table has one, so its timestamp is set below.
                    If cl.ColumnName.EndsWith("modifytime") Then
                        IsModifyTime = True
                    Else
                        If virgola Then
                            sqlString += ","
                        End If
                        sqlString += cl.ColumnName & "=" & dbHelper.QQ.SqlDataTypeColumn(cl, Me.Dr(cl.ColumnName))
                        virgola = True
                    End If
                End If
            Next
            If Me.TD.HasCreateDate <> "" Then
                Dim ModifyDate As String = Me.TD.PrimaryKey.Replace("id", "modifydate")
                If Me.TD.HasCreateDate.Contains("datetime") Then
                    ' is datetime
                    sqlString += "," & ModifyDate & "=" + dbHelper.QQ.SqlDateNow
                Else
                    sqlString += "," & ModifyDate & "=" + dbHelper.QQ.SqlDtNow
                End If

                If userNameUpper = "" Then
                    ' For a key art_id, ModifyDate is art_modifydate and this Replace gives
                    ' art_modifywho; the same step below gives art_modifytime.
                    sqlString += "," & ModifyDate.Replace("date", "who") & "=" + dbHelper.QQ.SqlStr(CStr(HttpContext.Current.Session.Item("UserNameUpper")))
                Else
                    sqlString += "," & ModifyDate.Replace("date", "who") & "=" + dbHelper.QQ.SqlStr(userNameUpper)
                End If

                ' The modifytime column is set only when HasCreateDate is non-empty and the row
                ' has such a column.
                If IsModifyTime Then
                    sqlString += "," & ModifyDate.Replace("date", "time") & "=" + dbHelper.QQ.SqlDtNow()
                End If

                virgola = True
            End If
            ' An Id of 0 or 1 falls back to the key stored in Dr, so passing 1 explicitly still
            ' updates Dr's own row.
            If Id > 1 Then
                sqlString += " Where " & Me.TD.PrimaryKey & "=" & Id
            Else
                sqlString = sqlString & " Where " & Me.TD.PrimaryKey & "=" & Me.Dr(Me.TD.PrimaryKey)
            End If
            dbHelper.DbExecute(sqlString, True, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the instance is managed or no row is loaded, and otherwise the
    ''' converted field value; DataDcmGetValue below behaves the same.
    ''' </summary>
    Public Function DataDcmGet(tablename As String, fieldName As String, Optional id As Integer = 0) As Object
        Dim VReturn As Object
        If Not Me.IsManagedDcm Then
            If Me.Dr Is Nothing Then
                VReturn = Nothing
            Else
                VReturn = DataDcmRowValueGet(fieldName)
            End If
        Else
            VReturn = Nothing
        End If
        Return VReturn
    End Function

    Public Function DataDcmGetValue(tablename As String, fieldName As String, Optional id As Integer = 0) As Object
        Dim VReturn As Object
        If Not Me.IsManagedDcm Then
            If Me.Dr Is Nothing Then
                VReturn = Nothing
            Else
                VReturn = DataDcmRowValueGet(fieldName)
            End If
        Else
            VReturn = Nothing
        End If
        Return VReturn
    End Function

    ''' <summary>
    ''' Writes only into Dr in memory, so DataDcmUpdate or DataDcmNew must run to store the change;
    ''' with no row loaded it does nothing.
    ''' </summary>
    Public Sub DataDcmSet(tablename As String, fieldName As String, Value As Object, Optional id As Integer = 0)
        If Not Me.IsManagedDcm Then
            If Me.Dr IsNot Nothing Then
                DataDcmRowValueSet(fieldName, Value)
            End If
        End If
    End Sub

    Private Function DataDcmRowValueGet(fieldName As String) As Object
        ' DBNull becomes Nothing before any conversion is tried.
        If IsDBNull(Dr(fieldName)) Then Return Nothing
        ' The column definition's control code picks the conversion: 6 goes through DtToDate, 7
        ' through TmToTime and 15 through CtVarToBoolean, while other codes and unknown fields
        ' return the raw value.
        Dim cd As ColumnDefinition = DefinitionsDcm.CDget(fieldName, False)
        If cd IsNot Nothing Then
            Select Case cd.control
                Case 6
                    ' The stored value must convert to Integer, or CInt throws.
                    Return dbHelper.QQ.DtToDate(CInt(Me.Dr(fieldName)), 0)
                Case 7
                    Return dbHelper.QQ.TmToTime(CInt(Me.Dr(fieldName)))
                Case 15
                    Return dbHelper.QQ.CtVarToBoolean(Me.Dr(fieldName))
                Case Else
                    Return Me.Dr(fieldName)
            End Select
        Else
            Return Me.Dr(fieldName) ' standard
        End If
    End Function

    Private Sub DataDcmRowValueSet(fieldName As String, Value As Object)
        ' Mirrors the cases of DataDcmRowValueGet; for codes 7 and 15 Value is cast with CDate and
        ' CBool, which throw on values that don't convert.
        Dim cd As ColumnDefinition = DefinitionsDcm.CDget(fieldName, False)
        If cd IsNot Nothing Then
            Select Case cd.control
                Case 6
                    Me.Dr(fieldName) = dbHelper.QQ.DateToDt(Value)
                    Return
                Case 7
                    Me.Dr(fieldName) = dbHelper.QQ.TimeToTm(CDate(Value))
                    Return
                Case 15
                    Me.Dr(fieldName) = dbHelper.QQ.CtBooleanToInt(CBool(Value))
                    Return
                Case Else
                    Me.Dr(fieldName) = Value
                    Return
            End Select
        Else
            Me.Dr(fieldName) = Value
            Return
        End If
    End Sub

#Region "Dispose & Distruction"


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        ' The flag is set on every call, so a second Dispose finds it already true.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


#End Region

End Class
