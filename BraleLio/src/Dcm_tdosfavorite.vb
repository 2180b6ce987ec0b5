''' <summary>
''' Wraps one row key of the tdosfavorite table in three typed properties, each reading and writing
''' through a DataControlManager by column name and the id field. The constructor either builds and
''' reads its own manager or shares one passed in. Update then hands the table to that manager.
''' </summary>
Public Class Dcm_tdosfavorite
Public dcm As DataControlManager
Public tableName As String = "tdosfavorite"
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
''' Passes thisId rather than the id field, so Update() with no argument sends key 0 whatever row
''' this object reads.
''' </summary>
Public Sub Update(Optional ByVal thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
End Sub
Public Property dosfav_id As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dosfav_id", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dosfav_id", (value), (Id))
    End Set
End Property
Public Property dosfav_dossier As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dosfav_dossier", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dosfav_dossier", (value), (Id))
    End Set
End Property
Public Property dosfav_user As String
    Get
        Return dcm.DataDcmGet(tableName, "dosfav_user", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dosfav_user", (value), (Id))
    End Set
End Property
End Class
