' Exposes the columns of one tdbcr row as properties backed by a DataControlManager. The
' constructor picks the manager and row id: it creates and reads a manager when none is given, or
' adopts the caller's manager without reading. From then on every getter calls DataDcmGet and
' every setter calls DataDcmSet, each with tableName, a column literal and the id field read at
' that moment. Nothing is written back until Update calls DataDcmUpdate. Several wrappers can
' share one manager when it is passed into the constructor.
Imports BrileRio

Public Class Dcm_tdbcr

    ''' <summary>
    ''' This is a public field that callers can replace. Every property and Update dereference it,
    ''' so if it is Nothing, any of them throws a NullReferenceException.
    ''' </summary>
    Public dcm As DataControlManager
    Public tableName As String = "tdbcr"

    ''' <summary>
    ''' The row key is read on each property call rather than captured. Assigning a new id makes the
    ''' same object, with the same manager, address another row.
    ''' </summary>
    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        ' Only this branch substitutes row 1 for id 0 and calls DataDcmRead. For example,
        ' New(Nothing) reads row 1, while New(existingDcm) keeps id 0 and relies on whatever the
        ' shared manager already holds.
        If dcm Is Nothing Then
            'New
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            'Read
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' An adopted manager is used as-is. No read happens, so its contents come from whoever
            ' created it.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ' update to database
    Public Sub Update(Optional thisId As Integer = 0)
        ' thisId defaults to 0 and is unrelated to Me.id, so Update() passes 0 to DataDcmUpdate.
        ' Values set through the properties reach DataDcmUpdate only through this method.
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' This is a column, not the key this object uses. Writing dbcr_id goes through DataDcmSet at
    ''' row id and leaves the id field as it was.
    ''' </summary>
    Public Property dbcr_id As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_id", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_id", value, id)
        End Set
    End Property

    Public Property dbcr_userid As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_userid", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_userid", value, id)
        End Set
    End Property

    Public Property dbcr_bildosid As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_bildosid", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_bildosid", value, id)
        End Set
    End Property

    Public Property dbcr_type As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_type", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_type", value, id)
        End Set
    End Property

    Public Property dbcr_typerente As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_typerente", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_typerente", value, id)
        End Set
    End Property

    ''' <summary>
    ''' If DataDcmGet yields Nothing, the conversion to String returns Nothing rather than an empty
    ''' string, so callers that compare or trim the result need a null check.
    ''' </summary>
    Public Property dbcr_groep As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_groep", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "dbcr_groep", value, id)
        End Set
    End Property

    Public Property dbcr_groeporde As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_groeporde", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_groeporde", value, id)
        End Set
    End Property

    ''' <summary>
    ''' A non-Integer numeric result is converted on return using round-half-to-even, so 2.5 becomes
    ''' 2 and 3.5 becomes 4.
    ''' </summary>
    Public Property dbcr_nr As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_nr", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_nr", value, id)
        End Set
    End Property

    Public Property dbcr_nrid As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_nrid", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_nrid", value, id)
        End Set
    End Property

    Public Property dbcr_nrinc As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_nrinc", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_nrinc", value, id)
        End Set
    End Property

    Public Property dbcr_dbcrinc As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_dbcrinc", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_dbcrinc", value, id)
        End Set
    End Property

    Public Property dbcr_dbcradm As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_dbcradm", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_dbcradm", value, id)
        End Set
    End Property

    Public Property dbcr_dbcrkap As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_dbcrkap", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_dbcrkap", value, id)
        End Set
    End Property

    Public Property dbcr_munt As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_munt", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_munt", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This is typed Object, so the getter returns exactly what DataDcmGet yields, with no
    ''' conversion. Nothing or any other type reaches the caller, who must convert it.
    ''' </summary>
    Public Property dbcr_dttitel As Object
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_dttitel", id)
        End Get
        Set(value As Object)
            Me.dcm.DataDcmSet(tableName, "dbcr_dttitel", value, id)
        End Set
    End Property

    Public Property dbcr_com As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_com", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "dbcr_com", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This is declared Decimal, like the other amount-style columns here, so values such as 0.1
    ''' and 0.2 add to exactly 0.3 without binary rounding.
    ''' </summary>
    Public Property dbcr_dbcr As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_dbcr", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_dbcr", value, id)
        End Set
    End Property

    Public Property dbcr_dbcrcvt As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_dbcrcvt", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_dbcrcvt", value, id)
        End Set
    End Property

    Public Property dbcr_dbcrs As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_dbcrs", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_dbcrs", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Like the other Object-typed properties, the setter forwards any value unchecked. Validation
    ''' of type or range, if any, is left to DataDcmSet.
    ''' </summary>
    Public Property dbcr_dtafr As Object
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_dtafr", id)
        End Get
        Set(value As Object)
            Me.dcm.DataDcmSet(tableName, "dbcr_dtafr", value, id)
        End Set
    End Property

    Public Property dbcr_volgorde As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_volgorde", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "dbcr_volgorde", value, id)
        End Set
    End Property

    Public Property dbcr_regel As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_regel", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "dbcr_regel", value, id)
        End Set
    End Property

    ''' <summary>
    ''' dbcr_dbcrid is another Integer column read at the current id. It has no effect on which row
    ''' this object addresses.
    ''' </summary>
    Public Property dbcr_dbcrid As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_dbcrid", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_dbcrid", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The value passes through untyped. A caller assigning it to a typed variable gets VB's
    ''' runtime conversion at that point, not here.
    ''' </summary>
    Public Property dbcr_dtint As Object
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_dtint", id)
        End Get
        Set(value As Object)
            Me.dcm.DataDcmSet(tableName, "dbcr_dtint", value, id)
        End Set
    End Property

    Public Property dbcr_dbi As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_dbi", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_dbi", value, id)
        End Set
    End Property

    Public Property dbcr_dbis As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_dbis", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_dbis", value, id)
        End Set
    End Property

    Public Property dbcr_minperiode As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_minperiode", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_minperiode", value, id)
        End Set
    End Property

    Public Property dbcr_minren As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_minren", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_minren", value, id)
        End Set
    End Property

    Public Property dbcr_voorberekend As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_voorberekend", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_voorberekend", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This Object-typed property also passes Nothing through unchanged, both when read and when
    ''' written.
    ''' </summary>
    Public Property dbcr_strafb As Object
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafb", id)
        End Get
        Set(value As Object)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafb", value, id)
        End Set
    End Property

    ''' <summary>
    ''' A non-Boolean result is converted on return: any nonzero number gives True, 0 gives False,
    ''' and the strings "True" and "False" parse to their values.
    ''' </summary>
    Public Property dbcr_strafok As Boolean
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafok", id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafok", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The column literal must match a column of the table the manager serves. The property name
    ''' itself is never sent, so renaming it alone keeps the same column.
    ''' </summary>
    Public Property dbcr_straftabel As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_straftabel", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_straftabel", value, id)
        End Set
    End Property

    Public Property dbcr_strafpct As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafpct", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafpct", value, id)
        End Set
    End Property

    Public Property dbcr_strafmin As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafmin", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafmin", value, id)
        End Set
    End Property

    Public Property dbcr_strafmax As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafmax", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafmax", value, id)
        End Set
    End Property

    Public Property dbcr_strafadm As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafadm", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafadm", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Setting this on an object built with a shared manager changes the value seen by every other
    ''' wrapper that reads the same manager, table and id.
    ''' </summary>
    Public Property dbcr_strafonren As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafonren", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafonren", value, id)
        End Set
    End Property

    Public Property dbcr_strafonrenmin As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafonrenmin", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafonrenmin", value, id)
        End Set
    End Property

    Public Property dbcr_strafbtwvoet As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafbtwvoet", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafbtwvoet", value, id)
        End Set
    End Property

    Public Property dbcr_strafbtw As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafbtw", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafbtw", value, id)
        End Set
    End Property

    Public Property dbcr_strafbtwadm As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafbtwadm", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafbtwadm", value, id)
        End Set
    End Property

    Public Property dbcr_strafbtws As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafbtws", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafbtws", value, id)
        End Set
    End Property

    Public Property dbcr_strafbtwadms As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafbtwadms", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafbtwadms", value, id)
        End Set
    End Property

    Public Property dbcr_cn As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_cn", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "dbcr_cn", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This is the last Object-typed column. As with the others, the value crosses the wrapper
    ''' unconverted in both directions.
    ''' </summary>
    Public Property dbcr_strafdt As Object
        Get
            Return Me.dcm.DataDcmGet(tableName, "dbcr_strafdt", id)
        End Get
        Set(value As Object)
            Me.dcm.DataDcmSet(tableName, "dbcr_strafdt", value, id)
        End Set
    End Property

End Class
