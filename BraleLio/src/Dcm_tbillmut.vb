''' <summary>
''' Maps one row of the tbillmut table onto typed properties, and every read and write goes through
''' a DataControlManager. The constructor either builds its own manager and loads a row, or adopts a
''' caller's manager without loading anything. Each property passes tableName, a literal column name
''' and the current id to DataDcmGet or DataDcmSet. Update hands the table to DataDcmUpdate.
''' </summary>
Public Class Dcm_tbillmut
    Public dcm As DataControlManager
    Public tableName As String = "tbillmut"
    ''' <summary>
    ''' Every accessor reads this at call time, so assigning a new id sends all later gets and sets
    ''' to that row without any reload.
    ''' </summary>
    Public id As Integer

    Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            ' tableName already holds "tbillmut" here because field initializers run before the
            ' constructor body.
            Me.dcm = New DataControlManager(tableName)
            ' Only a self-built manager turns 0 into 1: New(Nothing) loads row 1, and New(Nothing,
            ' 7) loads row 7.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' A supplied manager is used as is and no DataDcmRead is issued, so New(mgr) keeps id
            ' 0 and works on whatever mgr already holds.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Forwards thisId, which is 0 unless given, with the table name and an empty string; the id
    ''' field is not passed.
    ''' </summary>
    Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property billmu_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmu_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmu_id", value, id)
        End Set
    End Property

    Public Property billmu_billheader As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmu_billheader", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmu_billheader", value, id)
        End Set
    End Property

    Public Property billmu_rulesale As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmu_rulesale", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmu_rulesale", value, id)
        End Set
    End Property

    Public Property billmu_rule As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmu_rule", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmu_rule", value, id)
        End Set
    End Property

    Public Property billmu_ledger As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmu_ledger", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmu_ledger", value, id)
        End Set
    End Property

    Public Property billmu_catcode As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmu_catcode", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmu_catcode", value, id)
        End Set
    End Property

    Public Property billmu_staff As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmu_staff", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmu_staff", value, id)
        End Set
    End Property

    Public Property billmu_office As Integer
        Get
            Return dcm.DataDcmGet(tableName, "billmu_office", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "billmu_office", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Decimal columns use the same two calls, and the getter's result is converted to Decimal on
    ''' return.
    ''' </summary>
    Public Property billmu_vatpct As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billmu_vatpct", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billmu_vatpct", value, id)
        End Set
    End Property

    Public Property billmu_dbcr As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "billmu_dbcr", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "billmu_dbcr", value, id)
        End Set
    End Property

End Class
