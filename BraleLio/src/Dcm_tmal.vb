''' <summary>
''' Exposes the tmal columns as typed properties on top of a DataControlManager. Construction picks
''' the manager and row: either a new manager that immediately reads the row, or a supplied one with
''' no read. Getters and setters then pass tableName, the column name and id to the manager, and
''' Update forwards a save request for the table.
''' </summary>
Public Class Dcm_tmal
    Public dcm As DataControlManager
    Public tableName As String = "tmal"
    Public id As Integer

    ''' <summary>
    ''' With a supplied manager, no DataDcmRead happens here. Properties see whatever that manager
    ''' already holds for id.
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
    ''' Update ignores the id field. Calling it with no argument sends 0 as the id to DataDcmUpdate.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property mal_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mal_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mal_id", value, id)
        End Set
    End Property

    Public Property mal_typ() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mal_typ", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mal_typ", value, id)
        End Set
    End Property

    ''' <summary>
    ''' mal_tag, mal_doc and mal_tip are String columns, whereas mal_id, mal_typ and mal_jog are
    ''' Integer. The property type decides the conversion applied to what DataDcmGet returns.
    ''' </summary>
    Public Property mal_tag() As String
        Get
            Return dcm.DataDcmGet(tableName, "mal_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "mal_tag", value, id)
        End Set
    End Property

    Public Property mal_doc() As String
        Get
            Return dcm.DataDcmGet(tableName, "mal_doc", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "mal_doc", value, id)
        End Set
    End Property

    Public Property mal_tip() As String
        Get
            Return dcm.DataDcmGet(tableName, "mal_tip", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "mal_tip", value, id)
        End Set
    End Property

    Public Property mal_jog() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "mal_jog", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "mal_jog", value, id)
        End Set
    End Property

End Class
