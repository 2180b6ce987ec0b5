' Maps the four tdosdgr columns to Int32 properties that read and write through a
' DataControlManager for the row given by id. The object is constructed first, either with a
' shared manager or with Nothing so that it opens its own and reads one id; after that, properties
' are set and Update is called.
Imports BrileRio

Public Class Dcm_tdosdgr

    Public dcm As DataControlManager
    Public tableName As String = "tdosdgr"
    Public id As Integer

    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        ' Passing Nothing makes this object own a new manager for tdosdgr, and an id of 0 is
        ' replaced by 1 before DataDcmRead.
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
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
    ''' Forwards thisId rather than the id field, with an empty string as the last argument.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property dosdgr_id As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dosdgr_id", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dosdgr_id", value, id)
        End Set
    End Property

    Public Property dosdgr_dossier As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dosdgr_dossier", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dosdgr_dossier", value, id)
        End Set
    End Property

    Public Property dosdgr_order As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dosdgr_order", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dosdgr_order", value, id)
        End Set
    End Property

    Public Property dosdgr_dgroup As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dosdgr_dgroup", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dosdgr_dgroup", value, id)
        End Set
    End Property


End Class
