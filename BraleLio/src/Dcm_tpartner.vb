''' <summary>
''' Wraps one row of the tpartner table as typed properties, each forwarding to a DataControlManager
''' with the table name, its column name and the current id. The constructor either builds its own
''' manager and reads a row, or takes a manager from the caller and reads nothing, so in that case
''' the caller decides what data the manager holds. Getters and setters keep no values of their own:
''' every read goes to DataDcmGet and every write to DataDcmSet, and Update passes the table to
''' DataDcmUpdate. Because the manager is a public field, several wrappers can share one instance.
''' </summary>
Public Class Dcm_tpartner
    ''' <summary>
    ''' The manager that holds the data; every property and Update call goes through it, and since
    ''' it is public, reassigning it redirects all later accesses.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Passed as the first argument to every DataDcmGet, DataDcmSet and DataDcmUpdate call, so a
    ''' manager shared by wrappers of different tables can tell their calls apart; it is a plain
    ''' public field, so changing it would point every property at another table.
    ''' </summary>
    Public tableName As String = "tpartner"
    ''' <summary>
    ''' Row key handed to every getter and setter; changing it moves all properties to another row,
    ''' and this class issues no new read when that happens.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' With no manager, it builds one for tableName and loads a row; with a manager, it only stores
    ''' the arguments. For example, New(Nothing) reads row 1, New(Nothing, 7) reads row 7, and
    ''' New(m) keeps id 0 and reads nothing.
    ''' </summary>
    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' Zero is the Optional default, so an omitted id on this branch is treated as row 1
            ' rather than 0.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read uses Me.id, so it sees the defaulted value rather than the raw argument,
            ' and it runs only after the new manager exists.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' A supplied manager is taken as it is: no DataDcmRead is issued here.
            Me.dcm = dcm
            ' Unlike the other branch, 0 is not replaced by 1, so New(m) with no id passes 0 to
            ' every accessor.
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' Forwards its own thisId argument, default 0, with tableName and an empty string; the id
    ''' field is not used, so Update() and Update(id) are different calls.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' pa_id is read and written like any other column, keyed by the id field rather than by its
    ''' own value, so setting it does not change which row the other properties address.
    ''' </summary>
    Public Property pa_id() As Integer
        Get
            ' Returns whatever DataDcmGet yields, converted to the declared Integer by Visual
            ' Basic's implicit conversion when the types differ; every typed property below
            ' follows the same rule for its own type.
            Return dcm.DataDcmGet(tableName, "pa_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_id", value, id)
        End Set
    End Property
    Public Property pa_tag() As String
        Get
            Return dcm.DataDcmGet(tableName, "pa_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "pa_tag", value, id)
        End Set
    End Property
    Public Property pa_password() As String
        Get
            Return dcm.DataDcmGet(tableName, "pa_password", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "pa_password", value, id)
        End Set
    End Property
    Public Property pa_person() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_person", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_person", value, id)
        End Set
    End Property
    ''' <summary>
    ''' On read the value goes through Boolean conversion, so if DataDcmGet returns a number, 0
    ''' comes back False and any other number True.
    ''' </summary>
    Public Property pa_vatduty() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "pa_vatduty", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "pa_vatduty", value, id)
        End Set
    End Property
    Public Property pa_vatnumber() As String
        Get
            Return dcm.DataDcmGet(tableName, "pa_vatnumber", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "pa_vatnumber", value, id)
        End Set
    End Property
    Public Property pa_accountant() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_accountant", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_accountant", value, id)
        End Set
    End Property
    Public Property pa_acvatduty() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "pa_acvatduty", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "pa_acvatduty", value, id)
        End Set
    End Property
    Public Property pa_acvatnumber() As String
        Get
            Return dcm.DataDcmGet(tableName, "pa_acvatnumber", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "pa_acvatnumber", value, id)
        End Set
    End Property
    Public Property pa_country() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_country", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_country", value, id)
        End Set
    End Property
    Public Property pa_partners() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_partners", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_partners", value, id)
        End Set
    End Property
    ''' <summary>
    ''' No As clause, so this property is typed Object: the value is returned and passed on without
    ''' conversion, which lets a date or a database null through unchanged.
    ''' </summary>
    Public Property pa_vatdt()
        Get
            Return dcm.DataDcmGet(tableName, "pa_vatdt", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "pa_vatdt", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The term columns are Integer while the matching dt and dtlst columns are Object, so the two
    ''' kinds do not share a conversion rule.
    ''' </summary>
    Public Property pa_vatterm() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_vatterm", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_vatterm", value, id)
        End Set
    End Property
    Public Property pa_expdt()
        Get
            Return dcm.DataDcmGet(tableName, "pa_expdt", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "pa_expdt", value, id)
        End Set
    End Property
    Public Property pa_expterm() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_expterm", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_expterm", value, id)
        End Set
    End Property
    Public Property pa_quadt()
        Get
            Return dcm.DataDcmGet(tableName, "pa_quadt", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "pa_quadt", value, id)
        End Set
    End Property
    Public Property pa_quaterm() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_quaterm", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_quaterm", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object like the other dtlst columns; a value set here reaches DataDcmSet with whatever
    ''' runtime type the caller gave.
    ''' </summary>
    Public Property pa_vatdtlst()
        Get
            Return dcm.DataDcmGet(tableName, "pa_vatdtlst", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "pa_vatdtlst", value, id)
        End Set
    End Property
    Public Property pa_expdtlst()
        Get
            Return dcm.DataDcmGet(tableName, "pa_expdtlst", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "pa_expdtlst", value, id)
        End Set
    End Property
    Public Property pa_quadtlst()
        Get
            Return dcm.DataDcmGet(tableName, "pa_quadtlst", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "pa_quadtlst", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The five pa_deb and five pa_cred properties are separate Integer columns with identical
    ''' forwarding; nothing here relates them to each other or keeps them in order.
    ''' </summary>
    Public Property pa_deb1() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_deb1", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_deb1", value, id)
        End Set
    End Property
    Public Property pa_deb2() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_deb2", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_deb2", value, id)
        End Set
    End Property
    Public Property pa_deb3() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_deb3", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_deb3", value, id)
        End Set
    End Property
    Public Property pa_deb4() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_deb4", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_deb4", value, id)
        End Set
    End Property
    Public Property pa_deb5() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_deb5", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_deb5", value, id)
        End Set
    End Property
    Public Property pa_cred1() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_cred1", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_cred1", value, id)
        End Set
    End Property
    Public Property pa_cred2() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_cred2", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_cred2", value, id)
        End Set
    End Property
    Public Property pa_cred3() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_cred3", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_cred3", value, id)
        End Set
    End Property
    Public Property pa_cred4() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_cred4", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_cred4", value, id)
        End Set
    End Property
    Public Property pa_cred5() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_cred5", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_cred5", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Nothing in this class fills the create and modify columns by itself; a caller who wants them
    ''' set must assign them before calling Update.
    ''' </summary>
    Public Property pa_createwho() As String
        Get
            Return dcm.DataDcmGet(tableName, "pa_createwho", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "pa_createwho", value, id)
        End Set
    End Property
    Public Property pa_createdate()
        Get
            Return dcm.DataDcmGet(tableName, "pa_createdate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "pa_createdate", value, id)
        End Set
    End Property
    Public Property pa_modifywho() As String
        Get
            Return dcm.DataDcmGet(tableName, "pa_modifywho", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "pa_modifywho", value, id)
        End Set
    End Property
    Public Property pa_modifydate()
        Get
            Return dcm.DataDcmGet(tableName, "pa_modifydate", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "pa_modifydate", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object-typed, so no date conversion happens on either the get or the set.
    ''' </summary>
    Public Property pa_datetime()
        Get
            Return dcm.DataDcmGet(tableName, "pa_datetime", id)
        End Get
        Set(ByVal value)
            dcm.DataDcmSet(tableName, "pa_datetime", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Boolean column, converted on read by the same rule as pa_vatduty.
    ''' </summary>
    Public Property pa_buyaccepted() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "pa_buyaccepted", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "pa_buyaccepted", value, id)
        End Set
    End Property
    Public Property pa_exbillsession() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_exbillsession", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_exbillsession", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The six pa_model properties are Integer columns, each read or written by its own single
    ''' DataDcmGet or DataDcmSet call.
    ''' </summary>
    Public Property pa_modelinvoice() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_modelinvoice", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_modelinvoice", value, id)
        End Set
    End Property
    Public Property pa_modelinvoicedeb() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_modelinvoicedeb", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_modelinvoicedeb", value, id)
        End Set
    End Property
    Public Property pa_modelproformadeb() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_modelproformadeb", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_modelproformadeb", value, id)
        End Set
    End Property
    Public Property pa_modelproforma() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_modelproforma", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_modelproforma", value, id)
        End Set
    End Property
    Public Property pa_modelprovision() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_modelprovision", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_modelprovision", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The column name string is the only link between a property and its column, so a new column
    ''' needs another property of this same shape with its exact name.
    ''' </summary>
    Public Property pa_modelcreditnote() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "pa_modelcreditnote", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "pa_modelcreditnote", value, id)
        End Set
    End Property
End Class
