''' <summary>
''' Wraps one row of the thistorydossier table as typed properties backed by a DataControlManager.
''' Built without a manager, it creates one for this table, turns an id of 0 into 1 and reads that
''' row; given a manager, it stores it and the id unchanged and reads nothing. Each property
''' forwards its column literal, equal to its name, and the id field to DataDcmGet or DataDcmSet,
''' and only Update, with its own id argument, reaches DataDcmUpdate.
''' </summary>
Public Class Dcm_thistorydossier
    Public dcm As DataControlManager
    Public tableName As String
    ''' <summary>
    ''' Used by every get and set; it stays 0 when a manager is passed in without an id.
    ''' </summary>
    Public id As Integer
    Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
        tableName = "thistorydossier"
        ' Example: New Dcm_thistorydossier(Nothing, 5) reads row 5, while passing an existing
        ' manager skips the read and trusts its current contents.
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' Loads Me.id after defaulting, so omitting the id loads row 1.
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub
    ''' <summary>
    ''' The argument defaults to 0 and is independent of the id field, so Update() does not target
    ''' the row the properties use.
    ''' </summary>
    Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' Writing hd_id changes the column only; the id field keeps addressing the row chosen at
    ''' construction.
    ''' </summary>
    Public Property hd_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_id", value, id)
        End Set
    End Property
    Public Property hd_partner As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_partner", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_partner", value, id)
        End Set
    End Property
    Public Property hd_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_dossier", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_dossier", value, id)
        End Set
    End Property
    Public Property hd_itemlawer As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_itemlawer", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_itemlawer", value, id)
        End Set
    End Property
    Public Property hd_person As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_person", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_person", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Object typing lets the getter return the manager's value unconverted and the setter accept
    ''' Nothing or any other value.
    ''' </summary>
    Public Property hd_date As Object
        Get
            Return dcm.DataDcmGet(tableName, "hd_date", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "hd_date", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Independent of hd_date; neither is derived from the other here.
    ''' </summary>
    Public Property hd_bookdate As Object
        Get
            Return dcm.DataDcmGet(tableName, "hd_bookdate", id)
        End Get
        Set(value As Object)
            dcm.DataDcmSet(tableName, "hd_bookdate", value, id)
        End Set
    End Property
    Public Property hd_type As String
        Get
            Return dcm.DataDcmGet(tableName, "hd_type", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hd_type", value, id)
        End Set
    End Property
    Public Property hd_ref As String
        Get
            Return dcm.DataDcmGet(tableName, "hd_ref", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hd_ref", value, id)
        End Set
    End Property
    ''' <summary>
    ''' hd_ps, hd_pb, hd_pf, hd_pt and hd_po are five Decimal columns written separately; the class
    ''' computes no total across them.
    ''' </summary>
    Public Property hd_ps As Decimal
        Get
            ' Conversion to Decimal, if needed, happens on return, so a value that cannot convert
            ' raises here.
            Return dcm.DataDcmGet(tableName, "hd_ps", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "hd_ps", value, id)
        End Set
    End Property
    Public Property hd_pb As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "hd_pb", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "hd_pb", value, id)
        End Set
    End Property
    Public Property hd_pf As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "hd_pf", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "hd_pf", value, id)
        End Set
    End Property
    Public Property hd_pt As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "hd_pt", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "hd_pt", value, id)
        End Set
    End Property
    Public Property hd_po As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "hd_po", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "hd_po", value, id)
        End Set
    End Property
    Public Property hd_destinate As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_destinate", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_destinate", value, id)
        End Set
    End Property
    Public Property hd_number As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_number", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_number", value, id)
        End Set
    End Property
    Public Property hd_numberimpu As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_numberimpu", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_numberimpu", value, id)
        End Set
    End Property
    Public Property hd_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "hd_tag", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hd_tag", value, id)
        End Set
    End Property
    Public Property hd_name As String
        Get
            Return dcm.DataDcmGet(tableName, "hd_name", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hd_name", value, id)
        End Set
    End Property
    Public Property hd_bank As String
        Get
            Return dcm.DataDcmGet(tableName, "hd_bank", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hd_bank", value, id)
        End Set
    End Property
    ''' <summary>
    ''' hd_mutsale, hd_mutbuy and hd_fmut are separate Integer columns with no link between them in
    ''' this class.
    ''' </summary>
    Public Property hd_mutsale As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_mutsale", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_mutsale", value, id)
        End Set
    End Property
    Public Property hd_mutbuy As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_mutbuy", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_mutbuy", value, id)
        End Set
    End Property
    Public Property hd_fmut As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_fmut", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_fmut", value, id)
        End Set
    End Property
    Public Property hd_period As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_period", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_period", value, id)
        End Set
    End Property
    Public Property hd_page As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_page", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_page", value, id)
        End Set
    End Property
    Public Property hd_order As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_order", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_order", value, id)
        End Set
    End Property
    ''' <summary>
    ''' hd_s1 to hd_s5 have no indexed form; each is reached only by its own property.
    ''' </summary>
    Public Property hd_s1 As String
        Get
            Return dcm.DataDcmGet(tableName, "hd_s1", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hd_s1", value, id)
        End Set
    End Property
    Public Property hd_s2 As String
        Get
            Return dcm.DataDcmGet(tableName, "hd_s2", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hd_s2", value, id)
        End Set
    End Property
    Public Property hd_s3 As String
        Get
            Return dcm.DataDcmGet(tableName, "hd_s3", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hd_s3", value, id)
        End Set
    End Property
    Public Property hd_s4 As String
        Get
            Return dcm.DataDcmGet(tableName, "hd_s4", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hd_s4", value, id)
        End Set
    End Property
    Public Property hd_s5 As String
        Get
            Return dcm.DataDcmGet(tableName, "hd_s5", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "hd_s5", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Holds an Integer only; the class loads nothing based on it.
    ''' </summary>
    Public Property hd_header As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_header", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_header", value, id)
        End Set
    End Property
    ''' <summary>
    ''' Last column; adding one means a new property whose name and column literal match.
    ''' </summary>
    Public Property hd_doctype As Integer
        Get
            Return dcm.DataDcmGet(tableName, "hd_doctype", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "hd_doctype", value, id)
        End Set
    End Property
End Class
