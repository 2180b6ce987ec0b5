''' <summary>
''' Gives typed access to one row of the tbillbatch table through a DataControlManager, and keeps no
''' column values of its own. Each property getter and setter forwards the table name, a column name
''' and the current id to the manager. A manager passed to the constructor is shared with its other
''' users. With Nothing, a new manager is built and the row is read immediately, with id 0 taken as
''' row 1. Update forwards a write request to the same manager.
''' </summary>
Public Class Dcm_tbillbatch
    Public dcm As DataControlManager
    Public tableName As String = "tbillbatch"
    ''' <summary>
    ''' Row key used by every property; it is public, so reassigning it makes later gets and sets
    ''' address another row in the same manager.
    ''' </summary>
    Public id As Integer

    Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)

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
    ''' The key sent to DataDcmUpdate is thisId, defaulting to 0, rather than the id field, together
    ''' with an empty string.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property bb_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bb_id", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bb_id", Value, id)
        End Set
    End Property
    Public Property bb_batch() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bb_batch", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bb_batch", Value, id)
        End Set
    End Property
    Public Property bb_lastday() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bb_lastday", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "bb_lastday", Value, id)
        End Set
    End Property
    Public Property bb_minamount() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bb_minamount", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bb_minamount", Value, id)
        End Set
    End Property
    Public Property bb_fixcostpct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bb_fixcostpct", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bb_fixcostpct", Value, id)
        End Set
    End Property
    Public Property bb_excludecost() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bb_excludecost", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "bb_excludecost", Value, id)
        End Set
    End Property
    Public Property bb_inexecution() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bb_inexecution", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bb_inexecution", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Declared as Object, so the value from DataDcmGet passes through unconverted and the setter
    ''' accepts any value.
    ''' </summary>
    Public Property bb_date() As Object
        Get
            Return dcm.DataDcmGet(tableName, "bb_date", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "bb_date", Value, id)
        End Set
    End Property
End Class
