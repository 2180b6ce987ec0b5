' Gives typed access to one row of tcategory, forwarding each property get and set to a
' DataControlManager keyed by table, column and row id. Constructing without a manager creates one
' and loads row 1 or the given nonzero id. A supplied manager is adopted without loading anything.
Imports BrileRio

Public Class Dcm_tcategory

    Public dcm As DataControlManager
    Public tableName As String = "tcategory"

    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = Nothing)

        If dcm Is Nothing Then

            Me.dcm = New DataControlManager(tableName)
            Me.id = If(id = Nothing, 1, id)
            Me.dcm.DataDcmRead(Me.id)

        Else

            Me.dcm = dcm
            ' Unlike the branch above that maps 0 to 1, this one keeps the supplied id even when
            ' it is 0.
            Me.id = id

        End If

    End Sub

    Public Sub Update(Optional thisId As Integer = Nothing)

        Me.dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub

    ''' <summary>
    ''' This property is a column value. The id field, not this property, decides which row all
    ''' properties address.
    ''' </summary>
    Public Property cat_id As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cat_id", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cat_id", value, id)
        End Set
    End Property

    Public Property cat_tag As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "cat_tag", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "cat_tag", value, id)
        End Set
    End Property

    Public Property cat_code As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cat_code", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cat_code", value, id)
        End Set
    End Property

    Public Property cat_appoin As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cat_appoin", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cat_appoin", value, id)
        End Set
    End Property

End Class
