Imports BrileRio.DataControlManager 'Cette classe utilise la classe manager de la com. De donnees

''' <summary>
''' Typed view of one tpartask row, with each property a direct call to dcm.
''' </summary>
Public Class Dcm_tpartask
    Public dcm As DataControlManager
    Public tableName As String = "tpartask"
    Public id As Integer
    ''' <summary>
    ''' Reads row id, or row 1 when id is 0, only if no manager is supplied. Otherwise id is kept as
    ''' passed.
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
    ''' Writes row thisId, which defaults to 0, not the row in the id field.
    ''' </summary>
    Sub Update(Optional ByVal thisId As Integer = 0)
        'Permet de mettre a jour une base de donnees
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


Public Property partask_id As Integer
Get
    partask_id = dcm.DataDcmGet(tableName, "partask_id", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "partask_id", value, id)
End Set
End Property


Public Property partask_party As Integer
Get
    partask_party = dcm.DataDcmGet(tableName, "partask_party", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "partask_party", value, id)
End Set
End Property


Public Property partask_task As Integer
Get
    partask_task = dcm.DataDcmGet(tableName, "partask_task", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "partask_task", value, id)
End Set
End Property


Public Property partask_pct As Decimal
Get
    partask_pct = dcm.DataDcmGet(tableName, "partask_pct", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "partask_pct", value, id)
End Set
End Property


End Class    
