' Gives typed access to the tdosdos columns, four Int32 properties and one String, by forwarding
' each get and set to a DataControlManager together with tableName, the column name and id. The
' constructor decides where the manager comes from and which id is addressed, while Update
' forwards a separate id argument.
Imports BrileRio

Public Class Dcm_tdosdos

    Public dcm As DataControlManager
    Public tableName As String = "tdosdos"
    Public id As Integer

    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' Sharing the caller's manager skips DataDcmRead here, and an omitted id stays 0
            ' instead of becoming 1 as it does in the other branch.
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property dosdos_id As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dosdos_id", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dosdos_id", value, id)
        End Set
    End Property

    Public Property dosdos_order As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dosdos_order", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dosdos_order", value, id)
        End Set
    End Property

    Public Property dosdos_dossier As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dosdos_dossier", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dosdos_dossier", value, id)
        End Set
    End Property

    Public Property dosdos_todossier As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dosdos_todossier", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dosdos_todossier", value, id)
        End Set
    End Property

    Public Property dosdos_memo1 As String
        Get
            ' The String getter converts the manager's result implicitly, and each access calls
            ' the manager again because nothing is cached.
            Return dcm.DataDcmGet(tableName, "dosdos_memo1", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "dosdos_memo1", value, id)
        End Set
    End Property


End Class
