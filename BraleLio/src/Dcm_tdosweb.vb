''' <summary>
''' Binds eight columns of the tdosweb table to typed properties for a single row key, reading and
''' writing each through a DataControlManager by column name. New decides where values come from: a
''' caller's manager used as it is, or a new one for this table that reads the row at once, with id
''' 0 replaced by key 1. Update passes an explicit key to the manager, separate from the id field.
''' </summary>
Public Class Dcm_tdosweb
Public dcm As DataControlManager
Public tableName As String = "tdosweb"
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
''' The key defaults to 0 regardless of id, so pass id explicitly to update the row this object
''' reads.
''' </summary>
Public Sub Update(Optional ByVal thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
End Sub
Public Property dosweb_id As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dosweb_id", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dosweb_id", (value), (Id))
    End Set
End Property
Public Property dosweb_dossier As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dosweb_dossier", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dosweb_dossier", (value), (Id))
    End Set
End Property
Public Property dosweb_tag As String
    Get
        Return dcm.DataDcmGet(tableName, "dosweb_tag", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dosweb_tag", (value), (Id))
    End Set
End Property
Public Property dosweb_loc As String
    Get
        Return dcm.DataDcmGet(tableName, "dosweb_loc", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dosweb_loc", (value), (Id))
    End Set
End Property
Public Property dosweb_url As String
    Get
        Return dcm.DataDcmGet(tableName, "dosweb_url", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dosweb_url", (value), (Id))
    End Set
End Property
Public Property dosweb_user As String
    Get
        Return dcm.DataDcmGet(tableName, "dosweb_user", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dosweb_user", (value), (Id))
    End Set
End Property
Public Property dosweb_pwd As String
    Get
        Return dcm.DataDcmGet(tableName, "dosweb_pwd", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dosweb_pwd", (value), (Id))
    End Set
End Property
''' <summary>
''' dosweb_fees is Boolean, so the value from DataDcmGet is converted on Return. Under Visual Basic
''' rules a nonzero number becomes True and 0 becomes False.
''' </summary>
Public Property dosweb_fees As Boolean
    Get
        Return dcm.DataDcmGet(tableName, "dosweb_fees", (id))
    End Get
    Set(value As Boolean)
        dcm.DataDcmSet(tableName, "dosweb_fees", (value), (Id))
    End Set
End Property
End Class
