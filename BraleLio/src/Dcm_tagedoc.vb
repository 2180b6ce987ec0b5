''' <summary>
''' Presents one row of the "tagedoc" table as typed properties backed by a DataControlManager. Each
''' getter and setter passes the table name, a column name and the current id to that manager, and
''' nothing is cached here. The id field can change at any time, which redirects every later access.
''' </summary>
Public Class Dcm_tagedoc
    Public dcm As DataControlManager
    Public tableName As String = "tagedoc"
    Public id As Integer
    ''' <summary>
    ''' Without a manager, New creates one and reads id 1 when id is 0, or the given id otherwise.
    ''' With a manager, no read happens here and an id of 0 is stored as 0.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If

            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' This sends thisId, not the id field, so a call with no argument passes 0 together with an
    ''' empty string.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' Each getter converts what DataDcmGet returns to the declared type. Each setter passes the
    ''' value, the same column name and the current id to DataDcmSet.
    ''' </summary>
    Public Property agedoc_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "agedoc_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "agedoc_id", value, id)
        End Set
    End Property
    Public Property agedoc_ridmam As Integer
        Get
            Return dcm.DataDcmGet(tableName, "agedoc_ridmam", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "agedoc_ridmam", value, id)
        End Set
    End Property
    Public Property agedoc_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "agedoc_person", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "agedoc_person", value, id)
        End Set
    End Property
    Public Property agedoc_namfil As String
        Get
            Return dcm.DataDcmGet(tableName, "agedoc_namfil", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "agedoc_namfil", value, id)
        End Set
    End Property
    Public Property agedoc_pansyn As String
        Get
            Return dcm.DataDcmGet(tableName, "agedoc_pansyn", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "agedoc_pansyn", value, id)
        End Set
    End Property
    Public Property agedoc_email As Integer
        Get
            Return dcm.DataDcmGet(tableName, "agedoc_email", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "agedoc_email", value, id)
        End Set
    End Property
    Public Property agedoc_subject As String
        Get
            Return dcm.DataDcmGet(tableName, "agedoc_subject", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "agedoc_subject", value, id)
        End Set
    End Property
    Public Property agedoc_from As String
        Get
            Return dcm.DataDcmGet(tableName, "agedoc_from", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "agedoc_from", value, id)
        End Set
    End Property
    Public Property agedoc_to As String
        Get
            Return dcm.DataDcmGet(tableName, "agedoc_to", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "agedoc_to", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Typed Object, so no conversion happens in either direction and the manager's value is handed
    ''' back exactly as returned.
    ''' </summary>
    Public Property agedoc_receivedon As Object
        Get
            Return dcm.DataDcmGet(tableName, "agedoc_receivedon", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "agedoc_receivedon", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Like agedoc_receivedon, this passes any object through to DataDcmSet without a type check.
    ''' </summary>
    Public Property agedoc_senton As Object
        Get
            Return dcm.DataDcmGet(tableName, "agedoc_senton", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "agedoc_senton", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Boolean, so the getter's result is converted to True or False on return.
    ''' </summary>
    Public Property agedoc_hasattachment As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "agedoc_hasattachment", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "agedoc_hasattachment", value, id)
        End Set
    End Property
End Class
