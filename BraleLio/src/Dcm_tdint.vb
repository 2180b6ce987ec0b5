' Exposes the tdint columns as typed properties over a DataControlManager, one property per
' column. Reads and writes go straight through DataDcmGet and DataDcmSet, keyed by tableName, the
' column name and id, so every access reaches the manager and nothing is kept here. The
' constructor either creates its own manager and reads one id, or borrows an existing manager
' without reading.
Imports BrileRio

Public Class Dcm_tdint

    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initializers run before the constructor body, so this value is already set when New
    ''' passes it to the DataControlManager; reassigning it later points every property at another
    ''' table name.
    ''' </summary>
    Public tableName As String = "tdint"
    Public id As Integer

    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        ' With no manager, one is created for this table and an id is read at once: New
        ' Dcm_tdint(Nothing) gives id 1 and reads 1, while New Dcm_tdint(Nothing, 7) gives id 7
        ' and reads 7.
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' A supplied manager is used as is, with no read, and id is kept even when it is 0, so
            ' New Dcm_tdint(m) addresses id 0.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' thisId defaults to 0 and is passed through unchanged; the id field is not used here, so the
    ''' id to update comes only from the caller.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property dint_id As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dint_id", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dint_id", value, id)
        End Set
    End Property

    Public Property dint_userid As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dint_userid", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dint_userid", value, id)
        End Set
    End Property

    Public Property dint_dbcrid As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dint_dbcrid", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dint_dbcrid", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This property, dint_dte and dint_dtkap are typed Object, so the getter returns whatever
    ''' DataDcmGet gives without any conversion and the setter accepts any value.
    ''' </summary>
    Public Property dint_dtb As Object
        Get
            Return dcm.DataDcmGet(tableName, "dint_dtb", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "dint_dtb", value, id)
        End Set
    End Property

    Public Property dint_dte As Object
        Get
            Return dcm.DataDcmGet(tableName, "dint_dte", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "dint_dte", value, id)
        End Set
    End Property

    Public Property dint_dagen As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dint_dagen", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dint_dagen", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The getter's result is converted implicitly to Decimal on return, just as the Int32 and
    ''' String properties convert to their own types; a value that cannot be converted raises an
    ''' exception at this point rather than inside the manager.
    ''' </summary>
    Public Property dint_op As [Decimal]
        Get
            Return dcm.DataDcmGet(tableName, "dint_op", id)
        End Get
        Set(value As [Decimal])
            dcm.DataDcmSet(tableName, "dint_op", value, id)
        End Set
    End Property

    Public Property dint_vt As [Decimal]
        Get
            Return dcm.DataDcmGet(tableName, "dint_vt", id)
        End Get
        Set(value As [Decimal])
            dcm.DataDcmSet(tableName, "dint_vt", value, id)
        End Set
    End Property

    Public Property dint_naam As String
        Get
            Return dcm.DataDcmGet(tableName, "dint_naam", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "dint_naam", value, id)
        End Set
    End Property

    Public Property dint_dbi As [Decimal]
        Get
            Return dcm.DataDcmGet(tableName, "dint_dbi", id)
        End Get
        Set(value As [Decimal])
            dcm.DataDcmSet(tableName, "dint_dbi", value, id)
        End Set
    End Property

    Public Property dint_dbis As [Decimal]
        Get
            Return dcm.DataDcmGet(tableName, "dint_dbis", id)
        End Get
        Set(value As [Decimal])
            dcm.DataDcmSet(tableName, "dint_dbis", value, id)
        End Set
    End Property

    Public Property dint_dbkap As [Decimal]
        Get
            Return dcm.DataDcmGet(tableName, "dint_dbkap", id)
        End Get
        Set(value As [Decimal])
            dcm.DataDcmSet(tableName, "dint_dbkap", value, id)
        End Set
    End Property

    Public Property dint_kapinterval As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dint_kapinterval", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dint_kapinterval", value, id)
        End Set
    End Property

    Public Property dint_kapdagen As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dint_kapdagen", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dint_kapdagen", value, id)
        End Set
    End Property

    Public Property dint_minperiode As [Decimal]
        Get
            Return dcm.DataDcmGet(tableName, "dint_minperiode", id)
        End Get
        Set(value As [Decimal])
            dcm.DataDcmSet(tableName, "dint_minperiode", value, id)
        End Set
    End Property

    Public Property dint_minren As [Decimal]
        Get
            Return dcm.DataDcmGet(tableName, "dint_minren", id)
        End Get
        Set(value As [Decimal])
            dcm.DataDcmSet(tableName, "dint_minren", value, id)
        End Set
    End Property

    Public Property dint_dtkap As Object
        Get
            Return dcm.DataDcmGet(tableName, "dint_dtkap", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "dint_dtkap", value, id)
        End Set
    End Property


End Class
