''' <summary>
''' Four wrapper classes present one row each of the tables tresidence, trijksregister, trulebuy and
''' trulesale as typed properties. Each instance holds a DataControlManager, a table name and a row
''' id. Every getter and setter forwards to DataDcmGet or DataDcmSet with that table name, a fixed
''' column string and the row id, so the values live in the manager and not in the wrapper. A
''' wrapper either builds its own manager and reads one row at construction, or attaches to a
''' caller's manager without reading. Update hands a write request for an explicitly chosen row back
''' to the same manager.
''' </summary>
Public Class Dcm_tresidence
	''' <summary>
	''' Public and replaceable. Every property goes through whatever manager is here, so several
	''' wrappers given the same instance see each other's DataDcmSet calls.
	''' </summary>
	Public dcm As DataControlManager
	''' <summary>
	''' The field initializer runs before the constructor body, so New can already pass this name
	''' when it creates a manager. Because every Get, Set and Update call passes this field,
	''' reassigning it redirects all properties to another table.
	''' </summary>
	Public tableName As String = "tresidence"
	''' <summary>
	''' The row that every getter and setter addresses. Update does not use it.
	''' </summary>
	Public id As Integer
	''' <summary>
	''' Two modes. New(Nothing) sets id 0 to 1, creates a manager for tresidence and reads row 1.
	''' New(Nothing, 7) reads row 7. New(m, 0) shares m, keeps id 0 and reads nothing, so the row
	''' must already be loaded in m.
	''' </summary>
	Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
		If (dcm Is Nothing) Then
			Me.dcm = New DataControlManager(tableName)
			' The substitution of 1 for 0 happens only when a new manager is created. With a
			' supplied manager an id of 0 is kept as is.
			If id = 0 Then
				id = 1
			End If
			Me.id = id
			' This is the only read the class performs. It targets the manager built one line
			' earlier.
			Me.dcm.DataDcmRead(Me.id)
		Else
			' No read happens here. Properties rely on the caller having loaded the row for this
			' table and id.
			Me.dcm = dcm
			Me.id = id
		End If
	End Sub
	''' <summary>
	''' The row written is thisId and not Me.id. Calling Update() with no argument passes 0 whatever
	''' row the wrapper was built for.
	''' </summary>
	Public Sub Update(Optional thisId As Integer = 0)
		dcm.DataDcmUpdate(tableName, thisId, "")
	End Sub
	''' <summary>
	''' Each property follows the same pattern: the quoted literal is the column key. Renaming the
	''' property leaves the key unchanged, and a changed key would no longer match what the manager
	''' holds.
	''' </summary>
	Property res_id As Integer
		Get
			' The getter uses id and the setter uses Me.id, which are the same field.
			Return dcm.DataDcmGet(Me.tableName, "res_id", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "res_id", value, Me.id)
		End Set
	End Property
	Property res_tag As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "res_tag", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "res_tag", value, Me.id)
		End Set
	End Property
	Property res_code As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "res_code", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "res_code", value, Me.id)
		End Set
	End Property
End Class
''' <summary>
''' Same structure as Dcm_tresidence, for the trijksregister table with a longer column set.
''' </summary>
Public Class Dcm_trijksregister
	Public dcm As DataControlManager
	Public tableName As String = "trijksregister"
	Public id As Integer
	''' <summary>
	''' Same two modes as the other wrappers. Without a manager, id 0 becomes row 1 and that row is
	''' read at once. With a manager, the id is stored unchanged and no read is made.
	''' </summary>
	Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
		If (dcm Is Nothing) Then
			Me.dcm = New DataControlManager(tableName)
			If id = 0 Then
				id = 1
			End If
			Me.id = id
			' Loads the single row that all the rr_ properties below will address through Me.id.
			Me.dcm.DataDcmRead(Me.id)
		Else
			' Shared manager: the wrapper adds only the table name and row id to each call.
			Me.dcm = dcm
			Me.id = id
		End If
	End Sub
	''' <summary>
	''' Writes row thisId, defaulting to 0. Callers that mean this wrapper's row must pass its id
	''' themselves.
	''' </summary>
	Public Sub Update(Optional thisId As Integer = 0)
		dcm.DataDcmUpdate(tableName, thisId, "")
	End Sub
	Property rr_id As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_id", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rr_id", value, Me.id)
		End Set
	End Property
	Property rr_partnerid As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_partnerid", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_partnerid", value, Me.id)
		End Set
	End Property
	Property rr_type As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_type", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rr_type", value, Me.id)
		End Set
	End Property
	Property rr_person As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_person", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rr_person", value, Me.id)
		End Set
	End Property
	Property rr_lastname As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_lastname", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_lastname", value, Me.id)
		End Set
	End Property
	Property rr_firstname1 As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_firstname1", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_firstname1", value, Me.id)
		End Set
	End Property
	Property rr_firstname2 As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_firstname2", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_firstname2", value, Me.id)
		End Set
	End Property
	Property rr_plastname As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_plastname", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_plastname", value, Me.id)
		End Set
	End Property
	Property rr_pfirstname As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_pfirstname", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_pfirstname", value, Me.id)
		End Set
	End Property
	''' <summary>
	''' Declared without As, so the property type is Object. Whatever DataDcmGet returns passes
	''' through without conversion.
	''' </summary>
	Property rr_birthdate
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_birthdate", id)
		End Get
		Set(ByVal value)
			dcm.DataDcmSet(Me.tableName, "rr_birthdate", value, Me.id)
		End Set
	End Property
	Property rr_birthvary As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_birthvary", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rr_birthvary", value, Me.id)
		End Set
	End Property
	Property rr_birthcity As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_birthcity", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_birthcity", value, Me.id)
		End Set
	End Property
	Property rr_sex As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_sex", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rr_sex", value, Me.id)
		End Set
	End Property
	Property rr_street As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_street", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_street", value, Me.id)
		End Set
	End Property
	Property rr_streetnr As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_streetnr", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_streetnr", value, Me.id)
		End Set
	End Property
	Property rr_city As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_city", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rr_city", value, Me.id)
		End Set
	End Property
	Property rr_dossier As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_dossier", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rr_dossier", value, Me.id)
		End Set
	End Property
	Property rr_ref As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_ref", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_ref", value, Me.id)
		End Set
	End Property
	Property rr_goal As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_goal", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rr_goal", value, Me.id)
		End Set
	End Property
	Property rr_procedure As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_procedure", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_procedure", value, Me.id)
		End Set
	End Property
	Property rr_infoId As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_infoId", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rr_infoId", value, Me.id)
		End Set
	End Property
	Property rr_infotxt As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_infotxt", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_infotxt", value, Me.id)
		End Set
	End Property
	Property rr_motivation As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_motivation", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rr_motivation", value, Me.id)
		End Set
	End Property
	Property rr_session As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_session", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rr_session", value, Me.id)
		End Set
	End Property
	''' <summary>
	''' Object-typed like rr_birthdate. Type handling is left entirely to the manager.
	''' </summary>
	Property rr_senddate
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_senddate", id)
		End Get
		Set(ByVal value)
			dcm.DataDcmSet(Me.tableName, "rr_senddate", value, Me.id)
		End Set
	End Property
	''' <summary>
	''' Also Object-typed. Reads and writes go through unchanged.
	''' </summary>
	Property rr_receivedate
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_receivedate", id)
		End Get
		Set(ByVal value)
			dcm.DataDcmSet(Me.tableName, "rr_receivedate", value, Me.id)
		End Set
	End Property
	Property rr_usname As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rr_usname", id)
		End Get
		Set(ByVal value As String)
			' This last column follows the same pattern. Adding a column means copying a property
			' block and changing both literals together.
			dcm.DataDcmSet(Me.tableName, "rr_usname", value, Me.id)
		End Set
	End Property
End Class
''' <summary>
''' Same wrapper pattern for the trulebuy table.
''' </summary>
Public Class Dcm_trulebuy
	Public dcm As DataControlManager
	Public tableName As String = "trulebuy"
	Public id As Integer
	''' <summary>
	''' Without a manager, row 1 is read when id is 0. With a manager, the id is kept as given,
	''' including 0.
	''' </summary>
	Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
		If (dcm Is Nothing) Then
			Me.dcm = New DataControlManager(tableName)
			If id = 0 Then
				id = 1
			End If
			Me.id = id
			Me.dcm.DataDcmRead(Me.id)
		Else
			Me.dcm = dcm
			Me.id = id
		End If
	End Sub
	''' <summary>
	''' Like the other Update methods, this one ignores Me.id and sends thisId with an empty third
	''' argument.
	''' </summary>
	Public Sub Update(Optional thisId As Integer = 0)
		dcm.DataDcmUpdate(tableName, thisId, "")
	End Sub
	Property rb_id As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_id", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rb_id", value, Me.id)
		End Set
	End Property
	Property rb_partner As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_partner", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rb_partner", value, Me.id)
		End Set
	End Property
	Property rb_tag As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_tag", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rb_tag", value, Me.id)
		End Set
	End Property
	Property rb_name As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_name", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rb_name", value, Me.id)
		End Set
	End Property
	''' <summary>
	''' The Boolean return type forces a conversion of whatever DataDcmGet returns. A stored value
	''' that cannot become Boolean fails here at read time rather than at load.
	''' </summary>
	Property rb_isinvoice As Boolean
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_isinvoice", id)
		End Get
		Set(ByVal value As Boolean)
			dcm.DataDcmSet(Me.tableName, "rb_isinvoice", value, Me.id)
		End Set
	End Property
	Property rb_itype As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_itype", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rb_itype", value, Me.id)
		End Set
	End Property
	Property rb_ivolume As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_ivolume", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rb_ivolume", value, Me.id)
		End Set
	End Property
	Property rb_ivolumebe As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_ivolumebe", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rb_ivolumebe", value, Me.id)
		End Set
	End Property
	''' <summary>
	''' Returned as Decimal, so a fractional stored value is kept rather than rounded as an Integer
	''' property would round it.
	''' </summary>
	Property rb_pct As Decimal
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_pct", id)
		End Get
		Set(ByVal value As Decimal)
			dcm.DataDcmSet(Me.tableName, "rb_pct", value, Me.id)
		End Set
	End Property
	Property rb_import As Boolean
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_import", id)
		End Get
		Set(ByVal value As Boolean)
			dcm.DataDcmSet(Me.tableName, "rb_import", value, Me.id)
		End Set
	End Property
	Property rb_ivat As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_ivat", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rb_ivat", value, Me.id)
		End Set
	End Property
	Property rb_ledger As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_ledger", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rb_ledger", value, Me.id)
		End Set
	End Property
	Property rb_ivatd As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_ivatd", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rb_ivatd", value, Me.id)
		End Set
	End Property
	''' <summary>
	''' This last trulebuy column uses the same Get and Set pairing as every other property in the
	''' class.
	''' </summary>
	Property rb_ledgerd As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rb_ledgerd", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rb_ledgerd", value, Me.id)
		End Set
	End Property
End Class
''' <summary>
''' Same wrapper pattern for the trulesale table.
''' </summary>
Public Class Dcm_trulesale
	Public dcm As DataControlManager
	Public tableName As String = "trulesale"
	Public id As Integer
	''' <summary>
	''' As in the other classes, only the branch with no manager maps id 0 to 1 and reads a row.
	''' </summary>
	Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
		If (dcm Is Nothing) Then
			Me.dcm = New DataControlManager(tableName)
			If id = 0 Then
				id = 1
			End If
			Me.id = id
			Me.dcm.DataDcmRead(Me.id)
		Else
			Me.dcm = dcm
			Me.id = id
		End If
	End Sub
	''' <summary>
	''' thisId, not Me.id, selects the row sent to DataDcmUpdate.
	''' </summary>
	Public Sub Update(Optional thisId As Integer = 0)
		dcm.DataDcmUpdate(tableName, thisId, "")
	End Sub
	Property rs_id As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rs_id", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rs_id", value, Me.id)
		End Set
	End Property
	Property rs_partner As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rs_partner", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rs_partner", value, Me.id)
		End Set
	End Property
	Property rs_tag As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rs_tag", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rs_tag", value, Me.id)
		End Set
	End Property
	Property rs_name As String
		Get
			Return dcm.DataDcmGet(Me.tableName, "rs_name", id)
		End Get
		Set(ByVal value As String)
			dcm.DataDcmSet(Me.tableName, "rs_name", value, Me.id)
		End Set
	End Property
	Property rs_isinvoice As Boolean
		Get
			Return dcm.DataDcmGet(Me.tableName, "rs_isinvoice", id)
		End Get
		Set(ByVal value As Boolean)
			dcm.DataDcmSet(Me.tableName, "rs_isinvoice", value, Me.id)
		End Set
	End Property
	Property rs_ivolume As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rs_ivolume", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rs_ivolume", value, Me.id)
		End Set
	End Property
	''' <summary>
	''' Decimal conversion on both get and set. The setter hands the manager a Decimal value for
	''' this column.
	''' </summary>
	Property rs_pct As Decimal
		Get
			Return dcm.DataDcmGet(Me.tableName, "rs_pct", id)
		End Get
		Set(ByVal value As Decimal)
			dcm.DataDcmSet(Me.tableName, "rs_pct", value, Me.id)
		End Set
	End Property
	Property rs_ivat As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rs_ivat", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rs_ivat", value, Me.id)
		End Set
	End Property
	Property rs_ledger As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rs_ledger", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rs_ledger", value, Me.id)
		End Set
	End Property
	''' <summary>
	''' Integer-typed. A stored value is converted to Integer on read through the property.
	''' </summary>
	Property rs_iquarter As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rs_iquarter", id)
		End Get
		Set(ByVal value As Integer)
			dcm.DataDcmSet(Me.tableName, "rs_iquarter", value, Me.id)
		End Set
	End Property
	Property rs_category As Integer
		Get
			Return dcm.DataDcmGet(Me.tableName, "rs_category", id)
		End Get
		Set(ByVal value As Integer)
			' The final column has the same shape. The getter reads row id and the setter writes
			' row Me.id.
			dcm.DataDcmSet(Me.tableName, "rs_category", value, Me.id)
		End Set
	End Property
End Class
