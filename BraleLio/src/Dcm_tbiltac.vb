' Maps one tbiltac row onto typed properties over a DataControlManager, built the same way as the
' other Dcm_ classes in this document. Every accessor passes tableName, its own column name and
' the id fixed at construction. The class caches nothing, so each read or write goes straight to
' the manager.
Imports System
Public Class Dcm_tbiltac
    Public dcm As DataControlManager
    Public tableName As String = "tbiltac"
    Public id As Integer

    ''' <summary>
    ''' A null manager makes the instance build and load its own, with an id of 0 read as record 1.
    ''' Passing a manager lets several wrappers share it. No DataDcmRead is issued in that case, so
    ''' the wrapper sees whatever the manager already holds.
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
    ''' Hands DataDcmUpdate its own thisId argument and an empty string. The id field is not
    ''' consulted, so calling Update with no argument passes 0.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    Public Property biltac_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "biltac_id", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltac_id", Value, id)
        End Set
    End Property
    Public Property biltac_ridbilpay() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "biltac_ridbilpay", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltac_ridbilpay", Value, id)
        End Set
    End Property
    Public Property biltac_ridbildut() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "biltac_ridbildut", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltac_ridbildut", Value, id)
        End Set
    End Property
    Public Property biltac_ridbiltax() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "biltac_ridbiltax", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltac_ridbiltax", Value, id)
        End Set
    End Property
    Public Property biltac_ridbildos() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "biltac_ridbildos", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltac_ridbildos", Value, id)
        End Set
    End Property
    Public Property biltac_bolguf() As Boolean
        Get
            Return dcm.DataDcmGet(tableName, "biltac_bolguf", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltac_bolguf", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Declared As Object, so whatever the manager holds for this column is returned with no
    ''' conversion to a date type, and the setter accepts any value.
    ''' </summary>
    Public Property biltac_date() As Object
        Get
            Return dcm.DataDcmGet(tableName, "biltac_date", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltac_date", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Any conversion to Decimal happens on this Return, and the setter passes the Decimal straight
    ''' to DataDcmSet.
    ''' </summary>
    Public Property biltac_value() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "biltac_value", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltac_value", Value, id)
        End Set
    End Property
    Public Property biltac_seq() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "biltac_seq", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltac_seq", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' The two String columns convert the manager's value to String on Return, and their setters
    ''' pass the text through unchanged.
    ''' </summary>
    Public Property biltac_ruldut() As String
        Get
            Return dcm.DataDcmGet(tableName, "biltac_ruldut", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltac_ruldut", Value, id)
        End Set
    End Property
    Public Property biltac_rulbit() As String
        Get
            Return dcm.DataDcmGet(tableName, "biltac_rulbit", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "biltac_rulbit", Value, id)
        End Set
    End Property
End Class
