''' <summary>
''' Presents one row of the tbilfot table as typed properties, and every get and set goes through a
''' DataControlManager using the column name and the id field. Construction takes one of two paths.
''' Passing Nothing builds a private manager for tbilfot and loads the row at once. Passing an
''' existing manager shares it, so other wrappers built on the same manager see these sets. Changes
''' go back through the manager only when Update is called.
''' </summary>
Public Class Dcm_tbilfot
    Public dcm As DataControlManager
    ''' <summary>
    ''' Instance field initializers run before the constructor body, so New can already pass this
    ''' name to the DataControlManager it creates.
    ''' </summary>
    Public tableName As String = "tbilfot"
    Public id As Integer

    ''' <summary>
    ''' When a manager is supplied, id is stored exactly as passed, even 0, and nothing is read, so
    ''' that manager must already hold the wanted row; only a newly built manager is loaded here.
    ''' </summary>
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
    ''' Passes thisId (0 when omitted) and an empty string to DataDcmUpdate, not the id field, so
    ''' callers pass the key they want written.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property bilfot_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilfot_id", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bilfot_id", Value, id)
        End Set
    End Property
    Public Property bilfot_ridmam() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilfot_ridmam", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bilfot_ridmam", Value, id)
        End Set
    End Property
    Public Property bilfot_ridbildos() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilfot_ridbildos", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bilfot_ridbildos", Value, id)
        End Set
    End Property
    Public Property bilfot_ridbilren() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilfot_ridbilren", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bilfot_ridbilren", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Typed Object, so the getter hands back whatever DataDcmGet returns without converting it,
    ''' and the setter accepts any value.
    ''' </summary>
    Public Property bilfot_daytop() As Object
        Get
            Return dcm.DataDcmGet(tableName, "bilfot_daytop", id)
        End Get
        Set(ByVal Value As Object)
            dcm.DataDcmSet(tableName, "bilfot_daytop", Value, id)
        End Set
    End Property
    Public Property bilfot_pctren() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bilfot_pctren", id)
        End Get
        Set(ByVal Value As Decimal)
            dcm.DataDcmSet(tableName, "bilfot_pctren", Value, id)
        End Set
    End Property
    Public Property bilfot_bolguf() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bilfot_bolguf", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "bilfot_bolguf", Value, id)
        End Set
    End Property
    Public Property bilfot_typjob() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilfot_typjob", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bilfot_typjob", Value, id)
        End Set
    End Property
    Public Property bilfot_bolkap() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "bilfot_bolkap", id)
        End Get
        Set(ByVal Value As Boolean)
            dcm.DataDcmSet(tableName, "bilfot_bolkap", Value, id)
        End Set
    End Property
    Public Property bilfot_qankap() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilfot_qankap", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bilfot_qankap", Value, id)
        End Set
    End Property
End Class
