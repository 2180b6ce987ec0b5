' Exposes one record of the "tbildos" table as typed properties that hold no values of their own.
' Each property forwards to a shared DataControlManager. Every getter calls DataDcmGet with the
' table name, its column literal and Me.id, then converts the result with CType unless the
' property is typed Object. Every setter hands Value, the same literal and Me.id to DataDcmSet.
' The constructor either builds a private manager and reads a record at once, or adopts a caller's
' manager without reading. Update sends the table name and a caller-chosen id to DataDcmUpdate, so
' the record it addresses depends on that argument rather than on Me.id.
Imports BrileRio
Imports System.Data.SqlClient

''' <summary>
''' The dcm, tableName and id fields alone decide where each property reads and writes. Two
''' instances that share a manager and an id therefore pass identical arguments to it, and a value
''' set through one is requested by the other under the same table, column and id.
''' </summary>
Public Class Dcm_tbildos
    '-------------------------------------------------------------------------------------------
    '	Name:		      Dcm_tbildos        
    '   Version:        1.0 (11 december 2017)
    '	Description:	Garretec Software data objects - Table "bildos"
    '-------------------------------------------------------------------------------------------

	Public dcm As DataControlManager
    ''' <summary>
    ''' The field initializer runs before the constructor body, so this already holds "tbildos" when
    ''' the constructor passes it to a new DataControlManager. It is also passed to every
    ''' DataDcmGet, DataDcmSet and DataDcmUpdate call. Because it is a public, writable field,
    ''' assigning another string later redirects all following property calls and Update, while a
    ''' manager created in the constructor keeps the name it was built with.
    ''' </summary>
    Public tableName As String = "tbildos"
	''' <summary>
	''' The record id passed as the last argument of every DataDcmGet and DataDcmSet call. It is
	''' public and writable, so changing it points all accessors at a different id at once. Only the
	''' constructor calls DataDcmRead, so no read follows such a change. Update ignores this field
	''' and uses its own argument.
	''' </summary>
	Public id As Integer

	''' <summary>
	''' Works in one of two modes depending on whether dcm is Nothing. Examples: New(Nothing) ends
	''' with id 1 and reads 1. New(Nothing, 7) ends with id 7 and reads 7. New(m) adopts m, keeps id
	''' 0 and reads nothing. New(m, 7) adopts m, keeps id 7 and also reads nothing.
	''' </summary>
	Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0) 'New dcm and read
        ' The check uses the parameter, which shadows the field of the same name, so Me.dcm must
        ' be written explicitly on both branches. Using Is also confirms DataControlManager is a
        ' reference type, so the object stored below is shared, not copied.
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' In this branch only, an id of 0, which includes an omitted argument, becomes 1. Any
            ' other value, negative ones included, is kept as passed.
            If id = 0 Then Me.id = 1 Else Me.id = id
            ' The read uses Me.id after the 0-to-1 substitution, so the record read and the id
            ' used by later accessors are the same, as long as nobody reassigns the id field.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' The caller's manager is stored by reference. Values set through this object go to
            ' that same manager, and other objects holding it pass their own arguments to it.
            Me.dcm = dcm
            ' There is no substitution here, so an omitted id stays 0 and every accessor passes 0,
            ' unlike the branch above where 0 becomes 1.
            Me.id = id
        End If
	End Sub

	''' <summary>
	''' Forwards thisId exactly as given, and omitting it passes 0. Example: an instance whose id is
	''' 5 calling Update() passes 0, while Update(5) passes 5 and Update(obj.id) passes the
	''' instance's own id.
	''' </summary>
	Public Sub Update(Optional ByVal thisId As Integer = 0)
        ' The third argument is a fixed empty string that no caller of this method can change. Any
        ' failure raised by DataDcmUpdate is not caught here and reaches the caller.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Integer columns share one pattern. The getter converts whatever DataDcmGet returns with
    ''' CType: Nothing becomes 0, the string "12" becomes 12, and a value CType cannot convert, such
    ''' as DBNull.Value, throws InvalidCastException. Whether a database null arrives as Nothing or
    ''' as DBNull.Value is decided by DataDcmGet, not here.
    ''' </summary>
    Public Property bildos_id As Integer
        Get
            ' The column literal must match the one in the setter below. If the two strings
            ' differed, this property would read one column and write another while looking
            ' consistent to its callers.
            Return CType(dcm.DataDcmGet(tableName, "bildos_id", Me.id), Integer)
        End Get
        Set
            ' Value is passed on unchanged with no range or lookup check in this class. Example:
            ' setting -1 hands -1 to DataDcmSet for id Me.id.
            dcm.DataDcmSet(tableName, "bildos_id", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern as bildos_id: CType on read, a plain pass-through on write,
    ''' both keyed by Me.id.
    ''' </summary>
    Public Property bildos_riddos As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_riddos", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_riddos", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern. Reading it never touches bildos_riddos or any other
    ''' column, because each property makes its own DataDcmGet call.
    ''' </summary>
    Public Property bildos_ridcus As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_ridcus", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_ridcus", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern, and 0 comes back both for a stored 0 and for a Nothing
    ''' result, so the two cannot be told apart through this property.
    ''' </summary>
    Public Property bildos_ridlex As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_ridlex", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_ridlex", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern, with its own column literal repeated in the getter and the
    ''' setter.
    ''' </summary>
    Public Property bildos_ridmun As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_ridmun", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_ridmun", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern. Each read is a fresh DataDcmGet call, so two reads in a
    ''' row can differ if the manager's data changed between them.
    ''' </summary>
    Public Property bildos_ridbilway As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_ridbilway", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_ridbilway", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed properties skip conversion. The getter returns whatever DataDcmGet yields,
    ''' Nothing and DBNull.Value included, and the setter accepts any value, so nothing in this
    ''' class checks that Value is a date or any other type.
    ''' </summary>
    Public Property bildos_bilday As Object
        Get
            ' A caller needing a Date must test for Nothing and DBNull.Value before converting,
            ' because CDate on DBNull.Value throws InvalidCastException.
            Return dcm.DataDcmGet(tableName, "bildos_bilday", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_bilday", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern as the columns above.
    ''' </summary>
    Public Property bildos_damtypmin As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_damtypmin", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_damtypmin", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern. No relation to bildos_damtypmin is enforced, and the two
    ''' are read and written independently.
    ''' </summary>
    Public Property bildos_damtypsor As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_damtypsor", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_damtypsor", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern, keyed by Me.id like every other property.
    ''' </summary>
    Public Property bildos_mixtyp As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_mixtyp", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_mixtyp", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern as bildos_bilday, returned and stored without conversion.
    ''' </summary>
    Public Property bildos_mixday As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_mixday", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_mixday", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Decimal columns convert with CType. Nothing gives 0D, a Double 1.5 gives 1.5D, "2.25" parses
    ''' to 2.25D under the current culture, and DBNull.Value throws InvalidCastException.
    ''' </summary>
    Public Property bildos_mixmul As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_mixmul", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_mixmul", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Read and written independently of bildos_mixmul, and no relation between the two values is
    ''' checked in this class.
    ''' </summary>
    Public Property bildos_mixdiv As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_mixdiv", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_mixdiv", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern, so a Nothing result reads as 0.
    ''' </summary>
    Public Property bildos_yeldamrul As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_yeldamrul", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_yeldamrul", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern. This and the three neighbouring yel* Integer columns are
    ''' separate calls with nothing tying them together here.
    ''' </summary>
    Public Property bildos_yeldamwet As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_yeldamwet", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_yeldamwet", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern as the columns above.
    ''' </summary>
    Public Property bildos_yelrenrul As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_yelrenrul", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_yelrenrul", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern, with the getter and setter literals identical.
    ''' </summary>
    Public Property bildos_yelrenwet As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_yelrenwet", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_yelrenwet", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Boolean columns convert with CType. Nothing gives False, 0 gives False, any other number
    ''' such as 2 or -1 gives True, "True" gives True, and DBNull.Value throws InvalidCastException.
    ''' </summary>
    Public Property bildos_saytac As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_saytac", Me.id), Boolean)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_saytac", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Boolean pattern. A False read can come from a stored false, a stored 0 or a
    ''' Nothing result.
    ''' </summary>
    Public Property bildos_saymic As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_saymic", Me.id), Boolean)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_saymic", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Boolean pattern, with the getter and setter literals identical.
    ''' </summary>
    Public Property bildos_saysum As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_saysum", Me.id), Boolean)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_saysum", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' String columns convert with CType. Nothing stays Nothing rather than becoming "", a number
    ''' 42 becomes "42", and DBNull.Value throws InvalidCastException, so callers should allow for a
    ''' Nothing result.
    ''' </summary>
    Public Property bildos_createwho As String
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_createwho", Me.id), String)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_createwho", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern: no conversion and no date check, so any object assigned is
    ''' passed to DataDcmSet as is.
    ''' </summary>
    Public Property bildos_createdate As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_createdate", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_createdate", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same String pattern. The setter passes Nothing on unchanged, and nothing here
    ''' trims or bounds the length of the text.
    ''' </summary>
    Public Property bildos_modifywho As String
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_modifywho", Me.id), String)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_modifywho", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern as bildos_createdate. Nothing in this class fills it in
    ''' automatically when Update runs.
    ''' </summary>
    Public Property bildos_modifydate As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_modifydate", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_modifydate", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern, read through CType on every access.
    ''' </summary>
    Public Property bildos_country As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_country", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_country", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern as the columns above.
    ''' </summary>
    Public Property bildos_bilrul As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_bilrul", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_bilrul", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Boolean pattern. It is independent of bildos_autday and bildos_autmod, and
    ''' setting one does not change the others here.
    ''' </summary>
    Public Property bildos_autbol As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_autbol", Me.id), Boolean)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_autbol", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern, so Nothing or DBNull.Value is returned as is.
    ''' </summary>
    Public Property bildos_autday As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_autday", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_autday", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern as the columns above.
    ''' </summary>
    Public Property bildos_autmod As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_autmod", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_autmod", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern, and this is the first of three Integer columns followed by
    ''' their beg/end and tobill/billdt groups.
    ''' </summary>
    Public Property bildos_driver As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_driver", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_driver", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern as the columns above.
    ''' </summary>
    Public Property bildos_viatel As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_viatel", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_viatel", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern as the columns above.
    ''' </summary>
    Public Property bildos_incasso As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_incasso", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_incasso", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern. No order between bildos_dribeg and bildos_driend is
    ''' checked, so either can be set without the other.
    ''' </summary>
    Public Property bildos_dribeg As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_dribeg", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dribeg", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern, returned without conversion.
    ''' </summary>
    Public Property bildos_driend As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_driend", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_driend", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Boolean pattern. The flag and the bildos_dribilldt value are separate
    ''' columns, and setting one leaves the other as it was in this class.
    ''' </summary>
    Public Property bildos_dritobill As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dritobill", Me.id), Boolean)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dritobill", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern as the date-like columns above.
    ''' </summary>
    Public Property bildos_dribilldt As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_dribilldt", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dribilldt", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Boolean pattern, paired by name with bildos_viabilldt but not linked in
    ''' code.
    ''' </summary>
    Public Property bildos_viatobill As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_viatobill", Me.id), Boolean)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_viatobill", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern, returned without conversion.
    ''' </summary>
    Public Property bildos_viabilldt As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_viabilldt", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_viabilldt", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Boolean pattern, paired by name with bildos_incbilldt but not linked in
    ''' code.
    ''' </summary>
    Public Property bildos_inctobill As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_inctobill", Me.id), Boolean)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_inctobill", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern as the other billdt columns.
    ''' </summary>
    Public Property bildos_incbilldt As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_incbilldt", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_incbilldt", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern. As with bildos_dribeg, no ordering against the matching
    ''' end column is checked.
    ''' </summary>
    Public Property bildos_viabeg As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_viabeg", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_viabeg", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern as bildos_viabeg.
    ''' </summary>
    Public Property bildos_viaend As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_viaend", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_viaend", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern. It is independent of bildos_incend.
    ''' </summary>
    Public Property bildos_incbeg As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_incbeg", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_incbeg", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern as bildos_incbeg.
    ''' </summary>
    Public Property bildos_incend As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_incend", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_incend", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same String pattern as bildos_createwho, so an unset value may read as Nothing.
    ''' </summary>
    Public Property bildos_comment As String
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_comment", Me.id), String)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_comment", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern, and the Decimal type keeps amounts like 0.1 exact instead
    ''' of rounding them as Double would.
    ''' </summary>
    Public Property bildos_regdut As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_regdut", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_regdut", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as bildos_regdut.
    ''' </summary>
    Public Property bildos_regpay As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_regpay", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_regpay", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern. The value is whatever was stored, because nothing in this
    ''' class computes it from the other Decimal columns.
    ''' </summary>
    Public Property bildos_totdut As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_totdut", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_totdut", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as the columns above.
    ''' </summary>
    Public Property bildos_totren As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_totren", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_totren", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as the columns above.
    ''' </summary>
    Public Property bildos_dutren As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dutren", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dutren", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as the columns above.
    ''' </summary>
    Public Property bildos_totdam As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_totdam", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_totdam", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern. It is stored and read on its own, with no derivation from
    ''' other columns here.
    ''' </summary>
    Public Property bildos_totbtw As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_totbtw", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_totbtw", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as the columns above.
    ''' </summary>
    Public Property bildos_dambtw As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dambtw", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dambtw", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as the columns above.
    ''' </summary>
    Public Property bildos_totpay As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_totpay", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_totpay", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern. Like the others, it is not recalculated when related
    ''' columns change.
    ''' </summary>
    Public Property bildos_totdif As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_totdif", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_totdif", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' The numbered Decimal columns tot0 through tot20 each have their own property and there is no
    ''' indexer. Code that walks them must name every property or build the column literal itself,
    ''' for example "bildos_tot" &amp; 3.
    ''' </summary>
    Public Property bildos_tot0 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot0", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot0", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as bildos_tot0.
    ''' </summary>
    Public Property bildos_tot1 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot1", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot1", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as bildos_tot0.
    ''' </summary>
    Public Property bildos_tot2 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot2", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot2", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as bildos_tot0.
    ''' </summary>
    Public Property bildos_tot3 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot3", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot3", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot4 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot4", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot4", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern; the numbered properties differ only in the digit of the
    ''' literal.
    ''' </summary>
    Public Property bildos_tot5 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot5", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot5", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot6 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot6", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot6", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot7 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot7", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot7", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot8 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot8", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot8", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot9 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot9", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot9", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern, with a two-digit suffix from here to bildos_tot20.
    ''' </summary>
    Public Property bildos_tot10 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot10", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot10", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot11 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot11", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot11", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot12 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot12", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot12", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot13 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot13", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot13", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot14 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot14", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot14", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot15 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot15", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot15", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot16 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot16", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot16", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot17 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot17", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot17", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot18 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot18", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot18", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot19 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot19", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot19", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' This is the last of the tot0 to tot20 run; the numbering continues at 101 further down, with
    ''' no properties for 21 to 100.
    ''' </summary>
    Public Property bildos_tot20 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot20", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot20", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern. It is not checked against bildos_payend.
    ''' </summary>
    Public Property bildos_paybeg As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_paybeg", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_paybeg", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as the columns above.
    ''' </summary>
    Public Property bildos_payper As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_payper", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_payper", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern. It is typed Integer, unlike the Object-typed date-like
    ''' columns.
    ''' </summary>
    Public Property bildos_payday As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_payday", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_payday", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern as the columns above.
    ''' </summary>
    Public Property bildos_payway As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_payway", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_payway", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern as the columns above.
    ''' </summary>
    Public Property bildos_payrul As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_payrul", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_payrul", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern as bildos_paybeg.
    ''' </summary>
    Public Property bildos_payend As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_payend", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_payend", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Boolean pattern. Setting it does not fill in or clear any of the pay*
    ''' columns in this class.
    ''' </summary>
    Public Property bildos_payisset As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_payisset", Me.id), Boolean)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_payisset", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' The dvtot0 through dvtot20 columns mirror the numbering of tot0 through tot20 but are
    ''' separate columns. Writing bildos_tot5 does not change bildos_dvtot5.
    ''' </summary>
    Public Property bildos_dvtot0 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot0", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot0", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as bildos_dvtot0.
    ''' </summary>
    Public Property bildos_dvtot1 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot1", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot1", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot2 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot2", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot2", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot3 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot3", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot3", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot4 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot4", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot4", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern; only the number in the literal changes.
    ''' </summary>
    Public Property bildos_dvtot5 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot5", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot5", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot6 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot6", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot6", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot7 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot7", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot7", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot8 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot8", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot8", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot9 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot9", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot9", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern, with a two-digit suffix from here to bildos_dvtot20.
    ''' </summary>
    Public Property bildos_dvtot10 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot10", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot10", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot11 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot11", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot11", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot12 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot12", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot12", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot13 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot13", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot13", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot14 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot14", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot14", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot15 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot15", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot15", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot16 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot16", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot16", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot17 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot17", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot17", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot18 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot18", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot18", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot19 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot19", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot19", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' This is the last of the dvtot0 to dvtot20 run.
    ''' </summary>
    Public Property bildos_dvtot20 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot20", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot20", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern. This is one of the few Object properties whose name does
    ''' not end in a day or date-like suffix, and it is still returned without conversion.
    ''' </summary>
    Public Property bildos_yeldamfix As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_yeldamfix", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_yeldamfix", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern as bildos_yeldamfix.
    ''' </summary>
    Public Property bildos_yeldamapp As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_yeldamapp", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_yeldamapp", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Boolean pattern, independent of the two untyped yeldam columns above it.
    ''' </summary>
    Public Property bildos_yeldamexp As Boolean
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_yeldamexp", Me.id), Boolean)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_yeldamexp", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same untyped pattern. No value is supplied automatically; it holds whatever was
    ''' last set or read.
    ''' </summary>
    Public Property bildos_datetime As Object
        Get
            Return dcm.DataDcmGet(tableName, "bildos_datetime", Me.id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_datetime", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Integer pattern as the columns above.
    ''' </summary>
    Public Property bildos_typinc As Integer
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_typinc", Me.id), Integer)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_typinc", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same String pattern. The text is stored as given, and this class neither checks
    ''' nor opens any file named by it.
    ''' </summary>
    Public Property bildos_exportfile As String
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_exportfile", Me.id), String)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_exportfile", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Starts the tot101 to tot115 run, which follows the same Decimal pattern as tot0 to tot20.
    ''' </summary>
    Public Property bildos_tot101 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot101", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot101", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot102 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot102", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot102", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot103 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot103", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot103", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot104 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot104", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot104", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as bildos_tot101.
    ''' </summary>
    Public Property bildos_tot105 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot105", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot105", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot106 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot106", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot106", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot107 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot107", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot107", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot108 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot108", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot108", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot109 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot109", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot109", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as bildos_tot101.
    ''' </summary>
    Public Property bildos_tot110 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot110", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot110", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot111 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot111", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot111", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot112 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot112", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot112", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot113 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot113", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot113", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot114 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot114", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot114", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' This is the last of the tot101 to tot115 run.
    ''' </summary>
    Public Property bildos_tot115 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot115", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot115", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Starts the tot200 group. Its properties are split in two runs, tot200 to tot213 here and
    ''' tot214 to tot220 after the dvtot200 group, but each is an independent property.
    ''' </summary>
    Public Property bildos_tot200 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot200", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot200", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot201 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot201", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot201", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot202 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot202", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot202", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot203 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot203", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot203", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot204 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot204", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot204", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as bildos_tot200.
    ''' </summary>
    Public Property bildos_tot205 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot205", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot205", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot206 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot206", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot206", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot207 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot207", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot207", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot208 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot208", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot208", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot209 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot209", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot209", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot210 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot210", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot210", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot211 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot211", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot211", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot212 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot212", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot212", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' This ends the first tot2xx run; the run continues with bildos_tot214 below the dvtot2xx
    ''' properties.
    ''' </summary>
    Public Property bildos_tot213 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot213", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot213", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Starts the dvtot101 to dvtot115 run, mirroring the tot101 numbering as separate columns.
    ''' </summary>
    Public Property bildos_dvtot101 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot101", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot101", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot102 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot102", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot102", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot103 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot103", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot103", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot104 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot104", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot104", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot105 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot105", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot105", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as bildos_dvtot101.
    ''' </summary>
    Public Property bildos_dvtot106 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot106", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot106", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot107 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot107", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot107", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot108 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot108", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot108", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot109 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot109", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot109", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot110 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot110", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot110", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot111 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot111", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot111", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot112 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot112", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot112", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot113 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot113", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot113", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot114 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot114", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot114", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' This is the last of the dvtot101 to dvtot115 run.
    ''' </summary>
    Public Property bildos_dvtot115 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot115", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot115", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Starts the dvtot200 to dvtot213 run, which follows the same Decimal pattern.
    ''' </summary>
    Public Property bildos_dvtot200 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot200", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot200", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot201 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot201", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot201", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot202 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot202", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot202", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot203 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot203", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot203", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot204 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot204", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot204", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot205 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot205", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot205", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Decimal pattern as bildos_dvtot200.
    ''' </summary>
    Public Property bildos_dvtot206 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot206", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot206", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot207 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot207", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot207", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot208 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot208", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot208", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot209 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot209", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot209", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot210 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot210", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot210", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot211 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot211", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot211", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot212 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot212", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot212", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' This ends the first dvtot2xx run; bildos_dvtot214 to bildos_dvtot220 come after the tot214
    ''' run.
    ''' </summary>
    Public Property bildos_dvtot213 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot213", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot213", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Continues the tot2xx numbering from bildos_tot213 with the same Decimal pattern. Its
    ''' placement in the class has no effect on behaviour.
    ''' </summary>
    Public Property bildos_tot214 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot214", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot214", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot215 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot215", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot215", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot216 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot216", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot216", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot217 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot217", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot217", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot218 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot218", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot218", Value, Me.id)
        End Set
    End Property
    Public Property bildos_tot219 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot219", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot219", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' This is the last tot2xx property; together the two runs cover tot200 to tot220 without gaps.
    ''' </summary>
    Public Property bildos_tot220 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_tot220", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_tot220", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' Continues the dvtot2xx numbering from bildos_dvtot213 with the same Decimal pattern.
    ''' </summary>
    Public Property bildos_dvtot214 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot214", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot214", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot215 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot215", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot215", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot216 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot216", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot216", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot217 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot217", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot217", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot218 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot218", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot218", Value, Me.id)
        End Set
    End Property
    Public Property bildos_dvtot219 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot219", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot219", Value, Me.id)
        End Set
    End Property
    ''' <summary>
    ''' This is the final property. Like every other accessor, it uses the current tableName and
    ''' Me.id at call time, so reassigning either field beforehand changes which value it reads or
    ''' writes.
    ''' </summary>
    Public Property bildos_dvtot220 As Decimal
        Get
            Return CType(dcm.DataDcmGet(tableName, "bildos_dvtot220", Me.id), Decimal)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bildos_dvtot220", Value, Me.id)
        End Set
    End Property
End Class
