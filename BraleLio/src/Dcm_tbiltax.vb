' Gives typed access to one tbiltax row held by a DataControlManager. The constructor settles
' which manager and which record id are used. From then on each property is a thin pass-through to
' DataDcmGet and DataDcmSet, keyed by tableName, the column name and that id. Update asks the
' manager to write back through DataDcmUpdate.
Imports System
Public Class Dcm_tbiltax
    Public dcm As DataControlManager
    Public tableName As String = "tbiltax"
    Public id As Integer

    ''' <summary>
    ''' Me. is needed because the parameters dcm and id hide the fields of the same names. With no
    ''' manager, tableName already holds "tbiltax" here because field initializers run before the
    ''' constructor body, and 0 becomes record 1 before the read.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' thisId is forwarded as given, independent of the id field, so the default sends 0 along with
    ''' an empty string.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    Public Property biltax_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "biltax_id", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltax_id", Value, id)
        End Set
    End Property
    Public Property biltax_ridbildut() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "biltax_ridbildut", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltax_ridbildut", Value, id)
        End Set
    End Property
    Public Property biltax_ridbildos() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "biltax_ridbildos", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltax_ridbildos", Value, id)
        End Set
    End Property
    Public Property biltax_bilren() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "biltax_bilren", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltax_bilren", Value, id)
        End Set
    End Property
    Public Property biltax_bolguf() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "biltax_bolguf", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltax_bolguf", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' biltax_daytop and biltax_daybot are typed Object. Their getters return the manager's value
    ''' with no conversion, and their setters accept any value.
    ''' </summary>
    Public Property biltax_daytop() As Object
        Get
            Return dcm.DataDcmGet(tableName, "biltax_daytop", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltax_daytop", Value, id)
        End Set
    End Property
    Public Property biltax_daybot() As Object
        Get
            Return dcm.DataDcmGet(tableName, "biltax_daybot", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltax_daybot", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Like the other Decimal columns below, the getter's Return converts what DataDcmGet yields to
    ''' Decimal.
    ''' </summary>
    Public Property biltax_valbas() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "biltax_valbas", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltax_valbas", Value, id)
        End Set
    End Property
    Public Property biltax_renpct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "biltax_renpct", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltax_renpct", Value, id)
        End Set
    End Property
    Public Property biltax_renval() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "biltax_renval", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltax_renval", Value, id)
        End Set
    End Property
    Public Property biltax_remren() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "biltax_remren", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltax_remren", Value, id)
        End Set
    End Property
End Class
