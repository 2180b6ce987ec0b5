''' <summary>
''' Wraps one row of the "tvatbe" table, addressed by id, as typed properties over a
''' DataControlManager. Each getter calls DataDcmGet with the table name, a column name literal and
''' the current id, and each setter calls DataDcmSet with the same three plus the new value, so the
''' object itself holds no column data. The constructor either builds its own manager and reads a
''' row into it, or adopts a manager supplied by the caller without reading. Update is a separate
''' call that takes its own id argument, and no setter calls it. Because dcm, tableName and id are
''' public fields read on every access, reassigning any of them retargets all properties at once.
''' </summary>
Public Class Dcm_tvatbe
	''' <summary>
	''' Manager that holds and supplies the column values. The constructor either creates it or
	''' takes it from the caller, in which case other objects holding the same reference can share
	''' it, each using its own id.
	''' </summary>
	Public dcm As DataControlManager
    ''' <summary>
    ''' Field initializers run before the constructor body, so this is already "tvatbe" when the
    ''' constructor passes it to New DataControlManager. Every get, set and Update also reads this
    ''' field, so reassigning it points all properties at another table name.
    ''' </summary>
    Public tableName As String = "tvatbe"
	''' <summary>
	''' Row key passed with every DataDcmGet and DataDcmSet call. Update does not use it and takes
	''' its own argument instead.
	''' </summary>
	Public id As Integer
	''' <summary>
	''' There are two modes. Without a manager, the object creates one and loads a row. With a
	''' manager, it only records the reference and the id, so whatever the caller's manager already
	''' holds is what the properties see.
	''' </summary>
	Public Sub New(dcm As DataControlManager, Optional ByVal id As Integer = 0)
		If dcm Is Nothing Then
			Me.dcm = New DataControlManager(tableName)
			' The default id of 0 is replaced by 1 in this branch. New Dcm_tvatbe(Nothing)
			' therefore reads row 1, and New Dcm_tvatbe(Nothing, 7) reads row 7.
			If id = 0 Then
				Me.id = 1
			Else
				Me.id = id
			End If
			' The read happens only in this branch and uses the adjusted id, so here the id the
			' object keeps matches the one that was read.
			Me.dcm.dataDcmRead(Me.id)
		Else
			' A supplied manager is used as it is, with no read. The id is also kept unchanged, so
			' the default 0 stays 0 here instead of becoming 1 as in the other branch.
			Me.dcm = dcm
			Me.id = id
		End If
	End Sub
    ''' <summary>
    ''' Update sends thisId to DataDcmUpdate, not the id field. Calling Update() with no argument
    ''' therefore passes 0, whatever row this object was built for. The empty string third argument
    ''' is passed as it is.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub


	''' <summary>
	''' This is the pattern shared by every property below. The getter fetches the column named by
	''' the string literal for the current id, and the setter stores Value under the same name, so
	''' the literal must match the column exactly. Each read goes back to dcm, so two reads can
	''' differ if the manager's contents change in between.
	''' </summary>
	Public Property vb_id() As Integer
		Get
			Return dcm.DataDcmGet(tableName, "vb_id", id)
		End Get
		Set(ByVal Value As Integer)
			dcm.DataDcmSet(tableName, "vb_id", Value, id)
		End Set
	End Property
	''' <summary>
	''' Declared Integer, so whatever DataDcmGet returns is handed back at this Return as an
	''' Integer. Any conversion the stored value needs happens at this statement, not inside the
	''' class.
	''' </summary>
	Public Property vb_partner() As Integer
		Get
			Return dcm.DataDcmGet(tableName, "vb_partner", id)
		End Get
		Set(ByVal Value As Integer)
			dcm.DataDcmSet(tableName, "vb_partner", Value, id)
		End Set
	End Property
	Public Property vb_financialyear() As Integer
		Get
			Return dcm.DataDcmGet(tableName, "vb_financialyear", id)
		End Get
		Set(ByVal Value As Integer)
			dcm.DataDcmSet(tableName, "vb_financialyear", Value, id)
		End Set
	End Property
	Public Property vb_vanperiode() As Integer
		Get
			Return dcm.DataDcmGet(tableName, "vb_vanperiode", id)
		End Get
		Set(ByVal Value As Integer)
			dcm.DataDcmSet(tableName, "vb_vanperiode", Value, id)
		End Set
	End Property
	Public Property vb_totperiode() As Integer
		Get
			Return dcm.DataDcmGet(tableName, "vb_totperiode", id)
		End Get
		Set(ByVal Value As Integer)
			dcm.DataDcmSet(tableName, "vb_totperiode", Value, id)
		End Set
	End Property
	Public Property vb_jaar() As Integer
		Get
			Return dcm.DataDcmGet(tableName, "vb_jaar", id)
		End Get
		Set(ByVal Value As Integer)
			dcm.DataDcmSet(tableName, "vb_jaar", Value, id)
		End Set
	End Property
	Public Property vb_kwartaal() As Integer
		Get
			Return dcm.DataDcmGet(tableName, "vb_kwartaal", id)
		End Get
		Set(ByVal Value As Integer)
			dcm.DataDcmSet(tableName, "vb_kwartaal", Value, id)
		End Set
	End Property
	Public Property vb_maand() As Integer
		Get
			Return dcm.DataDcmGet(tableName, "vb_maand", id)
		End Get
		Set(ByVal Value As Integer)
			dcm.DataDcmSet(tableName, "vb_maand", Value, id)
		End Set
	End Property
	''' <summary>
	''' For String columns, the setter passes Value to DataDcmSet as given, so Nothing and an empty
	''' string reach the manager as they are. The getter returns the manager's value as a String.
	''' </summary>
	Public Property vb_boekhouderland() As String
		Get
			Return dcm.DataDcmGet(tableName, "vb_boekhouderland", id)
		End Get
		Set(ByVal Value As String)
			dcm.DataDcmSet(tableName, "vb_boekhouderland", Value, id)
		End Set
	End Property
	Public Property vb_boekhouderbtw() As String
		Get
			Return dcm.DataDcmGet(tableName, "vb_boekhouderbtw", id)
		End Get
		Set(ByVal Value As String)
			dcm.DataDcmSet(tableName, "vb_boekhouderbtw", Value, id)
		End Set
	End Property
	''' <summary>
	''' Boolean flag columns follow the same pattern. Callers assign True or False, and reading
	''' converts whatever the manager holds to Boolean at the Return.
	''' </summary>
	Public Property vb_teruggaaf() As Boolean
		Get
			Return dcm.DataDcmGet(tableName, "vb_teruggaaf", id)
		End Get
		Set(ByVal Value As Boolean)
			dcm.DataDcmSet(tableName, "vb_teruggaaf", Value, id)
		End Set
	End Property
	Public Property vb_besteletiket() As Boolean
		Get
			Return dcm.DataDcmGet(tableName, "vb_besteletiket", id)
		End Get
		Set(ByVal Value As Boolean)
			dcm.DataDcmSet(tableName, "vb_besteletiket", Value, id)
		End Set
	End Property
	Public Property vb_bestelbetaalform() As Boolean
		Get
			Return dcm.DataDcmGet(tableName, "vb_bestelbetaalform", id)
		End Get
		Set(ByVal Value As Boolean)
			dcm.DataDcmSet(tableName, "vb_bestelbetaalform", Value, id)
		End Set
	End Property
	''' <summary>
	''' From here most columns are Decimal. A caller assigning a Double or an Integer has it
	''' converted to Decimal before the setter body runs, so DataDcmSet always receives a Decimal
	''' for these properties.
	''' </summary>
	Public Property vb_00() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_00", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_00", Value, id)
		End Set
	End Property
	Public Property vb_01() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_01", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_01", Value, id)
		End Set
	End Property
	Public Property vb_02() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_02", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_02", Value, id)
		End Set
	End Property
	Public Property vb_03() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_03", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_03", Value, id)
		End Set
	End Property
	''' <summary>
	''' The properties are not in numeric order of their names: vb_44 follows vb_03, and vb_54
	''' follows vb_88. The order has no effect because each property addresses its column only by
	''' its name literal.
	''' </summary>
	Public Property vb_44() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_44", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_44", Value, id)
		End Set
	End Property
	Public Property vb_45() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_45", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_45", Value, id)
		End Set
	End Property
	Public Property vb_46() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_46", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_46", Value, id)
		End Set
	End Property
	Public Property vb_47() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_47", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_47", Value, id)
		End Set
	End Property
	Public Property vb_48() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_48", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_48", Value, id)
		End Set
	End Property
	Public Property vb_49() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_49", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_49", Value, id)
		End Set
	End Property
	Public Property vb_81() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_81", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_81", Value, id)
		End Set
	End Property
	Public Property vb_82() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_82", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_82", Value, id)
		End Set
	End Property
	Public Property vb_83() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_83", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_83", Value, id)
		End Set
	End Property
	Public Property vb_84() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_84", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_84", Value, id)
		End Set
	End Property
	Public Property vb_85() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_85", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_85", Value, id)
		End Set
	End Property
	Public Property vb_86() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_86", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_86", Value, id)
		End Set
	End Property
	Public Property vb_87() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_87", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_87", Value, id)
		End Set
	End Property
	Public Property vb_88() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_88", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_88", Value, id)
		End Set
	End Property
	''' <summary>
	''' Adding or removing a column here means only adding or removing a property. No list, index or
	''' count elsewhere in this class refers to the properties.
	''' </summary>
	Public Property vb_54() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_54", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_54", Value, id)
		End Set
	End Property
	Public Property vb_55() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_55", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_55", Value, id)
		End Set
	End Property
	Public Property vb_56() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_56", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_56", Value, id)
		End Set
	End Property
	Public Property vb_57() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_57", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_57", Value, id)
		End Set
	End Property
	Public Property vb_61() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_61", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_61", Value, id)
		End Set
	End Property
	Public Property vb_63() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_63", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_63", Value, id)
		End Set
	End Property
	Public Property vb_65() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_65", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_65", Value, id)
		End Set
	End Property
	Public Property vb_59() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_59", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_59", Value, id)
		End Set
	End Property
	Public Property vb_62() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_62", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_62", Value, id)
		End Set
	End Property
	Public Property vb_64() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_64", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_64", Value, id)
		End Set
	End Property
	Public Property vb_66() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_66", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_66", Value, id)
		End Set
	End Property
	Public Property vb_71() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_71", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_71", Value, id)
		End Set
	End Property
	Public Property vb_72() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_72", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_72", Value, id)
		End Set
	End Property
	Public Property vb_91() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_91", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_91", Value, id)
		End Set
	End Property
	''' <summary>
	''' vb_totaal is stored and fetched like any other column. Nothing in this class sums the other
	''' amounts, so keeping it consistent with them is up to the code that sets it.
	''' </summary>
	Public Property vb_totaal() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_totaal", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_totaal", Value, id)
		End Set
	End Property
	''' <summary>
	''' The twelve vb_eindNN properties differ only in the column literal. When copying one to add
	''' another, the literal has to be changed in both the getter and the setter, or the two will
	''' address different columns.
	''' </summary>
	Public Property vb_eind01() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_eind01", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_eind01", Value, id)
		End Set
	End Property
	Public Property vb_eind02() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_eind02", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_eind02", Value, id)
		End Set
	End Property
	Public Property vb_eind03() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_eind03", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_eind03", Value, id)
		End Set
	End Property
	Public Property vb_eind04() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_eind04", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_eind04", Value, id)
		End Set
	End Property
	Public Property vb_eind05() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_eind05", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_eind05", Value, id)
		End Set
	End Property
	Public Property vb_eind06() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_eind06", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_eind06", Value, id)
		End Set
	End Property
	Public Property vb_eind07() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_eind07", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_eind07", Value, id)
		End Set
	End Property
	Public Property vb_eind08() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_eind08", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_eind08", Value, id)
		End Set
	End Property
	Public Property vb_eind09() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_eind09", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_eind09", Value, id)
		End Set
	End Property
	Public Property vb_eind10() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_eind10", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_eind10", Value, id)
		End Set
	End Property
	Public Property vb_eind11() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_eind11", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_eind11", Value, id)
		End Set
	End Property
	Public Property vb_eind12() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_eind12", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_eind12", Value, id)
		End Set
	End Property
	''' <summary>
	''' vb_overNN and vb_saldoNN properties exist for 81, 82 and 83 here, and for 86, 87 and 88
	''' further down. There are none for 84 or 85.
	''' </summary>
	Public Property vb_over81() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_over81", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_over81", Value, id)
		End Set
	End Property
	Public Property vb_over82() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_over82", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_over82", Value, id)
		End Set
	End Property
	Public Property vb_over83() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_over83", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_over83", Value, id)
		End Set
	End Property
	Public Property vb_saldo81() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_saldo81", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_saldo81", Value, id)
		End Set
	End Property
	Public Property vb_saldo82() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_saldo82", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_saldo82", Value, id)
		End Set
	End Property
	Public Property vb_saldo83() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_saldo83", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_saldo83", Value, id)
		End Set
	End Property
	''' <summary>
	''' Like every other setter, setting this flag only writes to the manager. No property in this
	''' class checks it before allowing a write.
	''' </summary>
	Public Property vb_definitif() As Boolean
		Get
			Return dcm.DataDcmGet(tableName, "vb_definitif", id)
		End Get
		Set(ByVal Value As Boolean)
			dcm.DataDcmSet(tableName, "vb_definitif", Value, id)
		End Set
	End Property
	''' <summary>
	''' Declared Integer although it sits among Decimal and Boolean columns. Assigning a fractional
	''' value converts it with Visual Basic's banker's rounding before DataDcmSet sees it, so 2.5
	''' arrives as 2 and 3.5 as 4.
	''' </summary>
	Public Property vb_munt() As Integer
		Get
			Return dcm.DataDcmGet(tableName, "vb_munt", id)
		End Get
		Set(ByVal Value As Integer)
			dcm.DataDcmSet(tableName, "vb_munt", Value, id)
		End Set
	End Property
	Public Property vb_over86() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_over86", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_over86", Value, id)
		End Set
	End Property
	Public Property vb_over87() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_over87", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_over87", Value, id)
		End Set
	End Property
	Public Property vb_over88() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_over88", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_over88", Value, id)
		End Set
	End Property
	''' <summary>
	''' Boolean columns appear in several places in the list, not in one group. Their position has
	''' no meaning, since each one is reached only by its name literal.
	''' </summary>
	Public Property vb_nihil() As Boolean
		Get
			Return dcm.DataDcmGet(tableName, "vb_nihil", id)
		End Get
		Set(ByVal Value As Boolean)
			dcm.DataDcmSet(tableName, "vb_nihil", Value, id)
		End Set
	End Property
	Public Property vb_saldo86() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_saldo86", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_saldo86", Value, id)
		End Set
	End Property
	Public Property vb_saldo87() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_saldo87", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_saldo87", Value, id)
		End Set
	End Property
	Public Property vb_saldo88() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_saldo88", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_saldo88", Value, id)
		End Set
	End Property
	''' <summary>
	''' Like vb_totaal, this value is only stored and fetched. No code in this class computes it or
	''' compares it with other columns.
	''' </summary>
	Public Property vb_controle() As Decimal
		Get
			Return dcm.DataDcmGet(tableName, "vb_controle", id)
		End Get
		Set(ByVal Value As Decimal)
			dcm.DataDcmSet(tableName, "vb_controle", Value, id)
		End Set
	End Property
	''' <summary>
	''' Without an As clause, this property and its Value are Object under Visual Basic rules. The
	''' getter returns whatever DataDcmGet yields without conversion, and callers must convert the
	''' result themselves.
	''' </summary>
	Public Property vb_dt()
		Get
			Return dcm.DataDcmGet(tableName, "vb_dt", id)
		End Get
		Set(ByVal Value)
			' Any value, of any type, is passed through to the manager. Unlike the typed
			' properties, no conversion happens before DataDcmSet is called.
			dcm.DataDcmSet(tableName, "vb_dt", Value, id)
		End Set
	End Property
	''' <summary>
	''' Like every property, this reads through the current id field. If id was reassigned after
	''' construction, it describes that row, not necessarily the one read by the constructor.
	''' </summary>
	Public Property vb_identity() As String
		Get
			Return dcm.DataDcmGet(tableName, "vb_identity", id)
		End Get
		Set(ByVal Value As String)
			dcm.DataDcmSet(tableName, "vb_identity", Value, id)
		End Set
	End Property
End Class
