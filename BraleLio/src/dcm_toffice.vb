Imports BrileRio.DataControlManager 'Cette classe utilise la classe manager de la com. De donnees

''' <summary>
''' Typed view of one toffice row. Each property is a direct call to dcm for that column.
''' </summary>
Public Class Dcm_toffice
    Public dcm As DataControlManager
    Public tableName As String = "toffice"
    Public id As Integer
    ''' <summary>
    ''' Row id is read here only when no manager is given. With a manager, id is stored as passed, 0
    ''' included.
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


Public Property off_id As Integer
Get
    off_id = dcm.DataDcmGet(tableName, "off_id", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "off_id", value, id)
End Set
End Property


Public Property off_tag As String
Get
    off_tag = dcm.DataDcmGet(tableName, "off_tag", id)
End Get
Set (value As String)
    dcm.DataDcmSet(tableName, "off_tag", value, id)
End Set
End Property


Public Property off_person As Integer
Get
    off_person = dcm.DataDcmGet(tableName, "off_person", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "off_person", value, id)
End Set
End Property


End Class    
