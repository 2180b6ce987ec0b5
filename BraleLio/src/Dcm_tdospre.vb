Imports BrileRio

''' <summary>
''' Web dcm_tdospre : Gestion table tdospre
''' </summary>
Public Class Dcm_tdospre

 '-- global declarations---------------------------------------------------------

 Public dcm As DataControlManager
 Public tableName As String
 Public id As Integer

 '-- constructor-----------------------------------------------------------------

 Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
  tableName = "tdospre"

  If (dcm Is Nothing) Then
   ' first creation of the data control manager
   Me.dcm = New DataControlManager(tableName)
   If id = 0 Then
    ' Without a supplied manager, an id of 0 is replaced by 1, so the read below never asks for
    ' row 0.
    Me.id = 1
   Else
    Me.id = id
   End If
   ' The read runs only when this class created the manager. Afterwards every property addresses
   ' the public id field, so changing that field later redirects reads and writes without
   ' reloading anything.
   Me.dcm.DataDcmRead(Me.id)
  Else
   ' complete initialization of the dcm
   Me.dcm = dcm
   ' No read happens on this path, so the caller's manager must already hold the row. The id is
   ' kept as given, so 0 stays 0 here instead of becoming 1 as it does on the other path.
   Me.id = id
  End If

 End Sub

 '-- dataupdate------------------------------------------------------------------

 Public Sub Update(Optional ByVal thisId As Integer = 0)
  ' thisId is passed on exactly as given and never falls back to Me.id. A bare Update() therefore
  ' sends 0, not the row this instance reads and writes. The third argument is always an empty
  ' string.
  dcm.DataDcmUpdate(tableName, thisId, "")
 End Sub

 '-- Properties------------------------------------------------------------------
 '-- Field definition in table -------------------------------------------------
 ' dospre_id                               Identifiant
 ' dospre_prescription                     Prescription (dos_descriptif)
 ' dospre_dossier                          Dossier lié (dos_id)
 ' dospre_begin                            date début
 ' dospre_end                              Date de fin
 ' dospre_reporting                        Reporting
 ' dospre_nature1                          Code de nature de letape (cod_nat = 33 dos_pervat = 0)
 ' dospre_begin1                           Date de début de l'étape
 ' dospre_end1                             Date de fin de l'étape
 ' dospre_memo1                            Mémo de l'étape
 ' dospre_nature2                          Code de nature de letape (cod_nat = 33 dos_pervat = 0)
 ' dospre_begin2                           Date de début de l'étape
 ' dospre_end2                             Date de fin de l'étape
 ' dospre_memo2                            Mémo de l'étape
 ' dospre_nature3                          Code de nature de letape (cod_nat = 33 dos_pervat = 0)
 ' dospre_begin3                           Date de début de l'étape
 ' dospre_end3                             Date de fin de l'étape
 ' dospre_memo3                            Mémo de l'étape
 ' dospre_nature4                          Code de nature de letape (cod_nat = 33 dos_pervat = 0)
 ' dospre_begin4                           Date de début de l'étape
 ' dospre_end4                             Date de fin de l'étape
 ' dospre_memo4                            Mémo de l'étape
 ' dospre_nature5                          Code de nature de lettape (cod_nat = 33 dos_pervat = 0)
 ' dospre_begin5                           Date de début de l'étape
 ' dospre_end5                             Date de fin de l'étape
 ' dospre_memo5                            Mémo de l'étape


 Public Property dospre_id() As Integer
  Get
   ' The string literal, not the property name, selects the column. When a column is renamed, both
   ' must change together.
   Return (dcm.DataDcmGet(tableName, "dospre_id", id))
  End Get
  Set(ByVal value As Integer)
   ' This writes the dospre_id column of row id. Me.id itself does not change, so later access
   ' still targets the row chosen at construction.
   dcm.DataDcmSet(tableName, "dospre_id", value, id)
  End Set
 End Property

 ''' <summary>
 ''' This is an Integer, unlike dos_prescription in tdossier, which is a date typed Object.
 ''' </summary>
 Public Property dospre_prescription() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_prescription", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dospre_prescription", value, id)
  End Set
 End Property

 ''' <summary>
 ''' The value is stored as a plain Integer and is not checked against tdossier here.
 ''' </summary>
 Public Property dospre_dossier() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_dossier", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dospre_dossier", value, id)
  End Set
 End Property

 ''' <summary>
 ''' Dates are typed Object, so whatever the manager returns passes through unconverted. Callers
 ''' must check the type before using the value as a Date.
 ''' </summary>
 Public Property dospre_begin() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_begin", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dospre_begin", value, id)
  End Set
 End Property

 Public Property dospre_end() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_end", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dospre_end", value, id)
  End Set
 End Property

 Public Property dospre_reporting() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_reporting", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dospre_reporting", value, id)
  End Set
 End Property

 ''' <summary>
 ''' Stage 1 of five fixed column groups (nature, begin, end, memo). The groups are independent.
 ''' Nothing here checks that a stage begins before it ends, or that stage 2 follows stage 1.
 ''' </summary>
 Public Property dospre_nature1() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_nature1", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dospre_nature1", value, id)
  End Set
 End Property

 Public Property dospre_begin1() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_begin1", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dospre_begin1", value, id)
  End Set
 End Property

 Public Property dospre_end1() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_end1", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dospre_end1", value, id)
  End Set
 End Property

 Public Property dospre_memo1() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_memo1", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dospre_memo1", value, id)
  End Set
 End Property

 Public Property dospre_nature2() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_nature2", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dospre_nature2", value, id)
  End Set
 End Property

 Public Property dospre_begin2() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_begin2", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dospre_begin2", value, id)
  End Set
 End Property

 Public Property dospre_end2() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_end2", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dospre_end2", value, id)
  End Set
 End Property

 Public Property dospre_memo2() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_memo2", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dospre_memo2", value, id)
  End Set
 End Property

 Public Property dospre_nature3() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_nature3", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dospre_nature3", value, id)
  End Set
 End Property

 Public Property dospre_begin3() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_begin3", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dospre_begin3", value, id)
  End Set
 End Property

 Public Property dospre_end3() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_end3", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dospre_end3", value, id)
  End Set
 End Property

 Public Property dospre_memo3() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_memo3", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dospre_memo3", value, id)
  End Set
 End Property

 Public Property dospre_nature4() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_nature4", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dospre_nature4", value, id)
  End Set
 End Property

 Public Property dospre_begin4() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_begin4", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dospre_begin4", value, id)
  End Set
 End Property

 Public Property dospre_end4() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_end4", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dospre_end4", value, id)
  End Set
 End Property

 Public Property dospre_memo4() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_memo4", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dospre_memo4", value, id)
  End Set
 End Property

 Public Property dospre_nature5() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_nature5", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dospre_nature5", value, id)
  End Set
 End Property

 Public Property dospre_begin5() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_begin5", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dospre_begin5", value, id)
  End Set
 End Property

 Public Property dospre_end5() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_end5", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dospre_end5", value, id)
  End Set
 End Property

 Public Property dospre_memo5() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dospre_memo5", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dospre_memo5", value, id)
  End Set
 End Property

 '---------------------------------------------------------------------------

End Class
