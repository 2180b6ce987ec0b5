' Loads table, column and browser definitions for one culture from the metadata tables
' tcolumn/tcolumntip, ttable/ttabletip and tbrowser, and serves lookups on them by lowercased
' name. DefinitionsLoad fills each raw DataTable and then its keyed collection, in the order
' columns, tables, browsers, so the getters below return data only after it has run. The getters
' lowercase their argument and answer a missing name with Nothing, an empty string or a "?name?"
' placeholder rather than an exception. CDget also builds and caches derived "...text" column
' definitions in CDcollection. The Cli functions append filters to a SQL text that is read from a
' file once.
Imports System.Data.SqlClient

Public Module DefinitionsDcm
    ''' <summary>
    ''' The raw rows stay available after loading; CDgetNonUnique filters CDdatatable with
    ''' DataTable.Select instead of going through CDcollection.
    ''' </summary>
    Public TDdatatable As DataTable = Nothing
    Public CDdatatable As DataTable = Nothing
    Public BDdatatable As DataTable = Nothing

    ''' <summary>
    ''' Each collection is keyed by the lowercased tag, which is why every getter lowercases its
    ''' argument before the lookup.
    ''' </summary>
    Public TDcollection As TablesDefinitionCollection
    Public CDcollection As ColumnsDefinitionCollection
    Public BDcollection As BrowsersDefinitionCollection

    Private db As New BrileRio.Db
    Private all As New All

    ''' <summary>
    ''' The three sections run one after another even if an earlier one fails, and any failure
    ''' leaves text in ErrMsg, so the result is True only when all three queries returned at least
    ''' one row.
    ''' </summary>
    Public Function DefinitionsLoad(ByVal wCultureName As String) As Boolean

        Dim ErrMsg As String = ""

        ' This is an inner join on the culture, so a column without a tip row for wCultureName is
        ' never loaded and later lookups of it return Nothing.
        CDdatatable = db.DbDataTable("select * from tcolumn,tcolumntip where coltip_column=col_id and coltip_culture=" & db.QQ.SqlStr(wCultureName))
        If CDdatatable Is Nothing OrElse CDdatatable.Rows.Count = 0 Then
            ErrMsg &= "tcolumn - tcolumntip are not installed or can not be loaded."
        Else
            For Each r As DataRow In CDdatatable.Rows
                Dim columnDefinition As New ColumnDefinition
                columnDefinition.id = r("col_id")
                columnDefinition.tablename = r("col_tablename")
                columnDefinition.tag = r("col_tag")
                columnDefinition.datatype = r("col_datatype")
                columnDefinition.maxlength = r("col_maxlength")
                ' Flag columns go through Convert.ToBoolean, while the other fields are assigned
                ' straight from the row and rely on implicit conversion to the property types.
                columnDefinition.isnullable = Convert.ToBoolean(r("col_isnullable"))
                columnDefinition.defaultvalue = r("col_defaultvalue")
                columnDefinition.textdefaultvalue = r("col_textdefaultvalue")
                columnDefinition.minimum = r("col_minimum")
                columnDefinition.maximum = r("col_maximum")
                columnDefinition.isorder = Convert.ToBoolean(r("col_isorder"))
                columnDefinition.order = r("col_order")
                columnDefinition.required = Convert.ToBoolean(r("col_required"))
                columnDefinition.format = r("col_format")
                columnDefinition.mask = r("col_mask")
                columnDefinition.expression = r("col_expression")
                columnDefinition.isidentity = Convert.ToBoolean(r("col_isidentity"))
                columnDefinition.isprimary = Convert.ToBoolean(r("col_isprimary"))
                columnDefinition.isunique = Convert.ToBoolean(r("col_isunique"))
                columnDefinition.ignoreduplicate = Convert.ToBoolean(r("col_ignoreduplicate"))
                columnDefinition.isuniqueconstraint = Convert.ToBoolean(r("col_isuniqueconstraint"))
                columnDefinition.reftablename = r("col_reftablename")
                columnDefinition.refcolumnname = r("col_refcolumnname")
                columnDefinition.browser = r("col_browser")
                columnDefinition.controlvalue1 = r("col_ctrlvalue1")
                columnDefinition.controlvalue2 = r("col_ctrlvalue2")
                columnDefinition.controlvalue3 = r("col_ctrlvalue3")
                columnDefinition.control = r("col_ctrl")
                columnDefinition.text = r("coltip_caption")
                columnDefinition.tooltip = r("coltip_tooltip")
                ' If Add throws, for example on a repeated tag, the exception is swallowed, the
                ' earlier definition stays and loading goes on with the next row.
                Try
                    CDcollection.Add(r("col_tag").ToString.ToLower, columnDefinition)
                Catch ex As Exception
                    Dim message As String = ex.Message
                End Try
            Next
        End If

        ' Each left join adds at most one matching column per row: primary, unique, any tag ending
        ' in "createdate", and the order column. A datatype of 'int' is reported as 'int32'. A
        ' table with two primary columns yields two rows for the same tab_tag, and only the first
        ' reaches TDcollection because the second Add fails.
        Dim qRead As String = "select ttable.*, tabtip_caption, primarykey=colprimary.col_tag, uniquekey=colunique.col_tag, mask=colunique.col_mask, ignoreduplicate=colunique.col_ignoreduplicate, " &
         " coldatatype= case when colcreatedate.col_datatype='int' then 'int32' else colcreatedate.col_datatype end, " &
         "orderfieldname = colisorder.col_tag " &
         "from ttable " &
         " inner join ttabletip on (tabtip_table=tab_id and tabtip_culture=" & db.QQ.SqlStr(wCultureName) & ") " &
         "left outer join tcolumn as colprimary on (colprimary.col_tablename=tab_tag and colprimary.col_isprimary=1) " &
         "left outer join tcolumn as colunique on (colunique.col_tablename=tab_tag and colunique.col_isunique=1) " &
         "left outer join tcolumn as colcreatedate on (colcreatedate.col_tablename=tab_tag and colcreatedate.col_tag like '%createdate') " &
         "left outer join tcolumn as colisorder on (colisorder.col_tablename=tab_tag and colisorder.col_isorder=1) " &
         "order by tab_tag"
        TDdatatable = db.DbDataTable(qRead)

        If TDdatatable Is Nothing OrElse TDdatatable.Rows.Count = 0 Then
            ErrMsg = "ttable - ttabletip are not installed or can not be loaded."
        Else
            For Each r As DataRow In TDdatatable.Rows
                Dim tableDefinition As New TableDefinition

                tableDefinition.tableName = r("tab_tag")
                tableDefinition.Prefix = r("tab_prefix")
                tableDefinition.fieldnameToParent = r("tab_parent")
                tableDefinition.fieldnameToChild = r("tab_child")
                tableDefinition.fieldnamesOfChildTables = r("tab_reference")
                tableDefinition.canCopyWithMaster = r("tab_cancopy")
                tableDefinition.canDeleteWithMaster = r("tab_candelete")
                ' The rights name is always left empty at load time; nothing read from ttable
                ' feeds it.
                tableDefinition.rightsName = ""
                tableDefinition.insertBrowserName = r("tab_browser")
                tableDefinition.fieldnamesInReadOnly = r("tab_readonly")
                tableDefinition.fieldnamesToHide = r("tab_hide")
                tableDefinition.formQuery = r("tab_formquery")
                tableDefinition.gridQuery = r("tab_gridquery")
                tableDefinition.gridQueryOriginal = r("tab_gridquery")
                ' Each table definition records the culture it was loaded for, which is the same
                ' value used in the ttabletip join.
                tableDefinition.culturname = wCultureName
                tableDefinition.text = r("tabtip_caption")
                ' Columns from the left joins are DBNull when the table has no matching column,
                ' and in that case the property is not assigned at all.
                If Not IsDBNull(r("primarykey")) Then tableDefinition.PrimaryKey = r("primarykey")
                If Not IsDBNull(r("uniquekey")) Then
                    If Not IsDBNull(r("uniquekey")) Then tableDefinition.UniqueKey = r("uniquekey")
                    If Not IsDBNull(r("mask")) Then tableDefinition.UniqueKeyFormat = r("mask")
                    If Not IsDBNull(r("ignoreduplicate")) Then tableDefinition.UniqueKeyDuplicateAllowed = r("ignoreduplicate")
                End If
                ' HasCreateDate receives the mapped type name of the column whose tag ends in
                ' "createdate", for example "int32" for an int column, and is set only when such a
                ' column exists.
                If Not IsDBNull(r("coldatatype")) Then tableDefinition.HasCreateDate = r("coldatatype")
                If Not IsDBNull(r("orderfieldname")) Then tableDefinition.OrderFieldname = r("orderfieldname")

                Try
                    TDcollection.Add(r("tab_tag").ToString.ToLower, tableDefinition)
                Catch ex As Exception
                End Try

            Next
        End If

        ' Browser rows are not filtered by culture, so every row of tbrowser is loaded whatever
        ' wCultureName is.
        BDdatatable = db.DbDataTable("select * from tbrowser")
        If BDdatatable Is Nothing OrElse BDdatatable.Rows.Count = 0 Then
            ErrMsg &= "tbrowser is not installed or can not be loaded."
        Else
            For Each r As DataRow In BDdatatable.Rows
                Dim browserDefinition As New BrowserDefinition
                browserDefinition.browserName = r("browser_tag")
                browserDefinition.fillAll = r("browser_allrows")
                browserDefinition.tableName = r("browser_tablename")
                browserDefinition.primaryKey = r("browser_primary")
                browserDefinition.columnName = r("browser_value")
                browserDefinition.displayFieldname = r("browser_display")
                browserDefinition.displayFieldnameIsDuplicate = r("browser_canduplicate")
                browserDefinition.fieldnamesToHide = r("browser_hide")
                browserDefinition.fieldnamesInReadOnly = r("browser_readonly")
                browserDefinition.idQuery = r("browser_idquery")
                browserDefinition.likeQuery = r("browser_likequery")
                browserDefinition.likeQueryOriginal = r("browser_likequery")
                ' Unlike the two loops above, this Add is not wrapped in Try, so an exception from
                ' it leaves DefinitionsLoad without a result.
                BDcollection.Add(r("browser_tag").ToString.ToLower, browserDefinition)
            Next
        End If

        If ErrMsg <> "" Then
            DefinitionsLoad = False
        Else
            DefinitionsLoad = True
        End If

    End Function

    ''' <summary>
    ''' An empty name and a name missing from TDcollection both give Nothing; the failed lookup is
    ''' caught rather than checked in advance.
    ''' </summary>
    Public Function TDget(ByVal wTablename As String) As TableDefinition
        If wTablename = "" Then Return Nothing
        Dim TableDefinition As TableDefinition
        Try
            TableDefinition = TDcollection.Item(wTablename.ToLower)
        Catch ex As Exception
            TableDefinition = Nothing
        End Try
        Return TableDefinition
    End Function
    Public Function TDgetCaption(ByVal wTablename As String) As String
        ' The placeholder makes a missing caption visible on screen: "Orders" with no definition
        ' shows as "?orders?", and an empty name shows as "??".
        If wTablename = "" Then Return "?" & wTablename.ToLower & "?"
        Dim TableDefinition As TableDefinition
        Try
            TableDefinition = TDcollection.Item(wTablename.ToLower)
        Catch ex As Exception
            TableDefinition = Nothing
        End Try
        If TableDefinition IsNot Nothing Then
            Return TableDefinition.text
        Else
            Return "?" & wTablename.ToLower & "?"
        End If
    End Function

    Public Function CDget(ByVal wColumnName As String, Optional errMsg As Boolean = False) As ColumnDefinition
        If wColumnName = "" Then Return Nothing
        Dim columnname As String = wColumnName.ToLower
        ' Names starting with "ghost_" never get a definition, whatever CDcollection holds.
        If columnname.StartsWith("ghost_") Then Return Nothing
        ' Only a trailing "text" is removed, so "cust_nametext" looks up "cust_name". A name that
        ' contains "text" but does not end with it is looked up as it is.
        If columnname.EndsWith("text") Then
            columnname = columnname.Substring(0, columnname.Length - 4)
        End If
        Dim columndefinition As ColumnDefinition
        Try
            columndefinition = CDcollection.Item(columnname)
        Catch ex As Exception
            columndefinition = Nothing
        End Try
        ' For a name ending in "text" the base definition is copied as an nvarchar column with
        ' control 19 and the base's textdefaultvalue as its default. The copy is stored under the
        ' full lowercased name, so "Cust_NameText" builds and caches "cust_nametext" once and
        ' later calls return that same object. Such a key is only reached here when the base
        ' "cust_name" exists, and a name that is just "text" becomes an empty key and returns
        ' Nothing.
        If columndefinition IsNot Nothing Then
            If wColumnName.ToLower.EndsWith("text") Then
                If Not CDcollection.ContainsKey(wColumnName.ToLower) Then
                    Dim columnDefinitionText As ColumnDefinition = CType(columndefinition.Clone(), ColumnDefinition)
                    ' The copy keeps the caller's casing in tag, while its collection key is
                    ' lowercased.
                    columnDefinitionText.tag = wColumnName
                    columnDefinitionText.datatype = "nvarchar"
                    columnDefinitionText.control = 19
                    columnDefinitionText.defaultvalue = columndefinition.textdefaultvalue
                    columnDefinitionText.ignoreduplicate = False
                    CDcollection.Add(wColumnName.ToLower, columnDefinitionText)
                    Return columnDefinitionText
                Else
                    Return CDcollection.Item(wColumnName.ToLower)
                End If
            Else
                Return columndefinition
            End If
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' This is a plain lookup with no "ghost_" check, no "text" stripping and no derived copy, so a
    ''' "...text" name is found only after CDget has cached it.
    ''' </summary>
    Public Function CDcollectionGet(ByVal wColumnName As String, Optional errMsg As Boolean = False) As ColumnDefinition
        If wColumnName = "" Then Return Nothing
        Dim columndefinition As ColumnDefinition
        Try
            columndefinition = CDcollection.Item(wColumnName.ToLower)
        Catch ex As Exception
            columndefinition = Nothing
        End Try
        Return columndefinition
    End Function
    ''' <summary>
    ''' The lookup is direct, so a "...text" name gets its caption only after CDget has added it;
    ''' before that the result is "?name?".
    ''' </summary>
    Public Function CDgetCaption(ByVal wColumnname As String) As String
        If wColumnname = "" Then Return "?" & wColumnname.ToLower & "?"
        Dim ColumnDefinition As ColumnDefinition
        Try
            ColumnDefinition = CDcollection.Item(wColumnname.ToLower)
        Catch ex As Exception
            ColumnDefinition = Nothing
        End Try
        If ColumnDefinition IsNot Nothing Then
            Return ColumnDefinition.text
        Else
            Return "?" & wColumnname.ToLower & "?"
        End If
    End Function
    ''' <summary>
    ''' A missing or empty name gives an empty tooltip instead of a placeholder, so callers can show
    ''' it without checking.
    ''' </summary>
    Public Function CDgetToolTip(ByVal wColumnname As String) As String
        If wColumnname = "" Then Return ""
        Dim ColumnDefinition As ColumnDefinition
        Try
            ColumnDefinition = CDcollection.Item(wColumnname.ToLower)
        Catch ex As Exception
            ColumnDefinition = Nothing
        End Try
        If ColumnDefinition IsNot Nothing Then
            Return ColumnDefinition.tooltip
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Rows are scanned in the order they have in CDdatatable. The first one that is not identity,
    ''' primary, unique or nullable and has an empty col_reftablename is returned from CDcollection.
    ''' If no row qualifies, or the name is empty, the result is Nothing.
    ''' </summary>
    Public Function CDgetNonUnique(ByVal wTableName As String) As ColumnDefinition
        CDgetNonUnique = Nothing
        If wTableName = "" Then Exit Function
        Dim rows() As DataRow = CDdatatable.Select("col_tablename=" & db.QQ.SqlStr(wTableName.ToLower))
        For i As Integer = 0 To rows.GetUpperBound(0)
            If rows(i)("col_isidentity") = 0 AndAlso rows(i)("col_isprimary") = 0 AndAlso rows(i)("col_isunique") = 0 AndAlso rows(i)("col_isnullable") = 0 AndAlso rows(i)("col_reftablename") = "" Then
                CDgetNonUnique = CDcollection.Item(rows(i)("col_tag"))
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' An empty name gives Nothing silently, but a name missing from BDcollection also shows a
    ''' critical message box before Nothing is returned.
    ''' </summary>
    Public Function BDget(ByVal wBrowsername As String) As BrowserDefinition
        If wBrowsername = "" Then Return Nothing
        Dim browserDefinition As BrowserDefinition
        Try
            browserDefinition = BDcollection.Item(wBrowsername.ToLower)
        Catch ex As Exception
            browserDefinition = Nothing
            MsgBox("Browserdefinition is not found.", MsgBoxStyle.Critical)
        End Try
        Return browserDefinition
    End Function

    ' Metadata
    Public Function CliSelectReferenceColumnsQuery() As String
        ' Static locals keep the path and the query text between calls, so the file is read on the
        ' first call only. If that read yields an empty string, it is tried again on the next
        ' call.
        Static pathMetadata As String = PathPgm & "CliSelectReferenceColumns.sql"
        Static SqlQuery As String = ""
        If SqlQuery = "" Then SqlQuery = all.FileGetText(pathMetadata, False)
        Return SqlQuery
    End Function
    ''' <summary>
    ''' whereClause is appended with nothing added, so the caller must supply its leading " where"
    ''' and any spacing.
    ''' </summary>
    Public Function CliSelectReferenceColumns(ByVal whereClause As String) As DataTable
        Dim qselect As String = CliSelectReferenceColumnsQuery() & whereClause
        Return db.DbDataTable(qselect)
    End Function
    Public Function CliReferenceColumnsForPrimaryKeyColumn(ByVal forPrimaryKeyColumnname As String) As DataTable
        ' The column name is lowercased before it is compared with ic.COLUMN_NAME.
        Dim qNames As String = CliSelectReferenceColumnsQuery() & " where ic.COLUMN_NAME=" & db.QQ.SqlStr(forPrimaryKeyColumnname.ToLower)
        Return db.DbDataTable(qNames)
    End Function
    Public Function CliReferenceColumnsForPrimaryKeyOfTable(ByVal forPrimaryKeyOfTablename As String) As DataTable
        ' Besides matching the table name, rows are kept only where rst.name is not empty.
        Dim qNames As String = CliSelectReferenceColumnsQuery() & " where rst.name<>'' and ic.TABLE_NAME=" & db.QQ.SqlStr(forPrimaryKeyOfTablename.ToLower)
        Return db.DbDataTable(qNames)
    End Function
    Public Function CliReferenceColumnsForSecondaryKeycolumn(ByVal forSecondaryKeyColumnname As String) As DataRow
        Dim qNames As String = CliSelectReferenceColumnsQuery() & " where rsc.name=" & db.QQ.SqlStr(forSecondaryKeyColumnname.ToLower)
        ' Only one row is returned through DbDataRow, even if the query matches several.
        Return db.DbDataRow(qNames, Nothing)
    End Function
    Public Function CliReferenceColumnsForSecondaryKeyOfTable(ByVal forSecondaryKeyOfTablename As String) As DataTable
        Dim qNames As String = CliSelectReferenceColumnsQuery() & " where rst.name=" & db.QQ.SqlStr(forSecondaryKeyOfTablename.ToLower)
        Return db.DbDataTable(qNames)
    End Function
End Module
