''' <summary>
''' Presents one row of the trelation table through typed properties that read and write column
''' values in a DataControlManager, keyed by the id field. Construction either adopts a caller's
''' manager unchanged or builds one for this table and reads a row straight away, with id 0
''' defaulting to 1. Update then passes the table name and its own argument to DataDcmUpdate.
''' </summary>
Public Class Dcm_trelation

    Public dcm As DataControlManager
    Public tableName As String = "trelation"

    Public id As Integer


    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)

        ' For example, New(Nothing, 0) reads row 1 into a new manager, while New(m, 0) keeps id 0
        ' and performs no read.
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
    Public Sub Update(Optional thisId As Integer = 0)

        ' The id field is not passed here, and the trailing empty string is the same on every
        ' call.
        dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub


    Public Property rel_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rel_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "rel_id", value, id)
        End Set
    End Property


    Public Property rel_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "rel_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "rel_tag", value, id)
        End Set
    End Property


    Public Property rel_sex As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rel_sex", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "rel_sex", value, id)
        End Set
    End Property


    Public Property rel_plural As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rel_plural", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "rel_plural", value, id)
        End Set
    End Property


    Public Property rel_code As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rel_code", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "rel_code", value, id)
        End Set
    End Property


    Public Property rel_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rel_dossier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "rel_dossier", value, id)
        End Set
    End Property


    ''' <summary>
    ''' Converted to Boolean on return, just as the Integer columns above are converted to Integer.
    ''' </summary>
    Public Property rel_conflict As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "rel_conflict", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "rel_conflict", value, id)
        End Set
    End Property


End Class
