' Binds the columns of one tparrel row to properties backed by a DataControlManager. Construction
' either builds and loads a dedicated manager for this table or reuses a caller's manager as is.
' Each getter and setter then forwards the table name, the column name and the id field to the
' manager, and Update forwards to DataDcmUpdate.
Imports BrileRio.DataControlManager 'Cette classe utilise la classe manager de la com. De donnees

Public Class Dcm_tparrel
    Public dcm As DataControlManager
    Public tableName As String = "tparrel"
    Public id As Integer
    Sub New(ByVal dcm As DataControlManager, Optional id As Integer = 0)
        If (dcm Is Nothing) Then 'Aucun manager ou connexion n'est fourni
            Me.dcm = New DataControlManager(Me.tableName)
            If (id = 0) Then Me.id = 1 Else Me.id = id 'Utilise par defaut la ligne 1 du dossier si id n'est pas fourni
            ' Reading happens after the id is settled, so New(Nothing) loads row 1 and
            ' New(Nothing, 9) loads row 9.
            Me.dcm.DataDcmRead(Me.id)
        Else 'Connexion de type "webinate" ou Manager deja disponible
            Me.dcm = dcm
            ' Here id 0 stays 0 and no row is read by the constructor.
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' The row given to DataDcmUpdate is thisId, independent of the id field.
    ''' </summary>
    Sub Update(Optional ByVal thisId As Integer = 0)
        'Permet de mettre a jour une base de donnees
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


Public Property parrel_id As Integer
Get
    parrel_id = dcm.DataDcmGet(tableName, "parrel_id", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "parrel_id", value, id)
End Set
End Property


Public Property parrel_party As Integer
Get
    parrel_party = dcm.DataDcmGet(tableName, "parrel_party", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "parrel_party", value, id)
End Set
End Property


Public Property parrel_order As Integer
Get
    parrel_order = dcm.DataDcmGet(tableName, "parrel_order", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "parrel_order", value, id)
End Set
End Property


Public Property parrel_relation As Integer
Get
    parrel_relation = dcm.DataDcmGet(tableName, "parrel_relation", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "parrel_relation", value, id)
End Set
End Property


Public Property parrel_to_person As Integer
Get
    parrel_to_person = dcm.DataDcmGet(tableName, "parrel_to_person", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "parrel_to_person", value, id)
End Set
End Property


''' <summary>
''' Typed Object, so the stored value comes back unconverted and any cast is left to the caller.
''' </summary>
Public Property parrel_date As Object
Get
    parrel_date = dcm.DataDcmGet(tableName, "parrel_date", id)
End Get
Set (value As Object)
    dcm.DataDcmSet(tableName, "parrel_date", value, id)
End Set
End Property


Public Property parrel_number As String
Get
    parrel_number = dcm.DataDcmGet(tableName, "parrel_number", id)
End Get
Set (value As String)
    dcm.DataDcmSet(tableName, "parrel_number", value, id)
End Set
End Property


''' <summary>
''' Every Get calls the manager again, so repeated reads of this memo are never served from a copy
''' held in this object.
''' </summary>
Public Property parrel_memo As String
Get
    parrel_memo = dcm.DataDcmGet(tableName, "parrel_memo", id)
End Get
Set (value As String)
    dcm.DataDcmSet(tableName, "parrel_memo", value, id)
End Set
End Property


End Class    
