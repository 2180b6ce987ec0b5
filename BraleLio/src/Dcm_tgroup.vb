' Exposes the tgroup row's columns as typed properties that read and write through a
' DataControlManager by table name, column and row id. The constructor creates and loads a
' manager, mapping id 0 to row 1, unless one is supplied, in which case it uses it and the given
' id without reading.
Imports CsnDb.Cmds.Cmds

Public Class Dcm_tgroup
    Public dcm As DataControlManager
    Public tableName As String = "tgroup"
    Public id As Integer
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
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
    ''' Passes thisId, default 0, and an empty string to DataDcmUpdate. The id field is not
    ''' involved.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    Public Property gro_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "gro_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "gro_id", value, id)
        End Set
    End Property
    Public Property gro_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "gro_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "gro_tag", value, id)
        End Set
    End Property
    Public Property gro_code As Integer
        Get
            Return dcm.DataDcmGet(tableName, "gro_code", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "gro_code", value, id)
        End Set
    End Property
    Public Property gro_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "gro_dossier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "gro_dossier", value, id)
        End Set
    End Property
End Class
