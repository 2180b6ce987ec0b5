''' <summary>
''' Presents one row of the "twk" data kept by a DataControlManager as typed properties: Integer
''' fields, three Decimal amounts and an untyped wk_dt. The constructor picks the manager and row
''' index. Every property forwards to DataDcmGet or DataDcmSet with tableName, its key string and
''' id, and Update calls DataDcmUpdate.
''' </summary>
Public Class Dcm_twk
    Public dcm As DataControlManager
    Public tableName As String = "twk"
    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' New Dcm_twk(Nothing) loads row 1, since 0 becomes 1 before DataDcmRead. A
            ' caller-supplied manager keeps id 0 and triggers no read.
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
        ' Sends thisId, 0 by default, rather than the id field.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


    Public Property wk_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "wk_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "wk_id", value, id)
        End Set
    End Property

    Public Property wk_country As Integer
        Get
            Return dcm.DataDcmGet(tableName, "wk_country", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "wk_country", value, id)
        End Set
    End Property

    Public Property wk_currency As Integer
        Get
            Return dcm.DataDcmGet(tableName, "wk_currency", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "wk_currency", value, id)
        End Set
    End Property

    Public Property wk_dt As Object
        Get
            ' As Object, wk_dt comes back unconverted, unlike the typed properties around it.
            Return dcm.DataDcmGet(tableName, "wk_dt", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "wk_dt", value, id)
        End Set
    End Property

    Public Property wk_quantity As Integer
        Get
            Return dcm.DataDcmGet(tableName, "wk_quantity", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "wk_quantity", value, id)
        End Set
    End Property

    ''' <summary>
    ''' wk_rate, wk_buy and wk_sale are stored separately; nothing here computes one from another or
    ''' from wk_quantity.
    ''' </summary>
    Public Property wk_rate As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "wk_rate", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "wk_rate", value, id)
        End Set
    End Property

    Public Property wk_buy As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "wk_buy", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "wk_buy", value, id)
        End Set
    End Property

    Public Property wk_sale As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "wk_sale", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "wk_sale", value, id)
        End Set
    End Property

End Class
