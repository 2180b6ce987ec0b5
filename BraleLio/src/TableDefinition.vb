Imports BrileRio

''' <summary>
''' Dictionary of table definitions keyed by string. Dispose only sets disposedValue and leaves the
''' entries in place.
''' </summary>
Public Class TablesDefinitionCollection
    Inherits Dictionary(Of String, TableDefinition)
    Implements IDisposable

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

Public Class TableDefinition : Implements IDisposable

    Public tableName As String = ""
    Public fieldnameToParent As String = ""
    Public fieldnameToChild As String = ""
    Public fieldnamesOfChildTables As String = ""
    Public canCopyWithMaster As Boolean = False
    Public canDeleteWithMaster As Boolean = False
    Public rightsName As String = ""
    Public insertBrowserName As String = ""
    Public fieldnamesInReadOnly As String = ""
    Public fieldnamesToHide As String = ""
    Public formQuery As String = ""
    Public gridQuery As String = ""
    Public gridQueryOriginal As String = ""
    Public culturname As String = ""
    Public text As String = ""
    Public Prefix As String = ""
    ''' <summary>
    ''' DataControlManager derives the audit column names by replacing "id" in this name. For
    ''' example, "ord_id" gives "ord_createdate", "ord_modifydate", "ord_createwho" and
    ''' "ord_modifywho". Every occurrence of "id" in the name is replaced.
    ''' </summary>
    Public PrimaryKey As String = ""
    Public UniqueKey As String = ""
    Public UniqueKeyFormat As String = ""
    Public UniqueKeyDuplicateAllowed As Boolean = False
    Public OrderFieldname As String = ""
    ''' <summary>
    ''' This is a string, not a flag. Empty means the table has no audit columns. Text containing
    ''' "datetime" makes inserts and updates stamp with SqlDateNow; any other text makes them stamp
    ''' with SqlDtNow.
    ''' </summary>
    Public HasCreateDate As String = ""


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If

        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
