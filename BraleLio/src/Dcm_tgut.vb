' Gives typed access to one tgut row through a DataControlManager, forwarding each property to it
' by table name, column and row id. Construction builds and loads a manager for tgut, turning id 0
' into 1, or adopts a caller's manager and id unchanged without loading. Update writes back
' through the manager using the id given to it.
Imports CsnDb.Cmds.Cmds

Public Class Dcm_tgut
    Public dcm As DataControlManager
    Public tableName As String = "tgut"
    Public id As Integer
    ''' <summary>
    ''' Only the branch that creates the manager reads a row. A supplied manager is trusted to hold
    ''' whatever row id refers to.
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
    ''' Omitting thisId sends 0, not the id field, to DataDcmUpdate.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    Public Property gut_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "gut_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "gut_id", value, id)
        End Set
    End Property
    Public Property gut_spid As Integer
        Get
            Return dcm.DataDcmGet(tableName, "gut_spid", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "gut_spid", value, id)
        End Set
    End Property
    Public Property gut_namray As String
        Get
            Return dcm.DataDcmGet(tableName, "gut_namray", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "gut_namray", value, id)
        End Set
    End Property
    Public Property gut_namkid As String
        Get
            Return dcm.DataDcmGet(tableName, "gut_namkid", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "gut_namkid", value, id)
        End Set
    End Property
    Public Property gut_namxec As String
        Get
            Return dcm.DataDcmGet(tableName, "gut_namxec", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "gut_namxec", value, id)
        End Set
    End Property
    ''' <summary>
    ''' gut_daygen, gut_timgen and gut_sqltim have no As clause, so they are Object and dcm's values
    ''' come back exactly as returned.
    ''' </summary>
    Public Property gut_daygen
        Get
            Return dcm.DataDcmGet(tableName, "gut_daygen", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "gut_daygen", value, id)
        End Set
    End Property
    Public Property gut_timgen
        Get
            Return dcm.DataDcmGet(tableName, "gut_timgen", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "gut_timgen", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Like the other two untyped properties, the setter accepts any Object and forwards it to dcm
    ''' without conversion.
    ''' </summary>
    Public Property gut_sqltim
        Get
            Return dcm.DataDcmGet(tableName, "gut_sqltim", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "gut_sqltim", value, id)
        End Set
    End Property
End Class
