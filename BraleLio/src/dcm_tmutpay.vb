Imports BrileRio.DataControlManager 'Cette classe utilise la classe manager de la com. De donnees

''' <summary>
''' Typed view of one tmutpay row. Each property is a fresh call to dcm, with no local copy.
''' </summary>
Public Class Dcm_tmutpay
    Public dcm As DataControlManager
    Public tableName As String = "tmutpay"
    Public id As Integer
    ''' <summary>
    ''' Only when no manager is supplied is the row read here. A supplied manager must already hold
    ''' row id, which is kept as given even if 0.
    ''' </summary>
    Sub New(ByVal dcm As DataControlManager, Optional id As Integer = 0)
        If (dcm Is Nothing) Then 'Aucun manager ou connexion n'est fourni
            Me.dcm = New DataControlManager(Me.tableName)
            If (id = 0) Then Me.id = 1 Else Me.id = id 'Utilise par defaut la ligne 1 du dossier si id n'est pas fourni
            Me.dcm.DataDcmRead(Me.id)
        Else 'Connexion de type "webinate" ou Manager deja disponible
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' Writes the row chosen by thisId, not by the id field. Calling it with no argument passes 0.
    ''' </summary>
    Sub Update(Optional ByVal thisId As Integer = 0)
        'Permet de mettre a jour une base de donnees
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


Public Property mutpay_id As Integer
Get
    mutpay_id = dcm.DataDcmGet(tableName, "mutpay_id", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mutpay_id", value, id)
End Set
End Property


Public Property mutpay_mut As Integer
Get
    mutpay_mut = dcm.DataDcmGet(tableName, "mutpay_mut", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mutpay_mut", value, id)
End Set
End Property


Public Property mutpay_impusession As Integer
Get
    mutpay_impusession = dcm.DataDcmGet(tableName, "mutpay_impusession", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "mutpay_impusession", value, id)
End Set
End Property


Public Property mutpay_dbcr As Decimal
Get
    mutpay_dbcr = dcm.DataDcmGet(tableName, "mutpay_dbcr", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "mutpay_dbcr", value, id)
End Set
End Property


End Class    
