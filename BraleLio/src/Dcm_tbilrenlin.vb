''' <summary>
''' Wraps one row of the "tbilrenlin" table as properties over a DataControlManager. The constructor
''' builds and loads a manager when none is passed, using row 1 if no id is given. Otherwise it
''' reuses the caller's manager and keeps the id unchanged. Each property sends the table name, its
''' column literal and the id field, so changing id moves every property to another row.
''' </summary>
Public Class Dcm_tbilrenlin
    Public dcm As DataControlManager
    Public tableName As String = "tbilrenlin"
    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' This is the only place the class loads data. A manager passed in must already hold
            ' the wanted row.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' The row argument comes from thisId, which defaults to 0, not from the id field.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub
    Public Property bilrenlin_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilrenlin_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilrenlin_id", value, Me.id)
        End Set
    End Property
    Public Property bilrenlin_ridmam As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilrenlin_ridmam", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilrenlin_ridmam", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' No type is declared, so this property is Object. Values are neither converted on read nor
    ''' checked on write.
    ''' </summary>
    Public Property bilrenlin_daytop
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilrenlin_daytop", Me.id)
        End Get
        Set(value)
            Me.dcm.DataDcmSet(Me.tableName, "bilrenlin_daytop", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Stored as given as a Decimal. No range for the percentage is enforced here.
    ''' </summary>
    Public Property bilrenlin_pct As Decimal
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilrenlin_pct", Me.id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(Me.tableName, "bilrenlin_pct", value, Me.id)
        End Set
    End Property


End Class
