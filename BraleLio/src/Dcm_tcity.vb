' Presents one row of tcity as seven typed properties, each forwarding to a DataControlManager
' with the table name, its column name and the row id. When no manager is supplied, one is created
' for tcity and DataDcmRead loads row 1, or the given id if nonzero. A caller's manager is taken
' as is and the id is kept unchanged.
Imports BrileRio

Public Class Dcm_tcity

    Public dcm As DataControlManager
    Public tableName As String = "tcity"

    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = Nothing)

        If dcm Is Nothing Then

            Me.dcm = New DataControlManager(tableName)
            Me.id = If(id = Nothing, 1, id)
            ' The read uses the id after 0 has been turned into 1, so New(Nothing) loads row 1.
            Me.dcm.DataDcmRead(Me.id)

        Else

            Me.dcm = dcm
            Me.id = id

        End If

    End Sub

    Public Sub Update(Optional thisId As Integer = Nothing)

        ' The row comes from thisId, which defaults to 0, rather than from the id field, and the
        ' table comes from tableName as it stands at the call.
        Me.dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub

    Public Property cit_id As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cit_id", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cit_id", value, id)
        End Set
    End Property

    Public Property cit_tag As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "cit_tag", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "cit_tag", value, id)
        End Set
    End Property

    ''' <summary>
    ''' cit_zip is String rather than Integer, so this property passes values with leading zeros or
    ''' letters through as text.
    ''' </summary>
    Public Property cit_zip As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "cit_zip", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "cit_zip", value, id)
        End Set
    End Property

    Public Property cit_city As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "cit_city", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "cit_city", value, id)
        End Set
    End Property

    Public Property cit_net As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "cit_net", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "cit_net", value, id)
        End Set
    End Property

    ''' <summary>
    ''' cit_country and cit_code are Integer, as is cit_id, while the other four columns are String.
    ''' </summary>
    Public Property cit_country As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cit_country", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cit_country", value, id)
        End Set
    End Property

    Public Property cit_code As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cit_code", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cit_code", value, id)
        End Set
    End Property

End Class
