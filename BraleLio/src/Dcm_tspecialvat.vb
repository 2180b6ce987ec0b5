''' <summary>
''' Typed wrapper over one tspecialvat record. An owned manager reads Me.id at once, with 0 replaced
''' by 1. A shared manager keeps the id as given, 0 included, and reads nothing.
''' </summary>
Public Class Dcm_tspecialvat
    Public dcm As DataControlManager
    Public tableName As String = "tspecialvat"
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
    ''' Passes thisId, not the id field, so calling with no argument updates with 0 whatever row was
    ''' loaded.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Field : sv_id
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : ID
    ''' </summary>
    Public Property sv_id As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sv_id", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sv_id", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sv_partner
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Partner
    ''' </summary>
    Public Property sv_partner As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sv_partner", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sv_partner", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sv_year
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Anno
    ''' </summary>
    Public Property sv_year As Integer
        Get
            ' sv_year and sv_period are stored independently. Nothing here checks that the period
            ' lies in any range or belongs to the year.
            Return CType(dcm.DataDcmGet(tableName, "sv_year", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sv_year", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sv_itemvat
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Voce Iva
    ''' </summary>
    Public Property sv_itemvat As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sv_itemvat", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sv_itemvat", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sv_period
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Mese
    ''' </summary>
    Public Property sv_period As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sv_period", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sv_period", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sv_debet
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : Imponibile Dare
    ''' </summary>
    Public Property sv_debet As Decimal
        Get
            ' The Double column is exposed as Decimal, so a stored NaN or infinity raises
            ' OverflowException on read. sv_debet and sv_credit are separate amounts, and nothing
            ' here nets one against the other.
            Return CType(dcm.DataDcmGet(tableName, "sv_debet", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sv_debet", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sv_credit
    ''' Type : Double
    ''' Size : 8
    ''' Constraint : Default 0
    ''' Description : Imponibile Avere
    ''' </summary>
    Public Property sv_credit As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "sv_credit", id), Decimal)
        End Get
        Set(Value As Decimal)
            dcm.DataDcmSet(tableName, "sv_credit", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sv_mutationbuy
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Presenza Plafond
    ''' </summary>
    Public Property sv_mutationbuy As Integer
        Get
            ' sv_mutationbuy, sv_payment and sv_processed are Integer flags with no Boolean
            ' conversion, so any Integer can be written.
            Return CType(dcm.DataDcmGet(tableName, "sv_mutationbuy", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sv_mutationbuy", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sv_payment
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Presenza Pagamenti
    ''' </summary>
    Public Property sv_payment As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sv_payment", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sv_payment", Value, id)
        End Set
    End Property

    ''' <summary>
    ''' Field : sv_processed
    ''' Type : Long Integer
    ''' Size : 4
    ''' Constraint : Default 0
    ''' Description : Da Elaborare Si/No
    ''' </summary>
    Public Property sv_processed As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "sv_processed", id), Integer)
        End Get
        Set(Value As Integer)
            dcm.DataDcmSet(tableName, "sv_processed", Value, id)
        End Set
    End Property

End Class
