' Wraps database tables in typed classes, one class per table, each built on a DataControlManager.
' Every class keeps a manager, its table name and an id, and each property passes the table name,
' the column name and that id to DataDcmGet or DataDcmSet. The constructor decides who owns the
' manager. If none is given, it creates one for its own table and reads values straight away. If
' one is given, it reuses it without reading, so several wrappers can share one manager. Update
' passes the table name and the caller's id to DataDcmUpdate.
Imports System
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Image
Imports System.Drawing.Printing
Imports System.Windows.Forms

''' <summary>
''' Typed access to the tperrel columns. No values are stored here; each getter and setter goes
''' through dcm with the current tableName and id.
''' </summary>
Public Class Dcm_tperrel
    'generated datacontrolmanager class for table tperrel
    Public dcm As DataControlManager
    ''' <summary>
    ''' Instance field initializers run before the constructor body, so this name is already set
    ''' when New passes it to the DataControlManager constructor. Properties and Update read it at
    ''' each call, so assigning it later sends every following call to a different table name.
    ''' </summary>
    Public tableName As String = "tperrel"
    ''' <summary>
    ''' The key sent with every get and set. The field is public, so changing it after construction
    ''' makes this same object address a different id without any new read.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' Two branches. A Nothing manager makes this object build and own a new one and read at once.
    ''' A supplied manager is shared and nothing is read. For example, New(Nothing) sets id 1 and
    ''' calls DataDcmRead(1), New(Nothing, 5) reads with 5, and New(m, 0) keeps id 0 with no read.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            ' A zero id, which is also the default, becomes 1 only on this branch. The
            ' shared-manager branch below keeps 0 as given.
            If id = 0 Then Me.id = 1 Else Me.id = id
            'read values if POST was given (first instantiation)
            Me.dcm.DataDcmRead(Me.id)
        Else
            'overload without reading values, also for derived classes with same tablename
            Me.dcm = dcm
            ' No read happens here. The properties therefore see whatever the shared manager
            ' already holds for this id.
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' Sends thisId rather than Me.id. Update() with no argument therefore passes 0 to
    ''' DataDcmUpdate, whatever id this object was built with. Pass Me.id explicitly when the two
    ''' must agree.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    Public Property perrel_id As Integer
        Get
            ' Both accessors look up Me.id at call time. Whatever DataDcmGet returns is converted
            ' to Integer on the way out, as in every Integer property in these classes, so a value
            ' that cannot convert raises at the getter.
            Return Me.dcm.DataDcmGet(Me.tableName, "perrel_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "perrel_id", value, Me.id)
        End Set
    End Property

    Public Property perrel_person As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "perrel_person", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "perrel_person", value, Me.id)
        End Set
    End Property

    Public Property perrel_order As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "perrel_order", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "perrel_order", value, Me.id)
        End Set
    End Property

    Public Property perrel_relation As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "perrel_relation", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "perrel_relation", value, Me.id)
        End Set
    End Property

    Public Property perrel_to_person As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "perrel_to_person", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "perrel_to_person", value, Me.id)
        End Set
    End Property

    Public Property perrel_date As Object
        Get
            ' Declared as Object rather than a date type. The value from DataDcmGet is passed
            ' through with no conversion, and callers must check its runtime type before use.
            Return Me.dcm.DataDcmGet(Me.tableName, "perrel_date", Me.id)
        End Get
        Set(value As Object)
            ' The setter accepts any object and hands it to DataDcmSet unchanged. Type checking,
            ' if any, happens inside the manager.
            Me.dcm.DataDcmSet(Me.tableName, "perrel_date", value, Me.id)
        End Set
    End Property

    Public Property perrel_number As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "perrel_number", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "perrel_number", value, Me.id)
        End Set
    End Property

    Public Property perrel_memo As String
        Get
            ' The string getter converts the result of DataDcmGet to String on return, the same as
            ' every other String property here.
            Return Me.dcm.DataDcmGet(Me.tableName, "perrel_memo", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "perrel_memo", value, Me.id)
        End Set
    End Property

End Class

''' <summary>
''' Typed access to tperson, the widest of these tables. Each property access is its own DataDcmGet
''' or DataDcmSet call, so reading ten columns makes ten separate calls on the manager.
''' </summary>
Public Class Dcm_tperson
    'generated datacontrolmanager class for table tperson
    Public dcm As DataControlManager
    Public tableName As String = "tperson"
    Public id As Integer

    ''' <summary>
    ''' Same ownership rule as the other wrappers. Without a manager, a new one is built for tperson
    ''' and DataDcmRead runs with id, or with 1 if id is 0. With a manager, it is reused and no read
    ''' is made.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            ' For example, New(Nothing, 0) reads with id 1, while New(existing, 0) leaves id at 0
            ' and later property calls use 0.
            If id = 0 Then Me.id = 1 Else Me.id = id
            'read values if POST was given (first instantiation)
            Me.dcm.DataDcmRead(Me.id)
        Else
            'overload without reading values, also for derived classes with same tablename
            Me.dcm = dcm
            ' Sharing the caller's manager lets other wrappers for tperson work on the same
            ' values. Because every call carries its own id, wrappers with different ids stay
            ' apart.
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' The id sent to DataDcmUpdate comes only from thisId, which defaults to 0. Me.id is not used
    ''' here.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Like every column property, this one has no check on the value. Writing a different per_id
    ''' through this setter does not change Me.id, so later calls still use the old key.
    ''' </summary>
    Public Property per_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_id", value, Me.id)
        End Set
    End Property

    Public Property per_tag As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_tag", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_tag", value, Me.id)
        End Set
    End Property

    Public Property per_sound As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_sound", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_sound", value, Me.id)
        End Set
    End Property

    Public Property per_ind2 As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_ind2", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_ind2", value, Me.id)
        End Set
    End Property

    Public Property per_language As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_language", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_language", value, Me.id)
        End Set
    End Property

    Public Property per_shape As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_shape", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_shape", value, Me.id)
        End Set
    End Property

    Public Property per_sex As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_sex", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_sex", value, Me.id)
        End Set
    End Property

    Public Property per_plural As Boolean
        Get
            ' The Boolean getter relies on Visual Basic converting the result of DataDcmGet to
            ' Boolean on return, so a result that does not convert raises here.
            Return Me.dcm.DataDcmGet(Me.tableName, "per_plural", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "per_plural", value, Me.id)
        End Set
    End Property

    Public Property per_form As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_form", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_form", value, Me.id)
        End Set
    End Property

    Public Property per_firstname As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_firstname", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_firstname", value, Me.id)
        End Set
    End Property

    Public Property per_lastname As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_lastname", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_lastname", value, Me.id)
        End Set
    End Property

    Public Property per_profession As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_profession", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_profession", value, Me.id)
        End Set
    End Property

    Public Property per_residence As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_residence", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_residence", value, Me.id)
        End Set
    End Property

    Public Property per_street As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_street", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_street", value, Me.id)
        End Set
    End Property

    Public Property per_city As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_city", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_city", value, Me.id)
        End Set
    End Property

    Public Property per_nativecity As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_nativecity", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_nativecity", value, Me.id)
        End Set
    End Property

    Public Property per_birthday As Object
        Get
            ' Object-typed, like the other date-like columns in this class. The manager's value is
            ' returned as is.
            Return Me.dcm.DataDcmGet(Me.tableName, "per_birthday", Me.id)
        End Get
        Set(value As Object)
            Me.dcm.DataDcmSet(Me.tableName, "per_birthday", value, Me.id)
        End Set
    End Property

    Public Property per_majority As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_majority", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_majority", value, Me.id)
        End Set
    End Property

    Public Property per_nationality As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_nationality", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_nationality", value, Me.id)
        End Set
    End Property

    Public Property per_passport As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_passport", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_passport", value, Me.id)
        End Set
    End Property

    Public Property per_identity As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_identity", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_identity", value, Me.id)
        End Set
    End Property

    Public Property per_vatcode As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_vatcode", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_vatcode", value, Me.id)
        End Set
    End Property

    Public Property per_vatnumber As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_vatnumber", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_vatnumber", value, Me.id)
        End Set
    End Property

    Public Property per_fiscalid As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_fiscalid", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_fiscalid", value, Me.id)
        End Set
    End Property

    Public Property per_registercode As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_registercode", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_registercode", value, Me.id)
        End Set
    End Property

    Public Property per_register As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_register", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_register", value, Me.id)
        End Set
    End Property

    Public Property per_registercity As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_registercity", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_registercity", value, Me.id)
        End Set
    End Property

    Public Property per_memo1 As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_memo1", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_memo1", value, Me.id)
        End Set
    End Property

    Public Property per_memo2 As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_memo2", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_memo2", value, Me.id)
        End Set
    End Property

    Public Property per_createwho As String
        Get
            ' Nothing in this class fills this column automatically. It changes only when a caller
            ' assigns it, and the same holds for per_modifywho.
            Return Me.dcm.DataDcmGet(Me.tableName, "per_createwho", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_createwho", value, Me.id)
        End Set
    End Property

    Public Property per_createdate As Object
        Get
            ' Returned untyped. No creation time is assigned anywhere in this class, and the same
            ' applies to per_modifydate below.
            Return Me.dcm.DataDcmGet(Me.tableName, "per_createdate", Me.id)
        End Get
        Set(value As Object)
            Me.dcm.DataDcmSet(Me.tableName, "per_createdate", value, Me.id)
        End Set
    End Property

    Public Property per_modifywho As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_modifywho", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_modifywho", value, Me.id)
        End Set
    End Property

    Public Property per_modifydate As Object
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_modifydate", Me.id)
        End Get
        Set(value As Object)
            Me.dcm.DataDcmSet(Me.tableName, "per_modifydate", value, Me.id)
        End Set
    End Property

    Public Property per_resdagv As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_resdagv", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_resdagv", value, Me.id)
        End Set
    End Property

    Public Property per_facsuppress As Boolean
        Get
            ' Same implicit Boolean conversion as per_plural, applied to this column.
            Return Me.dcm.DataDcmGet(Me.tableName, "per_facsuppress", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "per_facsuppress", value, Me.id)
        End Set
    End Property

    Public Property per_ridbilway As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_ridbilway", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_ridbilway", value, Me.id)
        End Set
    End Property

    Public Property per_facridfam As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_facridfam", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_facridfam", value, Me.id)
        End Set
    End Property

    Public Property per_rolsort As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_rolsort", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_rolsort", value, Me.id)
        End Set
    End Property

    Public Property per_egcode As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_egcode", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_egcode", value, Me.id)
        End Set
    End Property

    Public Property per_ridbilwayp As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_ridbilwayp", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_ridbilwayp", value, Me.id)
        End Set
    End Property

    Public Property per_debactivity As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_debactivity", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_debactivity", value, Me.id)
        End Set
    End Property

    Public Property per_ridmal As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_ridmal", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_ridmal", value, Me.id)
        End Set
    End Property

    Public Property per_streetnr As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_streetnr", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_streetnr", value, Me.id)
        End Set
    End Property

    Public Property per_streetbox As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_streetbox", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_streetbox", value, Me.id)
        End Set
    End Property

    Public Property per_datetime As Object
        Get
            ' Object-typed, so the getter does not decide between a date, a date and time, or any
            ' other runtime type.
            Return Me.dcm.DataDcmGet(Me.tableName, "per_datetime", Me.id)
        End Get
        Set(value As Object)
            Me.dcm.DataDcmSet(Me.tableName, "per_datetime", value, Me.id)
        End Set
    End Property

    Public Property per_rijksregister As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_rijksregister", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "per_rijksregister", value, Me.id)
        End Set
    End Property

    Public Property per_dosstem As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "per_dosstem", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "per_dosstem", value, Me.id)
        End Set
    End Property

    Public Property per_bankruptday As Object
        Get
            ' Untyped like the other date-like columns, so DataDcmGet's value reaches the caller
            ' as it was stored.
            Return Me.dcm.DataDcmGet(Me.tableName, "per_bankruptday", Me.id)
        End Get
        Set(value As Object)
            ' Accepts any object for this column and forwards it as is.
            Me.dcm.DataDcmSet(Me.tableName, "per_bankruptday", value, Me.id)
        End Set
    End Property

End Class

''' <summary>
''' Typed access to tpervar through the same manager-backed pattern. Each get or set is keyed by
''' tableName, column and id.
''' </summary>
Public Class Dcm_tpervar
    'generated datacontrolmanager class for table tpervar
    Public dcm As DataControlManager
    Public tableName As String = "tpervar"
    Public id As Integer

    ''' <summary>
    ''' Builds and reads with its own manager when given Nothing. It reuses a supplied manager
    ''' without reading. Only the first branch turns an id of 0 into 1.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then Me.id = 1 Else Me.id = id
            'read values if POST was given (first instantiation)
            Me.dcm.DataDcmRead(Me.id)
        Else
            'overload without reading values, also for derived classes with same tablename
            Me.dcm = dcm
            ' Keeps the caller's id exactly, including 0, because no substitute is applied on this
            ' branch.
            Me.id = id
        End If
    End Sub

    Public Sub Update(Optional thisId As Integer = 0)
        ' The id passed on comes from thisId alone, so a call with no argument passes 0 even when
        ' Me.id is set.
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    Public Property pervar_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pervar_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pervar_id", value, Me.id)
        End Set
    End Property

    Public Property pervar_person As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pervar_person", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pervar_person", value, Me.id)
        End Set
    End Property

    Public Property pervar_order As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pervar_order", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pervar_order", value, Me.id)
        End Set
    End Property

    Public Property pervar_varia As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pervar_varia", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pervar_varia", value, Me.id)
        End Set
    End Property

    Public Property pervar_item As String
        Get
            ' This String column reads and writes through the same manager calls as the Integer
            ' columns. Only the conversion on return differs.
            Return Me.dcm.DataDcmGet(Me.tableName, "pervar_item", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "pervar_item", value, Me.id)
        End Set
    End Property

End Class

''' <summary>
''' Typed access to tphone. All seven properties route through dcm with this object's tableName and
''' id.
''' </summary>
Public Class Dcm_tphone
    'generated datacontrolmanager class for table tphone
    Public dcm As DataControlManager
    Public tableName As String = "tphone"
    Public id As Integer

    ''' <summary>
    ''' A Nothing manager gives this object its own manager and an immediate DataDcmRead. A supplied
    ''' manager is shared and nothing is read.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            ' For example, id 0 becomes 1 and id 3 stays 3, both only on this branch.
            If id = 0 Then Me.id = 1 Else Me.id = id
            'read values if POST was given (first instantiation)
            Me.dcm.DataDcmRead(Me.id)
        Else
            'overload without reading values, also for derived classes with same tablename
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    Public Sub Update(Optional thisId As Integer = 0)
        ' DataDcmUpdate receives thisId, which defaults to 0, rather than the id this object was
        ' built with.
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    Public Property pho_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pho_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pho_id", value, Me.id)
        End Set
    End Property

    Public Property pho_person As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pho_person", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pho_person", value, Me.id)
        End Set
    End Property

    Public Property pho_order As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pho_order", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pho_order", value, Me.id)
        End Set
    End Property

    Public Property pho_type As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pho_type", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pho_type", value, Me.id)
        End Set
    End Property

    Public Property pho_city As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pho_city", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pho_city", value, Me.id)
        End Set
    End Property

    Public Property pho_number As String
        Get
            ' Text column, returned after conversion to String. Unlike the city and type columns,
            ' it is not converted to Integer.
            Return Me.dcm.DataDcmGet(Me.tableName, "pho_number", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "pho_number", value, Me.id)
        End Set
    End Property

    Public Property pho_memo As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pho_memo", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "pho_memo", value, Me.id)
        End Set
    End Property

End Class

''' <summary>
''' Typed access to tpit, the smallest of these wrappers, with only an id and two text columns over
''' the shared manager.
''' </summary>
Public Class Dcm_tpit
    'generated datacontrolmanager class for table tpit
    Public dcm As DataControlManager
    Public tableName As String = "tpit"
    Public id As Integer

    ''' <summary>
    ''' Owns a new manager and reads at once when given Nothing. Otherwise it reuses the supplied
    ''' manager without reading.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then Me.id = 1 Else Me.id = id
            'read values if POST was given (first instantiation)
            Me.dcm.DataDcmRead(Me.id)
        Else
            'overload without reading values, also for derived classes with same tablename
            Me.dcm = dcm
            ' With a shared manager the id is taken as passed, so 0 stays 0.
            Me.id = id
        End If
    End Sub

    Public Sub Update(Optional thisId As Integer = 0)
        ' Passes thisId, by default 0, and not Me.id to DataDcmUpdate.
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    Public Property pit_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pit_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pit_id", value, Me.id)
        End Set
    End Property

    Public Property pit_key As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pit_key", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "pit_key", value, Me.id)
        End Set
    End Property

    Public Property pit_bag As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pit_bag", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "pit_bag", value, Me.id)
        End Set
    End Property

End Class

''' <summary>
''' Typed access to tpraxislaw. Columns are read and written through dcm keyed by tableName and id.
''' </summary>
Public Class Dcm_tpraxislaw
    'generated datacontrolmanager class for table tpraxislaw
    Public dcm As DataControlManager
    Public tableName As String = "tpraxislaw"
    Public id As Integer

    ''' <summary>
    ''' Same two paths as the other wrappers: a new manager plus DataDcmRead when none is given, or
    ''' a shared manager with no read.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then Me.id = 1 Else Me.id = id
            'read values if POST was given (first instantiation)
            Me.dcm.DataDcmRead(Me.id)
        Else
            'overload without reading values, also for derived classes with same tablename
            Me.dcm = dcm
            ' Keeps the given id, 0 included, because the substitute of 1 applies only when a new
            ' manager is built.
            Me.id = id
        End If
    End Sub

    Public Sub Update(Optional thisId As Integer = 0)
        ' Only thisId reaches DataDcmUpdate. Calling it without an argument sends 0.
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    Public Property prax_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "prax_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "prax_id", value, Me.id)
        End Set
    End Property

    Public Property prax_staff As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "prax_staff", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "prax_staff", value, Me.id)
        End Set
    End Property

    Public Property prax_year As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "prax_year", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "prax_year", value, Me.id)
        End Set
    End Property

    Public Property prax_pct As Decimal
        Get
            ' The only Decimal column in these classes. The manager's value is converted to
            ' Decimal on return, so a value that cannot convert raises here.
            Return Me.dcm.DataDcmGet(Me.tableName, "prax_pct", Me.id)
        End Get
        Set(value As Decimal)
            ' Forwards the Decimal unchanged. Any rounding or scale limit is left to the manager.
            Me.dcm.DataDcmSet(Me.tableName, "prax_pct", value, Me.id)
        End Set
    End Property

    Public Property prax_ledger As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "prax_ledger", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "prax_ledger", value, Me.id)
        End Set
    End Property

End Class

''' <summary>
''' Typed access to tprescription, mixing Integer, Boolean and String columns over the same manager
''' calls.
''' </summary>
Public Class Dcm_tprescription
    'generated datacontrolmanager class for table tprescription
    Public dcm As DataControlManager
    Public tableName As String = "tprescription"
    Public id As Integer

    ''' <summary>
    ''' With Nothing, this object creates its own manager and reads with id, or with 1 if id is 0.
    ''' With a manager, it only stores the manager and id.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then Me.id = 1 Else Me.id = id
            'read values if POST was given (first instantiation)
            Me.dcm.DataDcmRead(Me.id)
        Else
            'overload without reading values, also for derived classes with same tablename
            Me.dcm = dcm
            ' Nothing is read on this branch, so values come from whatever the shared manager
            ' already holds.
            Me.id = id
        End If
    End Sub

    Public Sub Update(Optional thisId As Integer = 0)
        ' Passes thisId, default 0, rather than Me.id.
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    Public Property pre_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pre_id", value, Me.id)
        End Set
    End Property

    Public Property pre_tag As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_tag", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "pre_tag", value, Me.id)
        End Set
    End Property

    Public Property pre_years As Integer
        Get
            ' Years, months and days are separate Integer columns. This class never combines them
            ' into one span, and the same holds for the max columns below.
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_years", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pre_years", value, Me.id)
        End Set
    End Property

    Public Property pre_months As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_months", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pre_months", value, Me.id)
        End Set
    End Property

    Public Property pre_days As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_days", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pre_days", value, Me.id)
        End Set
    End Property

    Public Property pre_maxyears As Integer
        Get
            ' Returned on its own as an Integer. No check here compares it with pre_years or the
            ' other max columns.
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_maxyears", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pre_maxyears", value, Me.id)
        End Set
    End Property

    Public Property pre_maxmonths As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_maxmonths", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pre_maxmonths", value, Me.id)
        End Set
    End Property

    Public Property pre_maxdays As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_maxdays", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pre_maxdays", value, Me.id)
        End Set
    End Property

    Public Property pre_adquo As Boolean
        Get
            ' Each of these Boolean columns relies on the implicit conversion from DataDcmGet's
            ' result to Boolean.
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_adquo", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "pre_adquo", value, Me.id)
        End Set
    End Property

    Public Property pre_adquem As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_adquem", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "pre_adquem", value, Me.id)
        End Set
    End Property

    Public Property pre_interruption As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_interruption", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "pre_interruption", value, Me.id)
        End Set
    End Property

    Public Property pre_suspension As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_suspension", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "pre_suspension", value, Me.id)
        End Set
    End Property

    Public Property pre_workdayafter As Boolean
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_workdayafter", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "pre_workdayafter", value, Me.id)
        End Set
    End Property

    Public Property pre_memo As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_memo", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "pre_memo", value, Me.id)
        End Set
    End Property

    Public Property pre_reporting As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pre_reporting", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "pre_reporting", value, Me.id)
        End Set
    End Property

End Class

''' <summary>
''' Typed access to tprofession, following the same pattern of one manager call per column get or
''' set.
''' </summary>
Public Class Dcm_tprofession
    'generated datacontrolmanager class for table tprofession
    Public dcm As DataControlManager
    Public tableName As String = "tprofession"
    Public id As Integer

    ''' <summary>
    ''' Creates and reads with its own manager when none is supplied. Otherwise it shares the given
    ''' one without reading.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then Me.id = 1 Else Me.id = id
            'read values if POST was given (first instantiation)
            Me.dcm.DataDcmRead(Me.id)
        Else
            'overload without reading values, also for derived classes with same tablename
            Me.dcm = dcm
            ' The caller's id is kept exactly, so 0 stays 0 here.
            Me.id = id
        End If
    End Sub

    Public Sub Update(Optional thisId As Integer = 0)
        ' Passes thisId, not Me.id, so Update() with no argument sends 0.
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    Public Property pro_id As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pro_id", Me.id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(Me.tableName, "pro_id", value, Me.id)
        End Set
    End Property

    Public Property pro_tag As String
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pro_tag", Me.id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(Me.tableName, "pro_tag", value, Me.id)
        End Set
    End Property

    Public Property pro_onaddress As Boolean
        Get
            ' Converted to Boolean on return, the same as the other Boolean columns.
            Return Me.dcm.DataDcmGet(Me.tableName, "pro_onaddress", Me.id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(Me.tableName, "pro_onaddress", value, Me.id)
        End Set
    End Property

    Public Property pro_code As Integer
        Get
            Return Me.dcm.DataDcmGet(Me.tableName, "pro_code", Me.id)
        End Get
        Set(value As Integer)
            ' Forwards the Integer to DataDcmSet with this object's current id. Changing id
            ' beforehand writes under the new key.
            Me.dcm.DataDcmSet(Me.tableName, "pro_code", value, Me.id)
        End Set
    End Property

End Class
