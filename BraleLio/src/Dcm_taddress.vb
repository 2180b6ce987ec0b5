''' <summary>
''' Wraps one row of the "taddress" table as typed properties and keeps no field values of its own.
''' The constructor either builds and loads its own DataControlManager or attaches to one the caller
''' supplies. After that, each getter and setter forwards the table name, a column name and the
''' current id to that manager, and Update asks it to write back. Because id is read on every
''' access, the properties always follow whatever row id names at that moment.
''' </summary>
Public Class Dcm_taddress
    Public dcm As DataControlManager
    ''' <summary>
    ''' The constructor passes this to the manager it builds. Field initializers run before the
    ''' constructor body, so the value is already set when New reads it.
    ''' </summary>
    Public tableName As String = "taddress"
    ''' <summary>
    ''' This is the row key sent with every property call. Assigning it points all later gets and
    ''' sets at another row, and this class makes no new DataDcmRead when it changes.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' With no manager, New builds one for this table and loads a row at once: New(Nothing) loads
    ''' id 1 and New(Nothing, 7) loads id 7. With a manager, the id is kept exactly as given, so
    ''' New(m) leaves id at 0. No read is made in that case, so whatever data m already holds is
    ''' what the properties reach.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(Me.tableName)
            ' On a self-created manager an id of 0 is replaced by 1, so the read below targets row
            ' 1 rather than 0.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If

            ' This must come after the id choice above, because it reads the row that Me.id
            ' finally holds.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' The row argument comes only from thisId and never from the id field. Update() with no
    ''' argument therefore sends 0, whatever row the properties are using. What 0 and the empty
    ''' third argument mean is decided inside DataDcmUpdate.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' Every property here follows one pattern. The getter returns DataDcmGet for its column at the
    ''' current id, converted to the declared type on return, and the setter passes the value to
    ''' DataDcmSet for the same column and id.
    ''' </summary>
    Public Property add_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "add_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "add_id", value, id)
        End Set
    End Property
    Public Property add_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "add_person", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "add_person", value, id)
        End Set
    End Property
    Public Property add_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "add_dossier", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "add_dossier", value, id)
        End Set
    End Property
    Public Property add_language As Integer
        Get
            Return dcm.DataDcmGet(tableName, "add_language", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "add_language", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Each column name appears twice, once in the getter and once in the setter, and the two must
    ''' match. Otherwise the property reads one column and writes another.
    ''' </summary>
    Public Property add_address1 As String
        Get
            Return dcm.DataDcmGet(tableName, "add_address1", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_address1", value, id)
        End Set
    End Property
    Public Property add_preposition As String
        Get
            Return dcm.DataDcmGet(tableName, "add_preposition", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_preposition", value, id)
        End Set
    End Property
    Public Property add_contact As String
        Get
            Return dcm.DataDcmGet(tableName, "add_contact", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_contact", value, id)
        End Set
    End Property
    Public Property add_building As String
        Get
            Return dcm.DataDcmGet(tableName, "add_building", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_building", value, id)
        End Set
    End Property
    Public Property add_street As String
        Get
            Return dcm.DataDcmGet(tableName, "add_street", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_street", value, id)
        End Set
    End Property
    Public Property add_streetnr As String
        Get
            Return dcm.DataDcmGet(tableName, "add_streetnr", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_streetnr", value, id)
        End Set
    End Property
    Public Property add_streetbox As String
        Get
            Return dcm.DataDcmGet(tableName, "add_streetbox", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_streetbox", value, id)
        End Set
    End Property
    Public Property add_sublocation As String
        Get
            Return dcm.DataDcmGet(tableName, "add_sublocation", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_sublocation", value, id)
        End Set
    End Property
    ''' <summary>
    ''' This is typed Integer, unlike the neighbouring address text, so assigned values reach
    ''' DataDcmSet as Integer.
    ''' </summary>
    Public Property add_city As Integer
        Get
            Return dcm.DataDcmGet(tableName, "add_city", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "add_city", value, id)
        End Set
    End Property
    Public Property add_order As Integer
        Get
            Return dcm.DataDcmGet(tableName, "add_order", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "add_order", value, id)
        End Set
    End Property
    Public Property add_title As Integer
        Get
            Return dcm.DataDcmGet(tableName, "add_title", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "add_title", value, id)
        End Set
    End Property
    Public Property add_subtitle As String
        Get
            Return dcm.DataDcmGet(tableName, "add_subtitle", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_subtitle", value, id)
        End Set
    End Property
    Public Property add_reference As String
        Get
            Return dcm.DataDcmGet(tableName, "add_reference", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_reference", value, id)
        End Set
    End Property
    Public Property add_specimen As Integer
        Get
            Return dcm.DataDcmGet(tableName, "add_specimen", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "add_specimen", value, id)
        End Set
    End Property
    Public Property add_copy As Integer
        Get
            Return dcm.DataDcmGet(tableName, "add_copy", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "add_copy", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The four mail flags are Boolean, so each getter result is converted to True or False on
    ''' return.
    ''' </summary>
    Public Property add_mailinvoice As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "add_mailinvoice", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "add_mailinvoice", value, id)
        End Set
    End Property
    Public Property add_maildossier As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "add_maildossier", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "add_maildossier", value, id)
        End Set
    End Property
    Public Property add_mailnewyear As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "add_mailnewyear", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "add_mailnewyear", value, id)
        End Set
    End Property
    Public Property add_mailcampaign As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "add_mailcampaign", id)
        End Get
        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "add_mailcampaign", value, id)
        End Set
    End Property
    Public Property add_memo As String
        Get
            Return dcm.DataDcmGet(tableName, "add_memo", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_memo", value, id)
        End Set
    End Property
    Public Property add_faxcity As Integer
        Get
            Return dcm.DataDcmGet(tableName, "add_faxcity", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "add_faxcity", value, id)
        End Set
    End Property
    Public Property add_fax As String
        Get
            Return dcm.DataDcmGet(tableName, "add_fax", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_fax", value, id)
        End Set
    End Property
    Public Property add_email As String
        Get
            Return dcm.DataDcmGet(tableName, "add_email", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_email", value, id)
        End Set
    End Property
    ''' <summary>
    ''' As with every property here, the value reaches DataDcmSet unchecked and untrimmed.
    ''' </summary>
    Public Property add_phone As String
        Get
            Return dcm.DataDcmGet(tableName, "add_phone", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "add_phone", value, id)
        End Set
    End Property
End Class
