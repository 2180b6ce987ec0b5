''' <summary>
''' Wraps one record of the tschema table as typed properties, each reading or writing a named field
''' through DataControlManager using tableName and the current id, while Update calls the manager's
''' update for the table.
''' </summary>
Public Class Dcm_tschema
    Public dcm As DataControlManager
    ''' <summary>
    ''' Changing tableName or id after construction sends every accessor to another table or record,
    ''' with no new read.
    ''' </summary>
    Public tableName As String = "tschema"
    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        ' Without a supplied manager, the object builds its own and loads a record at once,
        ' turning id 0 into 1; with a shared manager, the id is kept as given and nothing is read.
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

    Public Sub Update(Optional ByVal thisId As Integer = 0)
        ' Passes thisId instead of the instance id, so Update() with no argument sends 0.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Field : sc_id
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : ID
    ''' </summary>
    Public Property sc_id As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sc_id", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sc_id", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sc_partner
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Partner
    ''' </summary>
    Public Property sc_partner As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sc_partner", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sc_partner", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sc_tag
    ''' Type : nVarchar
    ''' Size : 100
    ''' Constraint : Default
    ''' Description : Etichetta
    ''' </summary>
    Public Property sc_tag As String
        Get
            Return CType(dcm.DataDcmGet(tableName, "sc_tag", id), String)
        End Get
        Set(Value As String)
            dcm.DataDcmSet(tableName, "sc_tag", Value, id)
        End Set
    End Property

End Class
