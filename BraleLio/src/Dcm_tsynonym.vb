''' <summary>
''' Maps one tsynonym record to Integer and String properties that read through DataDcmGet and write
''' through DataDcmSet using the shared dcm, tableName and id. The constructor decides whether that
''' manager is newly created and loaded or supplied by the caller, and Update is a separate call to
''' DataDcmUpdate.
''' </summary>
Public Class Dcm_tsynonym

    Public dcm As DataControlManager
    Public tableName As String = "tsynonym"

    Public id As Integer

    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' The 0-to-1 default applies only in this branch, where the instance loads its own
            ' manager.
            If id = 0 Then Me.id = 1 Else Me.id = id
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If

    End Sub

    Public Sub Update(Optional thisId As Integer = 0)
        ' Receives thisId rather than the id field, so Update() sends 0.
        Me.dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property syn_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "syn_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "syn_id", value, id)
        End Set
    End Property
    Public Property syn_term As Integer
        Get
            Return dcm.DataDcmGet(tableName, "syn_term", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "syn_term", value, id)
        End Set
    End Property
    Public Property syn_key As Integer
        Get
            Return dcm.DataDcmGet(tableName, "syn_key", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "syn_key", value, id)
        End Set
    End Property
    Public Property syn_language As Integer
        Get
            Return dcm.DataDcmGet(tableName, "syn_language", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "syn_language", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The only String property here; the returned value is converted to String without trimming.
    ''' </summary>
    Public Property syn_name As String
        Get
            Return dcm.DataDcmGet(tableName, "syn_name", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "syn_name", value, id)
        End Set
    End Property
    Public Property syn_code As Integer
        Get
            Return dcm.DataDcmGet(tableName, "syn_code", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "syn_code", value, id)
        End Set
    End Property
End Class
