''' <summary>
''' Exposes the tstados record whose number is held in id as typed properties. Every getter and
''' setter passes the table name, a field name and that id to DataControlManager, so the manager
''' holds the values and this class stores none.
''' </summary>
Public Class Dcm_tstados
    Public dcm As DataControlManager
    Public tableName As String = "tstados"
    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        ' A new manager is bound to tstados and reads the chosen record, so New
        ' Dcm_tstados(Nothing) reads record 1 and New Dcm_tstados(Nothing, 7) reads record 7.
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' A shared manager is expected to be loaded already, and id is stored unchanged, even
            ' 0.
            Me.dcm = dcm
            Me.id = id
        End If

    End Sub

    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Field : stados_id
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : ID
    ''' </summary>
    Public Property stados_id As Integer
        Get
            ' CType turns whatever the manager returns into an Integer, and a Nothing result
            ' becomes 0.
            Return CType(dcm.DataDcmGet(tableName, "stados_id", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "stados_id", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : stados_dossier
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Dossier
    ''' </summary>
    Public Property stados_dossier As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "stados_dossier", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "stados_dossier", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : stados_staff
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Studio
    ''' </summary>
    Public Property stados_staff As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "stados_staff", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "stados_staff", Value, id)
        End Set
    End Property

End Class
