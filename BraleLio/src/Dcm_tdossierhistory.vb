''' <summary>
''' Maps the tdossierhistory table's columns onto typed properties for one row key. Every get and
''' set goes to a DataControlManager with the table name, a column name and the id field.
''' Construction picks the manager: given Nothing, it makes one for this table and reads the row at
''' once; given a manager, it shares it and reads nothing. Callers set properties and then call
''' Update, which passes the table and an explicit key, so the stored id and the key sent to Update
''' can differ.
''' </summary>
Public Class Dcm_tdossierhistory
Public dcm As DataControlManager
''' <summary>
''' This field is public and writable, and every property and Update pass it as the table. Changing
''' it after construction redirects them all, while a manager built in New was created with the
''' original name.
''' </summary>
Public tableName As String = "tdossierhistory"
''' <summary>
''' Every property passes this key to the manager and reads it on each access. Changing it later
''' points gets and sets at another row key without calling DataDcmRead again.
''' </summary>
Public id As Integer
Public Sub New(dcm As DataControlManager, Optional ByVal id As Integer = 0)
    ' With no manager given, build one for this table and load a record at once. For example,
    ' New(Nothing) reads key 1 and New(Nothing, 42) reads key 42.
    If (dcm Is Nothing) Then
        Me.dcm = New DataControlManager(tableName)
        ' Key 0 is turned into 1 here, so this branch never passes 0 to DataDcmRead.
        If (id = 0) Then
            Me.id = 1
        Else
            Me.id = id
        End If
        Me.dcm.DataDcmRead(Me.id)
    Else
        ' With a shared manager, the id is kept as given, 0 included, and nothing is read. What
        ' the properties return then depends on what the shared manager already holds.
        Me.dcm = dcm
        Me.id = id
    End If
End Sub
''' <summary>
''' Uses thisId, which defaults to 0, rather than the id field. A caller who wants the stored row's
''' key must pass it, for example Update(history.id). The third argument is always an empty string.
''' </summary>
Public Sub Update(Optional ByVal thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
End Sub
''' <summary>
''' Getters return DataDcmGet's result converted to the declared type on Return, and setters send
''' the value with the same key. Id in the setters and id in the getters are the same field, since
''' Visual Basic names ignore case.
''' </summary>
Public Property dh_id As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_id", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_id", (value), (Id))
    End Set
End Property
Public Property dh_partner As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_partner", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_partner", (value), (Id))
    End Set
End Property
Public Property dh_dossier As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_dossier", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_dossier", (value), (Id))
    End Set
End Property
Public Property dh_itemlawer As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_itemlawer", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_itemlawer", (value), (Id))
    End Set
End Property
Public Property dh_person As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_person", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_person", (value), (Id))
    End Set
End Property
''' <summary>
''' dh_date and dh_bookdate are held as Integer, not Date, so any conversion to a calendar value
''' happens outside this class.
''' </summary>
Public Property dh_date As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_date", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_date", (value), (Id))
    End Set
End Property
Public Property dh_bookdate As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_bookdate", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_bookdate", (value), (Id))
    End Set
End Property
Public Property dh_type As String
    Get
        Return dcm.DataDcmGet(tableName, "dh_type", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dh_type", (value), (Id))
    End Set
End Property
Public Property dh_ref As String
    Get
        Return dcm.DataDcmGet(tableName, "dh_ref", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dh_ref", (value), (Id))
    End Set
End Property
''' <summary>
''' The ten columns from dh_ps to dh_yo all use Decimal, so values keep exact decimal fractions
''' rather than binary floating-point ones.
''' </summary>
Public Property dh_ps As Decimal
    Get
        Return dcm.DataDcmGet(tableName, "dh_ps", (id))
    End Get
    Set(value As Decimal)
        dcm.DataDcmSet(tableName, "dh_ps", (value), (Id))
    End Set
End Property
Public Property dh_pb As Decimal
    Get
        Return dcm.DataDcmGet(tableName, "dh_pb", (id))
    End Get
    Set(value As Decimal)
        dcm.DataDcmSet(tableName, "dh_pb", (value), (Id))
    End Set
End Property
Public Property dh_pf As Decimal
    Get
        Return dcm.DataDcmGet(tableName, "dh_pf", (id))
    End Get
    Set(value As Decimal)
        dcm.DataDcmSet(tableName, "dh_pf", (value), (Id))
    End Set
End Property
Public Property dh_pt As Decimal
    Get
        Return dcm.DataDcmGet(tableName, "dh_pt", (id))
    End Get
    Set(value As Decimal)
        dcm.DataDcmSet(tableName, "dh_pt", (value), (Id))
    End Set
End Property
Public Property dh_po As Decimal
    Get
        Return dcm.DataDcmGet(tableName, "dh_po", (id))
    End Get
    Set(value As Decimal)
        dcm.DataDcmSet(tableName, "dh_po", (value), (Id))
    End Set
End Property
Public Property dh_ys As Decimal
    Get
        Return dcm.DataDcmGet(tableName, "dh_ys", (id))
    End Get
    Set(value As Decimal)
        dcm.DataDcmSet(tableName, "dh_ys", (value), (Id))
    End Set
End Property
Public Property dh_yb As Decimal
    Get
        Return dcm.DataDcmGet(tableName, "dh_yb", (id))
    End Get
    Set(value As Decimal)
        dcm.DataDcmSet(tableName, "dh_yb", (value), (Id))
    End Set
End Property
Public Property dh_yf As Decimal
    Get
        Return dcm.DataDcmGet(tableName, "dh_yf", (id))
    End Get
    Set(value As Decimal)
        dcm.DataDcmSet(tableName, "dh_yf", (value), (Id))
    End Set
End Property
Public Property dh_yt As Decimal
    Get
        Return dcm.DataDcmGet(tableName, "dh_yt", (id))
    End Get
    Set(value As Decimal)
        dcm.DataDcmSet(tableName, "dh_yt", (value), (Id))
    End Set
End Property
Public Property dh_yo As Decimal
    Get
        Return dcm.DataDcmGet(tableName, "dh_yo", (id))
    End Get
    Set(value As Decimal)
        dcm.DataDcmSet(tableName, "dh_yo", (value), (Id))
    End Set
End Property
''' <summary>
''' The Integer columns from here on follow the same pattern. If DataDcmGet returns a value that
''' cannot convert to Integer, the Return raises a cast error rather than yielding 0.
''' </summary>
Public Property dh_destinate As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_destinate", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_destinate", (value), (Id))
    End Set
End Property
Public Property dh_number As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_number", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_number", (value), (Id))
    End Set
End Property
Public Property dh_numberimpu As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_numberimpu", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_numberimpu", (value), (Id))
    End Set
End Property
Public Property dh_tag As String
    Get
        Return dcm.DataDcmGet(tableName, "dh_tag", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dh_tag", (value), (Id))
    End Set
End Property
Public Property dh_name As String
    Get
        Return dcm.DataDcmGet(tableName, "dh_name", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dh_name", (value), (Id))
    End Set
End Property
Public Property dh_bank As String
    Get
        Return dcm.DataDcmGet(tableName, "dh_bank", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dh_bank", (value), (Id))
    End Set
End Property
Public Property dh_mutationsale As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_mutationsale", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_mutationsale", (value), (Id))
    End Set
End Property
Public Property dh_mutationbuy As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_mutationbuy", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_mutationbuy", (value), (Id))
    End Set
End Property
Public Property dh_payment As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_payment", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_payment", (value), (Id))
    End Set
End Property
Public Property dh_period As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_period", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_period", (value), (Id))
    End Set
End Property
Public Property dh_page As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_page", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_page", (value), (Id))
    End Set
End Property
Public Property dh_order As Integer
    Get
        Return dcm.DataDcmGet(tableName, "dh_order", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "dh_order", (value), (Id))
    End Set
End Property
''' <summary>
''' dh_s1 to dh_s5 are five String columns with the same delegation. Nothing here checks their
''' length or content before DataDcmSet.
''' </summary>
Public Property dh_s1 As String
    Get
        Return dcm.DataDcmGet(tableName, "dh_s1", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dh_s1", (value), (Id))
    End Set
End Property
Public Property dh_s2 As String
    Get
        Return dcm.DataDcmGet(tableName, "dh_s2", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dh_s2", (value), (Id))
    End Set
End Property
Public Property dh_s3 As String
    Get
        Return dcm.DataDcmGet(tableName, "dh_s3", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dh_s3", (value), (Id))
    End Set
End Property
Public Property dh_s4 As String
    Get
        Return dcm.DataDcmGet(tableName, "dh_s4", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dh_s4", (value), (Id))
    End Set
End Property
Public Property dh_s5 As String
    Get
        Return dcm.DataDcmGet(tableName, "dh_s5", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "dh_s5", (value), (Id))
    End Set
End Property
End Class
