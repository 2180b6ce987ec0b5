' Wraps one row of the tform table in typed properties that forward each read and write to a
' DataControlManager by table name, column name and row id. Construction either creates a manager
' for tform and reads the row, or reuses a caller's manager and id as they are. Update writes back
' through the manager using the id given to Update.
Imports CsnDb.Cmds.Cmds

Public Class Dcm_tform
    Public dcm As DataControlManager
    Public tableName As String = "tform"
    Public id As Integer
    ''' <summary>
    ''' A missing manager means a new one for tform, with id 0 turned into 1 before DataDcmRead
    ''' runs. A supplied manager is used with the id unchanged and no read.
    ''' </summary>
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
    ''' Called as Update() it passes 0, not the id field, to DataDcmUpdate.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    Public Property for_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "for_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "for_id", value, id)
        End Set
    End Property
    Public Property for_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "for_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "for_tag", value, id)
        End Set
    End Property
    Public Property for_sex As Integer
        Get
            Return dcm.DataDcmGet(tableName, "for_sex", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "for_sex", value, id)
        End Set
    End Property
    Public Property for_title As Integer
        Get
            Return dcm.DataDcmGet(tableName, "for_title", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "for_title", value, id)
        End Set
    End Property
    Public Property for_residence As Integer
        Get
            Return dcm.DataDcmGet(tableName, "for_residence", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "for_residence", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The only Boolean property in this class. The getter's result is converted to Boolean on
    ''' return, so dcm must hold something that converts.
    ''' </summary>
    Public Property for_plural As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "for_plural", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "for_plural", value, id)
        End Set
    End Property
    Public Property for_code As Integer
        Get
            Return dcm.DataDcmGet(tableName, "for_code", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "for_code", value, id)
        End Set
    End Property
    Public Property for_resdagv As Integer
        Get
            Return dcm.DataDcmGet(tableName, "for_resdagv", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "for_resdagv", value, id)
        End Set
    End Property
End Class
