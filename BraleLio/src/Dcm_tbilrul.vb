''' <summary>
''' Wraps one row of the "tbilrul" table as typed properties over a DataControlManager. When no
''' manager is given, the constructor builds one, loads the chosen row and maps id 0 to row 1. A
''' manager that is passed in is shared without reading. All getters and setters send the table
''' name, a column literal and the id field.
''' </summary>
Public Class Dcm_tbilrul
    Public dcm As DataControlManager
    Public tableName As String = "tbilrul"
    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read runs before the constructor returns, so properties on a new manager work on
            ' loaded data.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' The manager receives thisId (default 0), independent of the id field.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub
    Public Property bilrul_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilrul_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "bilrul_id", value, Me.id)
        End Set
    End Property
    Public Property bilrul_tag As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilrul_tag", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "bilrul_tag", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' A String column with the same name suffix as bilpay_ruldut. Nothing in this class links the
    ''' two tables.
    ''' </summary>
    Public Property bilrul_ruldut As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilrul_ruldut", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "bilrul_ruldut", value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' A String passed through unchanged, like bilrul_ruldut.
    ''' </summary>
    Public Property bilrul_rulbit As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "bilrul_rulbit", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "bilrul_rulbit", value, Me.id)
        End Set
    End Property


End Class
