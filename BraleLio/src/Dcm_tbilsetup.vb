' Presents one tbilsetup row through typed properties. Each getter and setter hands the shared
' DataControlManager the table name, the column name and the stored id. The constructor must
' therefore settle both the manager and the id before any property is used.
Imports System
Public Class Dcm_tbilsetup
    Public dcm As DataControlManager
    Public tableName As String = "tbilsetup"
    Public id As Integer

    ''' <summary>
    ''' Without a manager, builds one for tableName, which is already set because field initializers
    ''' run before this body, and reads record id, with 0 taken as 1. A supplied manager is reused
    ''' without a read, and id is kept as given, even 0.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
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
    ''' Passes thisId rather than the id field, so a bare Update() sends 0.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    Public Property bilsetup_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilsetup_id", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilsetup_id", Value, id)
        End Set
    End Property
    Public Property bilsetup_wetopkost() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bilsetup_wetopkost", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilsetup_wetopkost", Value, id)
        End Set
    End Property
    Public Property bilsetup_organisession() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilsetup_organisession", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilsetup_organisession", Value, id)
        End Set
    End Property
    Public Property bilsetup_organibusy() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bilsetup_organibusy", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilsetup_organibusy", Value, id)
        End Set
    End Property
    Public Property bilsetup_curnosymbol() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bilsetup_curnosymbol", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilsetup_curnosymbol", Value, id)
        End Set
    End Property
End Class
