' Wraps one row of the tmutationsale table as typed properties, and keeps no column values in the
' object itself. The constructor either builds its own DataControlManager for this table and reads
' one row, or adopts a manager passed in by the caller. After that, every property getter and
' setter forwards the table name, a column name string and the current id to that manager. Update
' forwards to DataDcmUpdate. When a manager is shared, the caller chooses the id, because no read
' happens in that branch.
Imports BrileRio.DataControlManager 'Cette classe utilise la classe manager de la com. De donnees

Public Class Dcm_tmutationsale
    ''' <summary>
    ''' Every property below goes through this manager, so replacing it from outside redirects all
    ''' later reads and writes to another manager.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initialisers run before the constructor body, so New can already pass this name to the
    ''' DataControlManager constructor. Each Get and Set uses the same string, so changing it points
    ''' the wrapper at another table.
    ''' </summary>
    Public tableName As String = "tmutationsale"
    ''' <summary>
    ''' Row key passed to each DataDcmGet and DataDcmSet call. It is public and can be changed after
    ''' construction to address another row, but nothing here rereads data when it changes.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' Example: New(Nothing) gives id 1 and reads row 1. New(Nothing, 7) gives id 7 and reads row
    ''' 7. New(mgr) keeps id 0 and performs no read.
    ''' </summary>
    Sub New(ByVal dcm As DataControlManager, Optional id As Integer = 0)
        If (dcm Is Nothing) Then 'Aucun manager ou connexion n'est fourni
            Me.dcm = New DataControlManager(Me.tableName)
            ' Only exactly 0 is remapped; a negative id passes through unchanged.
            If (id = 0) Then Me.id = 1 Else Me.id = id 'Utilise par defaut la ligne 1 du dossier si id n'est pas fourni
            ' The read comes after id is settled, so the row requested is the remapped one.
            Me.dcm.DataDcmRead(Me.id)
        Else 'Connexion de type "webinate" ou Manager deja disponible
            Me.dcm = dcm
            ' Unlike the first branch, an omitted id stays 0 here and no read is issued.
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' The row sent to DataDcmUpdate is thisId, which is independent of the id field. Calling
    ''' Update() with no argument passes 0, and the third argument is always an empty string.
    ''' </summary>
    Sub Update(Optional ByVal thisId As Integer = 0)
        'Permet de mettre a jour une base de donnees
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


''' <summary>
''' Each property reads and writes straight through the manager, so two gets in a row call
''' DataDcmGet twice and no value is held in this object.
''' </summary>
Public Property ms_id As Integer
Get
    ' Assigning to the property name sets the Get's return value, so the result of DataDcmGet must
    ' convert to Integer here.
    ms_id = dcm.DataDcmGet(tableName, "ms_id", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_id", value, id)
End Set
End Property


Public Property ms_sale As Integer
Get
    ms_sale = dcm.DataDcmGet(tableName, "ms_sale", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_sale", value, id)
End Set
End Property


Public Property ms_order As Integer
Get
    ms_order = dcm.DataDcmGet(tableName, "ms_order", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_order", value, id)
End Set
End Property


Public Property ms_isinvoice As Integer
Get
    ms_isinvoice = dcm.DataDcmGet(tableName, "ms_isinvoice", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_isinvoice", value, id)
End Set
End Property


Public Property ms_salerule As Integer
Get
    ms_salerule = dcm.DataDcmGet(tableName, "ms_salerule", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_salerule", value, id)
End Set
End Property


''' <summary>
''' Decimal properties keep the fractional part of the manager's value, which an Integer property
''' would lose on conversion.
''' </summary>
Public Property ms_vatpct As Decimal
Get
    ms_vatpct = dcm.DataDcmGet(tableName, "ms_vatpct", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_vatpct", value, id)
End Set
End Property


Public Property ms_ivolume As Decimal
Get
    ms_ivolume = dcm.DataDcmGet(tableName, "ms_ivolume", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_ivolume", value, id)
End Set
End Property


Public Property ms_levolume As Integer
Get
    ms_levolume = dcm.DataDcmGet(tableName, "ms_levolume", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_levolume", value, id)
End Set
End Property


Public Property ms_ivvolume As Integer
Get
    ms_ivvolume = dcm.DataDcmGet(tableName, "ms_ivvolume", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_ivvolume", value, id)
End Set
End Property


Public Property ms_iqvolume As Integer
Get
    ms_iqvolume = dcm.DataDcmGet(tableName, "ms_iqvolume", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_iqvolume", value, id)
End Set
End Property


Public Property ms_idisco As Decimal
Get
    ms_idisco = dcm.DataDcmGet(tableName, "ms_idisco", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_idisco", value, id)
End Set
End Property


Public Property ms_ledisco As Integer
Get
    ms_ledisco = dcm.DataDcmGet(tableName, "ms_ledisco", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_ledisco", value, id)
End Set
End Property


Public Property ms_ivat As Decimal
Get
    ms_ivat = dcm.DataDcmGet(tableName, "ms_ivat", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_ivat", value, id)
End Set
End Property


Public Property ms_itotal As Decimal
Get
    ms_itotal = dcm.DataDcmGet(tableName, "ms_itotal", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_itotal", value, id)
End Set
End Property


Public Property ms_ibalance As Decimal
Get
    ms_ibalance = dcm.DataDcmGet(tableName, "ms_ibalance", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_ibalance", value, id)
End Set
End Property


Public Property ms_levat As Integer
Get
    ms_levat = dcm.DataDcmGet(tableName, "ms_levat", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_levat", value, id)
End Set
End Property


Public Property ms_ivvat As Integer
Get
    ms_ivvat = dcm.DataDcmGet(tableName, "ms_ivvat", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_ivvat", value, id)
End Set
End Property


Public Property ms_dvolume As Decimal
Get
    ms_dvolume = dcm.DataDcmGet(tableName, "ms_dvolume", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_dvolume", value, id)
End Set
End Property


Public Property ms_ddisco As Decimal
Get
    ms_ddisco = dcm.DataDcmGet(tableName, "ms_ddisco", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_ddisco", value, id)
End Set
End Property


Public Property ms_dvat As Decimal
Get
    ms_dvat = dcm.DataDcmGet(tableName, "ms_dvat", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_dvat", value, id)
End Set
End Property


Public Property ms_dtotal As Decimal
Get
    ms_dtotal = dcm.DataDcmGet(tableName, "ms_dtotal", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_dtotal", value, id)
End Set
End Property


Public Property ms_dbalance As Decimal
Get
    ms_dbalance = dcm.DataDcmGet(tableName, "ms_dbalance", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_dbalance", value, id)
End Set
End Property


Public Property ms_yvolume As Decimal
Get
    ms_yvolume = dcm.DataDcmGet(tableName, "ms_yvolume", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_yvolume", value, id)
End Set
End Property


Public Property ms_ydisco As Decimal
Get
    ms_ydisco = dcm.DataDcmGet(tableName, "ms_ydisco", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_ydisco", value, id)
End Set
End Property


Public Property ms_yvat As Decimal
Get
    ms_yvat = dcm.DataDcmGet(tableName, "ms_yvat", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_yvat", value, id)
End Set
End Property


Public Property ms_ytotal As Decimal
Get
    ms_ytotal = dcm.DataDcmGet(tableName, "ms_ytotal", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_ytotal", value, id)
End Set
End Property


Public Property ms_ybalance As Decimal
Get
    ms_ybalance = dcm.DataDcmGet(tableName, "ms_ybalance", id)
End Get
Set (value As Decimal)
    dcm.DataDcmSet(tableName, "ms_ybalance", value, id)
End Set
End Property


''' <summary>
''' String column: the manager's value is converted to String on return.
''' </summary>
Public Property ms_ref As String
Get
    ms_ref = dcm.DataDcmGet(tableName, "ms_ref", id)
End Get
Set (value As String)
    dcm.DataDcmSet(tableName, "ms_ref", value, id)
End Set
End Property


Public Property ms_dossier As Integer
Get
    ms_dossier = dcm.DataDcmGet(tableName, "ms_dossier", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_dossier", value, id)
End Set
End Property


Public Property ms_person As Integer
Get
    ms_person = dcm.DataDcmGet(tableName, "ms_person", id)
End Get
Set (value As Integer)
    dcm.DataDcmSet(tableName, "ms_person", value, id)
End Set
End Property


Public Property ms_itemlawer As Integer
Get
    ms_itemlawer = dcm.DataDcmGet(tableName, "ms_itemlawer", id)
End Get
Set (value As Integer)
    ' Setters pass the row id last, and the incoming value is sent on with no checks or range
    ' limits applied in this class.
    dcm.DataDcmSet(tableName, "ms_itemlawer", value, id)
End Set
End Property


End Class    
