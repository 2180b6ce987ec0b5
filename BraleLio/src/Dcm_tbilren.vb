''' <summary>
''' Wraps one row of the "tbilren" table as two properties over a DataControlManager. The
''' constructor either loads the row into its own manager or reuses one it is given. Reads and
''' writes go through DataDcmGet and DataDcmSet, keyed by table, column and the id field.
''' </summary>
Public Class Dcm_tbilren
    Public dcm As DataControlManager
    Public tableName As String = "tbilren"
    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The row is read only when this class created the manager. A passed-in manager is
            ' used as it is.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' The manager receives thisId (0 by default) rather than the id field.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub
    Public Property bilren_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilren_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilren_id", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' The literal "bilren_tag" is the only link between this property and its column.
    ''' </summary>
    Public Property bilren_tag As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilren_tag", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "bilren_tag", value, Me.id)
        End Set
    End Property


End Class
