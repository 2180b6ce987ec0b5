''' <summary>
''' Wraps one record of the tstaholiday table, mapping each column to a property that reads through
''' DataDcmGet or writes through DataDcmSet on the shared dcm, using tableName and the id field. The
''' constructor chooses between loading a manager of its own and using one passed in, and Update
''' hands the table to DataDcmUpdate separately.
''' </summary>
Public Class Dcm_tstaholiday

    Public dcm As DataControlManager
    Public tableName As String = "tstaholiday"

    Public id As Integer

    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' An id of 0 becomes 1 only when the instance creates its own manager; a supplied
            ' manager keeps the id as given.
            If id = 0 Then Me.id = 1 Else Me.id = id
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If

    End Sub

    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property staholiday_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "staholiday_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "staholiday_id", value, id)
        End Set
    End Property
    Public Property staholiday_staff As Integer
        Get
            Return dcm.DataDcmGet(tableName, "staholiday_staff", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "staholiday_staff", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed; nothing checks that staholiday_from precedes staholiday_to.
    ''' </summary>
    Public Property staholiday_from
        Get
            Return dcm.DataDcmGet(tableName, "staholiday_from", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "staholiday_from", value, id)
        End Set
    End Property
    Public Property staholiday_to
        Get
            Return dcm.DataDcmGet(tableName, "staholiday_to", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "staholiday_to", value, id)
        End Set
    End Property
    Public Property staholiday_memo As String
        Get
            Return dcm.DataDcmGet(tableName, "staholiday_memo", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "staholiday_memo", value, id)
        End Set
    End Property
End Class
