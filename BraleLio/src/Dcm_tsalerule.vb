''' <summary>
''' Typed wrapper over one tsalerule record, built like Dcm_tsale. An owned manager reads Me.id at
''' once, with 0 replaced by 1. A shared manager keeps the id as given and reads nothing.
''' </summary>
Public Class Dcm_tsalerule
    Public dcm As DataControlManager
    Public tableName As String = "tsalerule"
    Public id As Integer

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
    ''' Passes thisId, not the id field, so a call with no argument updates with 0.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Field : sr_id
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : ID
    ''' </summary>
    Public Property sr_id As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sr_id", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sr_id", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sr_partner
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Partner
    ''' </summary>
    Public Property sr_partner As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sr_partner", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sr_partner", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sr_tag
    ''' Type : nVarchar
    ''' Size : 100
    ''' Constraint : Default
    ''' Description : Etichetta
    ''' </summary>
    Public Property sr_tag As String
        Get
            ' The schema note gives no default value. A Nothing read comes back as Nothing, and
            ' the 100-character size is not checked.
            Return CType(dcm.DataDcmGet(tableName, "sr_tag", id), String)
        End Get
        Set(Value As String)
            dcm.DataDcmSet(tableName, "sr_tag", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sr_ledger
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Conto ricavi
    ''' </summary>
    Public Property sr_ledger As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sr_ledger", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sr_ledger", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sr_rulesale
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : relazione con la cassa
    ''' </summary>
    Public Property sr_rulesale As Integer
        Get
            ' sr_rulesale and sr_ledger are stored as given, with no check that the referenced
            ' rows exist.
            Return CType(dcm.DataDcmGet(tableName, "sr_rulesale", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sr_rulesale", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sr_category
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Categoria Parcella
    ''' </summary>
    Public Property sr_category As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sr_category", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sr_category", Value, id)
        End Set
    End Property

End Class
