' Maps one row of tcatledger onto three Integer properties, each reading or writing its column
' through a DataControlManager for the row held in id. A manager built here loads row 1 or the
' given nonzero id first, while a caller's manager is used without loading.
Imports BrileRio

Public Class Dcm_tcatledger

    Public dcm As DataControlManager
    Public tableName As String = "tcatledger"

    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = Nothing)

        If dcm Is Nothing Then

            Me.dcm = New DataControlManager(tableName)
            Me.id = If(id = Nothing, 1, id)
            Me.dcm.DataDcmRead(Me.id)

        Else

            Me.dcm = dcm
            Me.id = id

        End If

    End Sub

    ''' <summary>
    ''' Calling Update with no id sends 0 to DataDcmUpdate, regardless of the row this object was
    ''' built for.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = Nothing)

        Me.dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub

    Public Property cat_le_id As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cat_le_id", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cat_le_id", value, id)
        End Set
    End Property

    Public Property cat_le_catcode As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cat_le_catcode", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cat_le_catcode", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Each get returns the manager's current value for row id, since nothing is stored on this
    ''' object.
    ''' </summary>
    Public Property cat_le_staff As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cat_le_staff", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cat_le_staff", value, id)
        End Set
    End Property

End Class
