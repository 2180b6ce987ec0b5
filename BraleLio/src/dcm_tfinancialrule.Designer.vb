Public Class Dcm_tfinancialrule
    Public dcm As DataControlManager
    Public tableName As String = "tfinancialrule"

    Public Sub New(dcm As DataControlManager,
                   Optional id As Integer = 0)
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
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public id As Integer

    Public Property fr_id As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fr_id", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fr_id", value, id)
        End Set
    End Property

    Public Property fr_partner As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fr_partner", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fr_partner", value, id)
        End Set
    End Property

    Public Property fr_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "fr_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "fr_tag", value, id)
        End Set
    End Property

    Public Property fr_ledger As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fr_ledger", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fr_ledger", value, id)
        End Set
    End Property

    Public Property fr_rulebuy As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fr_rulebuy", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fr_rulebuy", value, id)
        End Set
    End Property

    Public Property fr_rulesale As Int32
        Get
            Return dcm.DataDcmGet(tableName, "fr_rulesale", id)
        End Get
        Set(ByVal value As Int32)
            dcm.DataDcmSet(tableName, "fr_rulesale", value, id)
        End Set
    End Property

End Class
