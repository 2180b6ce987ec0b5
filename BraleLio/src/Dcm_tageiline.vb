''' <summary>
''' Maps the "tageiline" table's four columns to typed properties that forward every get and set,
''' with the current id, to a DataControlManager that is either built and loaded here or supplied by
''' the caller.
''' </summary>
Public Class Dcm_tageiline
    Public dcm As DataControlManager
    Public tableName As String = "tageiline"
    Public id As Integer
    ''' <summary>
    ''' Only a self-created manager gets a load here, with id 0 turned into 1. A supplied manager is
    ''' used as is, with id unchanged.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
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
    ''' The row sent is thisId, which defaults to 0, rather than the id field.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    Public Property ageilin_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ageilin_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "ageilin_id", value, id)
        End Set
    End Property
    Public Property ageilin_agenda As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ageilin_agenda", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "ageilin_agenda", value, id)
        End Set
    End Property
    Public Property ageilin_order As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ageilin_order", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "ageilin_order", value, id)
        End Set
    End Property
    Public Property ageilin_memo As String
        Get
            Return dcm.DataDcmGet(tableName, "ageilin_memo", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "ageilin_memo", value, id)
        End Set
    End Property
End Class
