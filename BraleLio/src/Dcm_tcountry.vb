' Wraps one row of the tcountry table as typed properties. The constructor either builds its own
' DataControlManager for the table and calls DataDcmRead on a row id, or adopts a manager and id
' passed in by the caller. Each getter and setter forwards the table name, its column name and the
' current id to DataDcmGet or DataDcmSet. Update hands the table to DataDcmUpdate. The manager and
' id fields are the only state, so changing either one redirects every later property call.
Imports BrileRio

Public Class Dcm_tcountry

    Public dcm As DataControlManager
    Public tableName As String = "tcountry"

    Public id As Integer

    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        ' The two branches differ. With no manager, id 0 becomes 1 and DataDcmRead is called, so
        ' New(Nothing) works on row 1. With a manager, the id is kept as given (0 included) and no
        ' read happens here.
        If dcm Is Nothing Then
            'New
            Me.dcm = New DataControlManager(Me.tableName)
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            'Read
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            Me.id = id
        End If
    End Sub

    ' update to database
    Public Sub Update(Optional thisId As Integer = 0)
        ' This sends thisId, not Me.id, so a bare Update() passes 0 whichever row the object was
        ' built for. None of the setters call DataDcmUpdate themselves.
        Me.dcm.DataDcmUpdate(Me.tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' cou_id is a column reached through the manager. Setting it leaves Me.id unchanged, so later
    ''' calls still address the row the object was built with.
    ''' </summary>
    Public Property cou_id As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_id", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cou_id", value, id)
        End Set
    End Property

    Public Property cou_tag As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_tag", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "cou_tag", value, id)
        End Set
    End Property

    Public Property cou_tagnational As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_tagnational", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "cou_tagnational", value, id)
        End Set
    End Property

    Public Property cou_net As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_net", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "cou_net", value, id)
        End Set
    End Property

    Public Property cou_post As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_post", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "cou_post", value, id)
        End Set
    End Property

    Public Property cou_currency As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_currency", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cou_currency", value, id)
        End Set
    End Property

    ''' <summary>
    ''' If DataDcmGet yields something other than a Boolean, VB converts it on return: 1 gives True
    ''' and 0 gives False.
    ''' </summary>
    Public Property cou_islicence As Boolean
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_islicence", id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(tableName, "cou_islicence", value, id)
        End Set
    End Property

    Public Property cou_code As Integer
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_code", id)
        End Get
        Set(value As Integer)
            Me.dcm.DataDcmSet(tableName, "cou_code", value, id)
        End Set
    End Property

    Public Property cou_iseurope As Boolean
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_iseurope", id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(tableName, "cou_iseurope", value, id)
        End Set
    End Property

    Public Property cou_isiban As Boolean
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_isiban", id)
        End Get
        Set(value As Boolean)
            Me.dcm.DataDcmSet(tableName, "cou_isiban", value, id)
        End Set
    End Property

    Public Property cou_vatformat As String
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_vatformat", id)
        End Get
        Set(value As String)
            Me.dcm.DataDcmSet(tableName, "cou_vatformat", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The four cou_vatpct properties differ only in their column literal. The string, not the
    ''' property name, selects the column, so renaming a property without its literal keeps the old
    ''' column.
    ''' </summary>
    Public Property cou_vatpct0 As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_vatpct0", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "cou_vatpct0", value, id)
        End Set
    End Property

    Public Property cou_vatpct1 As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_vatpct1", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "cou_vatpct1", value, id)
        End Set
    End Property

    Public Property cou_vatpct2 As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_vatpct2", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "cou_vatpct2", value, id)
        End Set
    End Property

    Public Property cou_vatpct3 As Decimal
        Get
            Return Me.dcm.DataDcmGet(tableName, "cou_vatpct3", id)
        End Get
        Set(value As Decimal)
            Me.dcm.DataDcmSet(tableName, "cou_vatpct3", value, id)
        End Set
    End Property

End Class
