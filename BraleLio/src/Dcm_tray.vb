''' <summary>
''' Exposes one row of the tray table as typed properties, each getter and setter passing its column
''' name and the stored id to a DataControlManager. The manager either comes from the caller, so
''' several wrappers can share it, or is created here and loaded with one row straight away. Reads
''' return whatever DataDcmGet yields, converted to the property's declared type. Writes go to the
''' manager, and Update is the separate call that hands the table name on to DataDcmUpdate.
''' </summary>
Public Class Dcm_tray

    ''' <summary>
    ''' Every property and Update go through this manager, so setting it to Nothing after
    ''' construction breaks all of them.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' The field initializer runs before the constructor body, so this already holds "tray" when
    ''' New builds a manager. Reassigning it later points every property and Update at another table
    ''' name.
    ''' </summary>
    Public tableName As String = "tray"

    ''' <summary>
    ''' Row key passed to every DataDcmGet and DataDcmSet call, though Update does not use it.
    ''' </summary>
    Public id As Integer


    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)

        ' Without a manager, one is built for this table and a row is read at once. For example,
        ' New(Nothing) reads row 1, and New(Nothing, 7) reads row 7.
        If dcm Is Nothing Then

            Me.dcm = New DataControlManager(tableName)
            ' On this path an id of 0 counts as unspecified and is replaced by 1 before the read.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            Me.dcm.DataDcmRead(Me.id)

        Else

            ' With a supplied manager, no read happens here and id is kept as given, even 0, so
            ' loading data into the shared manager is left to the caller.
            Me.dcm = dcm
            Me.id = id

        End If

    End Sub
    ''' <summary>
    ''' Passes thisId rather than the id field, so a bare Update() sends 0, and the third argument
    ''' is always an empty string.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)

        dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub


    Public Property ray_id As Integer
        Get
            ' The result of DataDcmGet is converted to Integer on return, and the other properties
            ' follow the same get/set pattern with their own column names and types.
            Return dcm.DataDcmGet(tableName, "ray_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ray_id", value, id)
        End Set
    End Property


    Public Property ray_ridbos As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ray_ridbos", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ray_ridbos", value, id)
        End Set
    End Property


    Public Property ray_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "ray_tag", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ray_tag", value, id)
        End Set
    End Property


    Public Property ray_loc As String
        Get
            Return dcm.DataDcmGet(tableName, "ray_loc", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ray_loc", value, id)
        End Set
    End Property


    Public Property ray_milver As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "ray_milver", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "ray_milver", value, id)
        End Set
    End Property


    Public Property ray_ignore As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "ray_ignore", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "ray_ignore", value, id)
        End Set
    End Property


    Public Property ray_tip1 As String
        Get
            Return dcm.DataDcmGet(tableName, "ray_tip1", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ray_tip1", value, id)
        End Set
    End Property


    Public Property ray_tip2 As String
        Get
            Return dcm.DataDcmGet(tableName, "ray_tip2", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ray_tip2", value, id)
        End Set
    End Property


    Public Property ray_ridkid As Integer
        Get
            Return dcm.DataDcmGet(tableName, "ray_ridkid", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "ray_ridkid", value, id)
        End Set
    End Property


    Public Property ray_logday() As Object
        Get
            ' Typed Object, so the getter returns what DataDcmGet yields without conversion and
            ' the setter accepts any value. ray_logtim, ray_qitday, ray_qittim, ray_qelday and
            ' ray_qeltim behave the same way.
            Return dcm.DataDcmGet(tableName, "ray_logday", id)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "ray_logday", value, id)
        End Set
    End Property


    Public Property ray_logtim() As Object
        Get
            Return dcm.DataDcmGet(tableName, "ray_logtim", id)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "ray_logtim", value, id)
        End Set
    End Property


    Public Property ray_qitday() As Object
        Get
            Return dcm.DataDcmGet(tableName, "ray_qitday", id)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "ray_qitday", value, id)
        End Set
    End Property


    Public Property ray_qittim() As Object
        Get
            Return dcm.DataDcmGet(tableName, "ray_qittim", id)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "ray_qittim", value, id)
        End Set
    End Property


    Public Property ray_xecpat As String
        Get
            Return dcm.DataDcmGet(tableName, "ray_xecpat", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ray_xecpat", value, id)
        End Set
    End Property


    Public Property ray_xectum As String
        Get
            Return dcm.DataDcmGet(tableName, "ray_xectum", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ray_xectum", value, id)
        End Set
    End Property


    Public Property ray_xecrem As Decimal
        Get
            ' Like ray_qelrem, this converts the stored value to Decimal on read.
            Return dcm.DataDcmGet(tableName, "ray_xecrem", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "ray_xecrem", value, id)
        End Set
    End Property


    Public Property ray_qelday() As Object
        Get
            Return dcm.DataDcmGet(tableName, "ray_qelday", id)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "ray_qelday", value, id)
        End Set
    End Property


    Public Property ray_qeltim() As Object
        Get
            Return dcm.DataDcmGet(tableName, "ray_qeltim", id)
        End Get
        Set(ByVal value As Object)
            dcm.DataDcmSet(tableName, "ray_qeltim", value, id)
        End Set
    End Property


    Public Property ray_qelpat As String
        Get
            Return dcm.DataDcmGet(tableName, "ray_qelpat", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ray_qelpat", value, id)
        End Set
    End Property


    Public Property ray_qeltum As String
        Get
            Return dcm.DataDcmGet(tableName, "ray_qeltum", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "ray_qeltum", value, id)
        End Set
    End Property


    Public Property ray_qelrem As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "ray_qelrem", id)
        End Get
        Set(ByVal value As Decimal)
            dcm.DataDcmSet(tableName, "ray_qelrem", value, id)
        End Set
    End Property


    Public Property ray_bolter As Boolean
        Get
            ' Adding a column means adding another property on the same DataDcmGet/DataDcmSet
            ' pair, with the column name string matching exactly.
            Return dcm.DataDcmGet(tableName, "ray_bolter", id)
        End Get
        Set(ByVal value As Boolean)
            dcm.DataDcmSet(tableName, "ray_bolter", value, id)
        End Set
    End Property


End Class
