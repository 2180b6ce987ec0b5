' Wraps one row of the tdossier table in typed properties and hands all storage to a
' DataControlManager. The constructor either builds its own manager and reads the row at once, or
' takes a manager from the caller and reads nothing. Each property getter and setter forwards to
' DataDcmGet or DataDcmSet with the table name, a column-name literal and the current id, so this
' class keeps no column values itself. Changes are pushed through Update, which is the only member
' here that calls DataDcmUpdate.
Imports BrileRio

''' <summary>
''' Web dcm_tdossier : Gestion table tdossier
''' </summary>
Public Class Dcm_tdossier

 '-- global declarations---------------------------------------------------------

 Public dcm As DataControlManager
 ''' <summary>
 ''' Table name passed on every manager call. It is public, so reassigning it would send every later
 ''' property call to another table.
 ''' </summary>
 Public tableName As String
 ''' <summary>
 ''' Row key used by every property. Each get or set reads it at call time rather than capturing it.
 ''' Changing it after construction therefore points all later reads and writes at another row, and
 ''' no new DataDcmRead is made for that row.
 ''' </summary>
 Public id As Integer

 '-- constructor-----------------------------------------------------------------

 Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
  ' This must come first, because the Nothing branch below hands tableName to the
  ' DataControlManager constructor. If it ran later, that constructor would receive Nothing.
  tableName = "tdossier"

  ' There are two modes. Passing Nothing makes this instance own a fresh manager and load its row.
  ' Passing an existing manager reuses whatever that manager already holds and performs no read,
  ' so the caller must already have loaded the row it wants.
  If (dcm Is Nothing) Then
   ' first creation of the data control manager
   Me.dcm = New DataControlManager(tableName)
   ' A zero id, which is also the default, is replaced by 1 only in this branch. For example, New
   ' Dcm_tdossier(Nothing) reads row 1, while New Dcm_tdossier(Nothing, 7) reads row 7.
   If id = 0 Then
    Me.id = 1
   Else
    Me.id = id
   End If
   ' The read uses Me.id, the adjusted value, not the parameter. Passing the parameter here would
   ' request row 0 in the default case instead of row 1.
   Me.dcm.DataDcmRead(Me.id)
  Else
   ' complete initialization of the dcm
   Me.dcm = dcm
   ' There is no zero-to-one substitution here. New Dcm_tdossier(existingDcm) keeps id 0, and
   ' every property then passes 0 to the manager as its row key.
   Me.id = id
  End If

 End Sub

 '-- dataupdate------------------------------------------------------------------

 Public Sub Update(Optional ByVal thisId As Integer = 0)
  ' This passes the caller's thisId, not the instance's id field, plus an empty string as the
  ' third argument. Calling Update() with no argument therefore sends 0 even when this object was
  ' built for row 7. Nothing else in this class calls DataDcmUpdate, so setter calls reach it only
  ' through here.
  dcm.DataDcmUpdate(tableName, thisId, "")
 End Sub

 '-- Properties------------------------------------------------------------------
 '-- Field definition in table -------------------------------------------------
 '0 dos_id                                 Identifiant system
 '1 dos_tag                                Identifiant utilisateur
 '2 dos_old                                Ancien Identifiant utilisateur
 '3 dos_name                               Nom du dossier
 '4 dos_reference                          Voir dos_tag
 '5 dos_office                             bureau/section
 '6 dos_language                           Code langue dossier
 '7 dos_court                              Cour ou tribunal
 '8 dos_rollnumber                         Rôle juridictionnel
 '9 dos_rollbegindate                      Date de réception
 '10 dos_rolldate                          Date du rôle
 '11 dos_dominus                           Debiteur (relation client)
 '12 dos_betaler                           Client facturé (relation client)
 '13 dos_performer                         Exécutant (relation client)
 '14 dos_memo1                             Description du dossier 1
 '15 dos_memo2                             Description du dossier 2
 '16 dos_openingdate                       Date d'ouverture
 '17 dos_closingdate                       Date de clôture
 '18 dos_closingtype                       Circonstance de clôture
 '19 dos_reopeningdate                     Date de réouverture
 '20 dos_value                             Montant/valeur du litige
 '21 dos_received                          Honoraires reçus (TVA Incluse)
 '22 dos_payed                             Frais payés (TVA Incluse)
 '23 dos_vatcode                           Code TVA appliqué
 '24 dos_speciality                        Honoraires spéciaux (TVA 0%)
 '25 dos_balance                           Solde du dossier
 '26 dos_eurobalance                       Solde du dossier en Eur
 '27 dos_createwho                         Creation user
 '28 dos_createdate                        Create date time
 '29 dos_modifywho                         User modifiant
 '30 dos_modifydate                        Date heure modification
 '31 dos_chamber                           Chambre ou cercle
 '32 dos_ridvast                           Vastuds Rid Id 
 '33 dos_origin                            0 = TvaEstim, 1 = TVA Partiel,
 '34 dos_bopay                             Buy Order Paiedate
 '35 dos_vatactivity                       Code activité pour le bilan
 '36 dos_ridmother                         Id du dossier qui m'a donné naissance
 '37 dos_bolbokmam                         Basé sur base de données du client
 '38 dos_pervat                            1 = demande à la vat de crée les timesheets
 '39 dos_offices                           Bureau (relation interne)
 '40 dos_conflict                          Le dossier est en cours de conflit
 '41 dos_staffx                            Employé X
 '42 dos_type1                             Catégorie 1
 '43 dos_type2                             Catégorie 2
 '44 dos_type3                             Catégorie 3
 '45 dos_type4                             Catégorie 4
 '46 dos_type5                             Catégorie 5
 '47 dos_rollend                           Date de fin de rôle
 '48 dos_intern                            . En cours de création Voir jsnDosInfo
 '49 dos_import                           Statut d'import
 '50 dos_datetime                         Date Heure
 '51 dos_memo3                            Commentaire 3
 '52 dos_memo4                            Commentaire 4
 '53 dos_template                         Modèle de dossier
 '54 dos_budget                           Montant budgétaire
 '55 dos_budgetpct                        % d'alerte pour le montant budgétaire
 '56 dos_prescription                     Date légale du dossier
 '57 dos_presextended                     Dommage si nouveau date de prescription
 '58 dos_contributor                      Colaborateur
 '59 dos_sector                           Departement
 '60 dos_maxtime                          Temps maximum pour le dossier en heures 
 '61 dos_partner                          Association
 '62 dos_oldbetaler                       Ancien debiteur (ex. last dominus)
 '63 dos_clbetaler                        Le dossier ne se facture pas
 '64 dos_stopag                           Date d'arrêt d'égenda
 '65 dos_archlocation                     Lieu d'archivage Pas utilise
 '66 dos_archnumber                       Numéro d'archivage Pas utilisé
 '67 dos_archdate                         Date d'archivage

 Public Property dos_id() As Integer
  Get
   ' The value from DataDcmGet is converted where needed to the property's declared type on
   ' return, so the declared type decides what callers receive. Every column below repeats this
   ' pattern; only the literal column name and the type change.
   Return (dcm.DataDcmGet(tableName, "dos_id", id))
  End Get
  Set(ByVal value As Integer)
   ' The setter writes to the row named by the id field, not by the value assigned. Setting dos_id
   ' therefore changes the stored column but not this object's id, and later calls still target
   ' the old row.
   dcm.DataDcmSet(tableName, "dos_id", value, id)
  End Set
 End Property

 ''' <summary>
 ''' dos_tag has its own literal and column. Writing it here never writes dos_reference or dos_old;
 ''' each must be set separately.
 ''' </summary>
 Public Property dos_tag() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_tag", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_tag", value, id)
  End Set
 End Property

 Public Property dos_old() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_old", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_old", value, id)
  End Set
 End Property

 Public Property dos_name() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_name", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_name", value, id)
  End Set
 End Property

 ''' <summary>
 ''' This is a separate column with its own literal. Nothing in this class copies dos_tag into it or
 ''' keeps the two in step.
 ''' </summary>
 Public Property dos_reference() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_reference", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_reference", value, id)
  End Set
 End Property

 Public Property dos_office() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_office", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_office", value, id)
  End Set
 End Property

 Public Property dos_language() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_language", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_language", value, id)
  End Set
 End Property

 Public Property dos_court() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_court", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_court", value, id)
  End Set
 End Property

 Public Property dos_rollnumber() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_rollnumber", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_rollnumber", value, id)
  End Set
 End Property

 ''' <summary>
 ''' Date columns are typed Object, so the getter hands back whatever the manager stores with no
 ''' conversion, and the setter accepts any value. Callers must test the runtime type before
 ''' treating the result as a Date.
 ''' </summary>
 Public Property dos_rollbegindate() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dos_rollbegindate", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dos_rollbegindate", value, id)
  End Set
 End Property

 Public Property dos_rolldate() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dos_rolldate", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dos_rolldate", value, id)
  End Set
 End Property

 ''' <summary>
 ''' These are plain Integer keys. The property does not check that the referenced record exists; it
 ''' forwards the number to the manager as given.
 ''' </summary>
 Public Property dos_dominus() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_dominus", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_dominus", value, id)
  End Set
 End Property

 Public Property dos_betaler() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_betaler", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_betaler", value, id)
  End Set
 End Property

 Public Property dos_performer() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_performer", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_performer", value, id)
  End Set
 End Property

 Public Property dos_memo1() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_memo1", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_memo1", value, id)
  End Set
 End Property

 Public Property dos_memo2() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_memo2", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_memo2", value, id)
  End Set
 End Property

 ''' <summary>
 ''' The opening, closing and reopening dates are independent Object columns. No ordering between
 ''' them is enforced here, so a closing date earlier than the opening date is accepted.
 ''' </summary>
 Public Property dos_openingdate() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dos_openingdate", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dos_openingdate", value, id)
  End Set
 End Property

 Public Property dos_closingdate() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dos_closingdate", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dos_closingdate", value, id)
  End Set
 End Property

 Public Property dos_closingtype() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_closingtype", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_closingtype", value, id)
  End Set
 End Property

 ''' <summary>
 ''' Setting a reopening date does not clear dos_closingdate or dos_closingtype in this class.
 ''' Callers change each column they need.
 ''' </summary>
 Public Property dos_reopeningdate() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dos_reopeningdate", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dos_reopeningdate", value, id)
  End Set
 End Property

 ''' <summary>
 ''' Amount columns use Decimal, which holds base-10 fractions exactly. For example, 0.1 + 0.2
 ''' equals exactly 0.3 in caller arithmetic, which Double would not give.
 ''' </summary>
 Public Property dos_value() As Decimal
  Get
   Return (dcm.DataDcmGet(tableName, "dos_value", id))
  End Get
  Set(ByVal value As Decimal)
   dcm.DataDcmSet(tableName, "dos_value", value, id)
  End Set
 End Property

 Public Property dos_received() As Decimal
  Get
   Return (dcm.DataDcmGet(tableName, "dos_received", id))
  End Get
  Set(ByVal value As Decimal)
   dcm.DataDcmSet(tableName, "dos_received", value, id)
  End Set
 End Property

 Public Property dos_payed() As Decimal
  Get
   Return (dcm.DataDcmGet(tableName, "dos_payed", id))
  End Get
  Set(ByVal value As Decimal)
   dcm.DataDcmSet(tableName, "dos_payed", value, id)
  End Set
 End Property

 Public Property dos_vatcode() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_vatcode", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_vatcode", value, id)
  End Set
 End Property

 Public Property dos_speciality() As Decimal
  Get
   Return (dcm.DataDcmGet(tableName, "dos_speciality", id))
  End Get
  Set(ByVal value As Decimal)
   dcm.DataDcmSet(tableName, "dos_speciality", value, id)
  End Set
 End Property

 ''' <summary>
 ''' dos_balance and dos_eurobalance are stored independently. Nothing here derives one from the
 ''' other, so code that changes one must set the other itself.
 ''' </summary>
 Public Property dos_balance() As Decimal
  Get
   Return (dcm.DataDcmGet(tableName, "dos_balance", id))
  End Get
  Set(ByVal value As Decimal)
   dcm.DataDcmSet(tableName, "dos_balance", value, id)
  End Set
 End Property

 Public Property dos_eurobalance() As Decimal
  Get
   Return (dcm.DataDcmGet(tableName, "dos_eurobalance", id))
  End Get
  Set(ByVal value As Decimal)
   dcm.DataDcmSet(tableName, "dos_eurobalance", value, id)
  End Set
 End Property

 ''' <summary>
 ''' The audit columns are ordinary read/write properties. This class never fills them
 ''' automatically, so callers set them before Update if they are wanted.
 ''' </summary>
 Public Property dos_createwho() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_createwho", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_createwho", value, id)
  End Set
 End Property

 Public Property dos_createdate() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dos_createdate", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dos_createdate", value, id)
  End Set
 End Property

 Public Property dos_modifywho() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_modifywho", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_modifywho", value, id)
  End Set
 End Property

 Public Property dos_modifydate() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dos_modifydate", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dos_modifydate", value, id)
  End Set
 End Property

 Public Property dos_chamber() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_chamber", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_chamber", value, id)
  End Set
 End Property

 ''' <summary>
 ''' This is an Integer passed straight through, with no lookup of the record it refers to.
 ''' </summary>
 Public Property dos_ridvast() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_ridvast", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_ridvast", value, id)
  End Set
 End Property

 Public Property dos_origin() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_origin", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_origin", value, id)
  End Set
 End Property

 Public Property dos_bopay() As Decimal
  Get
   Return (dcm.DataDcmGet(tableName, "dos_bopay", id))
  End Get
  Set(ByVal value As Decimal)
   dcm.DataDcmSet(tableName, "dos_bopay", value, id)
  End Set
 End Property

 Public Property dos_vatactivity() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_vatactivity", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_vatactivity", value, id)
  End Set
 End Property

 ''' <summary>
 ''' This is an Integer reference to another tdossier row. Reading it does not load that row; a
 ''' second wrapper built with that id is needed to reach it.
 ''' </summary>
 Public Property dos_ridmother() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_ridmother", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_ridmother", value, id)
  End Set
 End Property

 ''' <summary>
 ''' For Boolean columns the getter result is narrowed to Boolean. If the manager returns a number,
 ''' 0 gives False and any other number gives True.
 ''' </summary>
 Public Property dos_bolbokmam() As Boolean
  Get
   Return (dcm.DataDcmGet(tableName, "dos_bolbokmam", id))
  End Get
  Set(ByVal value As Boolean)
   dcm.DataDcmSet(tableName, "dos_bolbokmam", value, id)
  End Set
 End Property

 ''' <summary>
 ''' This is typed Integer, not Boolean, so values other than 0 and 1 pass through unchanged in both
 ''' directions.
 ''' </summary>
 Public Property dos_pervat() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_pervat", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_pervat", value, id)
  End Set
 End Property

 Public Property dos_offices() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_offices", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_offices", value, id)
  End Set
 End Property

 ''' <summary>
 ''' This follows the same Boolean narrowing as dos_bolbokmam: a numeric 0 reads back False and any
 ''' non-zero number True.
 ''' </summary>
 Public Property dos_conflict() As Boolean
  Get
   Return (dcm.DataDcmGet(tableName, "dos_conflict", id))
  End Get
  Set(ByVal value As Boolean)
   dcm.DataDcmSet(tableName, "dos_conflict", value, id)
  End Set
 End Property

 Public Property dos_staffx() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_staffx", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_staffx", value, id)
  End Set
 End Property

 ''' <summary>
 ''' There are five category columns with the same shape. Each one needs its own property and
 ''' literal, so adding a sixth means copying a block and matching the new column name.
 ''' </summary>
 Public Property dos_type1() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_type1", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_type1", value, id)
  End Set
 End Property

 Public Property dos_type2() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_type2", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_type2", value, id)
  End Set
 End Property

 Public Property dos_type3() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_type3", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_type3", value, id)
  End Set
 End Property

 Public Property dos_type4() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_type4", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_type4", value, id)
  End Set
 End Property

 Public Property dos_type5() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_type5", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_type5", value, id)
  End Set
 End Property

 Public Property dos_rollend() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dos_rollend", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dos_rollend", value, id)
  End Set
 End Property

 Public Property dos_intern() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_intern", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_intern", value, id)
  End Set
 End Property

 Public Property dos_import() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_import", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_import", value, id)
  End Set
 End Property

 ''' <summary>
 ''' This is typed Object like the other date columns, so a null or non-date value from the manager
 ''' is returned as is rather than converted.
 ''' </summary>
 Public Property dos_datetime() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dos_datetime", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dos_datetime", value, id)
  End Set
 End Property

 Public Property dos_memo3() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_memo3", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_memo3", value, id)
  End Set
 End Property

 Public Property dos_memo4() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_memo4", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_memo4", value, id)
  End Set
 End Property

 Public Property dos_template() As Boolean
  Get
   Return (dcm.DataDcmGet(tableName, "dos_template", id))
  End Get
  Set(ByVal value As Boolean)
   dcm.DataDcmSet(tableName, "dos_template", value, id)
  End Set
 End Property

 ''' <summary>
 ''' The budget amount and its alert percentage in dos_budgetpct are separate columns. No threshold
 ''' is computed from them here.
 ''' </summary>
 Public Property dos_budget() As Decimal
  Get
   Return (dcm.DataDcmGet(tableName, "dos_budget", id))
  End Get
  Set(ByVal value As Decimal)
   dcm.DataDcmSet(tableName, "dos_budget", value, id)
  End Set
 End Property

 ''' <summary>
 ''' This is an Integer percentage. If the manager returns a fractional number, VB's implicit
 ''' conversion rounds half to even, so 12.5 reads back as 12 and 13.5 as 14.
 ''' </summary>
 Public Property dos_budgetpct() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_budgetpct", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_budgetpct", value, id)
  End Set
 End Property

 ''' <summary>
 ''' This is typed Object, so a null or non-date value is kept as is through the round trip. The
 ''' tdospre wrapper's dospre_prescription, by contrast, is typed Integer.
 ''' </summary>
 Public Property dos_prescription() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dos_prescription", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dos_prescription", value, id)
  End Set
 End Property

 Public Property dos_presextended() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dos_presextended", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dos_presextended", value, id)
  End Set
 End Property

 Public Property dos_contributor() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_contributor", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_contributor", value, id)
  End Set
 End Property

 Public Property dos_sector() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_sector", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_sector", value, id)
  End Set
 End Property

 ''' <summary>
 ''' Only whole numbers can be stored. Under implicit conversion, a caller assigning 7.5 stores 8
 ''' and one assigning 6.5 stores 6, because halves round to the even neighbour.
 ''' </summary>
 Public Property dos_maxtime() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_maxtime", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_maxtime", value, id)
  End Set
 End Property

 Public Property dos_partner() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_partner", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_partner", value, id)
  End Set
 End Property

 Public Property dos_oldbetaler() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_oldbetaler", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_oldbetaler", value, id)
  End Set
 End Property

 ''' <summary>
 ''' This is typed Integer, not Boolean, so any integer the manager holds is returned without
 ''' narrowing to True or False.
 ''' </summary>
 Public Property dos_clbetaler() As Integer
  Get
   Return (dcm.DataDcmGet(tableName, "dos_clbetaler", id))
  End Get
  Set(ByVal value As Integer)
   dcm.DataDcmSet(tableName, "dos_clbetaler", value, id)
  End Set
 End Property

 Public Property dos_stopag() As Boolean
  Get
   Return (dcm.DataDcmGet(tableName, "dos_stopag", id))
  End Get
  Set(ByVal value As Boolean)
   dcm.DataDcmSet(tableName, "dos_stopag", value, id)
  End Set
 End Property

 Public Property dos_archlocation() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_archlocation", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_archlocation", value, id)
  End Set
 End Property

 Public Property dos_archnumber() As String
  Get
   Return (dcm.DataDcmGet(tableName, "dos_archnumber", id))
  End Get
  Set(ByVal value As String)
   dcm.DataDcmSet(tableName, "dos_archnumber", value, id)
  End Set
 End Property

 ''' <summary>
 ''' This is the last column wrapper. A new column is added by copying a block like this with its
 ''' own literal, which must match the column name the manager expects. A misspelt literal is only
 ''' found when the call runs, since the compiler cannot check the string.
 ''' </summary>
 Public Property dos_archdate() As Object
  Get
   Return (dcm.DataDcmGet(tableName, "dos_archdate", id))
  End Get
  Set(ByVal value As Object)
   dcm.DataDcmSet(tableName, "dos_archdate", value, id)
  End Set
 End Property

End Class
