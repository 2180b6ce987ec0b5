''' <summary>
''' Gives typed access to five columns of one tdosvar row through a DataControlManager, each
''' property passing its column name and the id field. A manager passed to New is shared and left
''' unread. Without one, New creates a manager and reads the row, using key 1 when no id is given.
''' Update passes its own argument as the key, not the id field.
''' </summary>
Public Class Dcm_tdosvar
Public dcm As DataControlManager
Public tableName As String = "tdosvar"
Public id As Integer
Public Sub New(dcm As DataControlManager, Optional ByVal id As Integer = 0)
    If (dcm Is Nothing) Then
        Me.dcm = New DataControlManager(tableName)
        If (id = 0) Then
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
''' Update() with no argument sends key 0 even when id holds another row, so pass id to target the
''' row read in New.
''' </summary>
Public Sub Update(Optional ByVal thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
End Sub
Public Property dosvar_id As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dosvar_id", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dosvar_id", (value), (Id))
    End Set
End Property
Public Property dosvar_dossier As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dosvar_dossier", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dosvar_dossier", (value), (Id))
    End Set
End Property
Public Property dosvar_order As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dosvar_order", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dosvar_order", (value), (Id))
    End Set
End Property
Public Property dosvar_varia As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dosvar_varia", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dosvar_varia", (value), (Id))
    End Set
End Property
Public Property dosvar_item As String
    Get
        Return dcm.DataDcmGet(tableName, "dosvar_item", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dosvar_item", (value), (Id))
    End Set
End Property
End Class
