''' <summary>
''' Presents one row of the tquery table as typed properties backed by a DataControlManager held in
''' dcm. Each getter and setter forwards to the manager, passing tableName, its own column name and
''' the current id, so the row a property touches is whatever id holds at that moment. The
''' constructor decides whether the manager is created and loaded here or shared from the caller,
''' and Update hands the row back to the manager through DataDcmUpdate.
''' </summary>
Public Class Dcm_tquery
    Public dcm As DataControlManager
    ''' <summary>
    ''' Passed as the table argument in every manager call, so reassigning this public field
    ''' retargets all properties and Update at once.
    ''' </summary>
    Public tableName As String = "tquery"
    ''' <summary>
    ''' Row key given to every DataDcmGet and DataDcmSet call; changing it moves all property reads
    ''' and writes to another row without any new read.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' With no manager, it creates one for tableName, turns the default id of 0 into 1, and calls
    ''' DataDcmRead for that row before any property is used; with a shared manager it stores both
    ''' arguments as given, so id may stay 0 and no read happens here.
    ''' </summary>
    Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then Me.id = 1 Else Me.id = id
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' Sends tableName, thisId and an empty string to DataDcmUpdate; the key passed is thisId,
    ''' which is 0 when omitted, not the id field.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    '-------------------------------------------------------+
    '                       FIELDS                          |
    '-------------------------------------------------------+
#Region "Fields"
    ''' <summary>
    ''' Every property below follows this pattern: the getter returns DataDcmGet for its column at
    ''' the current id, converted to the declared type where it differs, and the setter passes the
    ''' value to DataDcmSet with the same column and id.
    ''' </summary>
    Public Property q_id As Integer
        Get
            Return (dcm.DataDcmGet(tableName, "q_id", id))
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "q_id", value, id)
        End Set
    End Property
    Public Property q_tag As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_tag", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_tag", value, id)
        End Set
    End Property
    Public Property q_group As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_group", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_group", value, id)
        End Set
    End Property
    Public Property q_description As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_description", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_description", value, id)
        End Set
    End Property
    Public Property q_xmlfile As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_xmlfile", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_xmlfile", value, id)
        End Set
    End Property
    ''' <summary>
    ''' q_val1 through q_val10 are ten string columns of identical form, differing only in the
    ''' column name passed to the manager.
    ''' </summary>
    Public Property q_val1 As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_val1", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_val1", value, id)
        End Set
    End Property
    Public Property q_val2 As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_val2", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_val2", value, id)
        End Set
    End Property
    Public Property q_val3 As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_val3", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_val3", value, id)
        End Set
    End Property
    Public Property q_val4 As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_val4", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_val4", value, id)
        End Set
    End Property
    Public Property q_val5 As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_val5", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_val5", value, id)
        End Set
    End Property
    Public Property q_val6 As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_val6", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_val6", value, id)
        End Set
    End Property
    Public Property q_val7 As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_val7", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_val7", value, id)
        End Set
    End Property
    Public Property q_val8 As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_val8", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_val8", value, id)
        End Set
    End Property
    Public Property q_val9 As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_val9", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_val9", value, id)
        End Set
    End Property
    Public Property q_val10 As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_val10", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_val10", value, id)
        End Set
    End Property
    Public Property q_createwho As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_createwho", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_createwho", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Declared with no type, so it is Object and the manager's value is returned without
    ''' conversion; q_modifydate behaves the same way.
    ''' </summary>
    Public Property q_createdate
        Get
            Return (dcm.DataDcmGet(tableName, "q_createdate", id))
        End Get
        Set(value)
            dcm.DataDcmSet(tableName, "q_createdate", value, id)
        End Set
    End Property
    Public Property q_modifywho As String
        Get
            Return (dcm.DataDcmGet(tableName, "q_modifywho", id))
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "q_modifywho", value, id)
        End Set
    End Property
    Public Property q_modifydate
        Get
            Return (dcm.DataDcmGet(tableName, "q_modifydate", id))
        End Get
        Set(value)
            dcm.DataDcmSet(tableName, "q_modifydate", value, id)
        End Set
    End Property
#End Region
End Class
