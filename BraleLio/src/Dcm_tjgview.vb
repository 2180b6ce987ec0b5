' Surfaces one tjgview row as typed properties. Every getter and setter calls
' DataControlManager.DataDcmGet or DataDcmSet with tableName, a literal column name and the id
' field, so reads come from the manager and writes go straight to it rather than to this object.
' The constructor decides both the manager and the row, and it calls DataDcmRead only when it
' creates the manager itself. Update then asks the manager to write back.
Imports BrileRio
Imports System.Data.SqlClient

Public Class Dcm_tjgview
    Public dcm As DataControlManager
    ''' <summary>
    ''' Read on every property access, so changing it after construction sends all getters and
    ''' setters to another table, while the constructor and Update use the literal "tjgview"
    ''' instead.
    ''' </summary>
    Public tableName As String = "tjgview"
    ''' <summary>
    ''' Row key shared by all properties; only the constructor assigns it, and no setter here
    ''' changes it.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' With dcm Nothing, a manager for tjgview is created, id 0 becomes 1 and that row is read, so
    ''' New(Nothing, 12) reads row 12. With dcm supplied, both arguments are stored as given, so
    ''' New(m) keeps id 0 and performs no read.
    ''' </summary>
    Sub New(dcm As DataControlManager, Optional id As Integer = 0)


        If dcm Is Nothing Then
            ' This literal and the tableName initializer name the same table, so renaming the
            ' table means changing both, plus the literal in Update.
            Me.dcm = New DataControlManager("tjgview")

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
    ''' Passes thisId, which defaults to 0, with an empty third argument, and does not use id, so
    ''' the row sent is whatever the caller passes.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)

        dcm.DataDcmUpdate("tjgview", thisId, "")

    End Sub

    Public Property jv_Id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jv_Id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "jv_Id", value, id)
        End Set
    End Property

    Public Property jv_jg_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jv_jg_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "jv_jg_id", value, id)
        End Set
    End Property

    Public Property jv_partner As String
        Get
            Return dcm.DataDcmGet(tableName, "jv_partner", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "jv_partner", value, id)
        End Set
    End Property

    Public Property jv_year As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jv_year", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "jv_year", value, id)
        End Set
    End Property

    Public Property jv_diary As String
        Get
            Return dcm.DataDcmGet(tableName, "jv_diary", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "jv_diary", value, id)
        End Set
    End Property

    Public Property jv_diarytype As String
        Get
            Return dcm.DataDcmGet(tableName, "jv_diarytype", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "jv_diarytype", value, id)
        End Set
    End Property

    Public Property jv_accounttype As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jv_accounttype", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "jv_accounttype", value, id)
        End Set
    End Property

    Public Property jv_movementtype As String
        Get
            Return dcm.DataDcmGet(tableName, "jv_movementtype", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "jv_movementtype", value, id)
        End Set
    End Property

    Public Property jv_movementorder As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jv_movementorder", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "jv_movementorder", value, id)
        End Set
    End Property

    Public Property jv_journalnumber As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jv_journalnumber", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "jv_journalnumber", value, id)
        End Set
    End Property

    Public Property jv_documentnumber As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jv_documentnumber", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "jv_documentnumber", value, id)
        End Set
    End Property

    ''' <summary>
    ''' jv_documentdate, jv_expirationdate and jv_bookdate carry no declared type, so they are
    ''' Object and return or accept whatever value is given, not only dates.
    ''' </summary>
    Public Property jv_documentdate
        Get
            Return dcm.DataDcmGet(tableName, "jv_documentdate", id)
        End Get
        Set(value)
            dcm.DataDcmSet(tableName, "jv_documentdate", value, id)
        End Set
    End Property

    Public Property jv_expirationdate
        Get
            Return dcm.DataDcmGet(tableName, "jv_expirationdate", id)
        End Get
        Set(value)
            dcm.DataDcmSet(tableName, "jv_expirationdate", value, id)
        End Set
    End Property

    Public Property jv_accountnumber As String
        Get
            Return dcm.DataDcmGet(tableName, "jv_accountnumber", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "jv_accountnumber", value, id)
        End Set
    End Property

    Public Property jv_accountname As String
        Get
            Return dcm.DataDcmGet(tableName, "jv_accountname", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "jv_accountname", value, id)
        End Set
    End Property

    Public Property jv_description As String
        Get
            Return dcm.DataDcmGet(tableName, "jv_description", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "jv_description", value, id)
        End Set
    End Property

    Public Property jv_office As String
        Get
            Return dcm.DataDcmGet(tableName, "jv_office", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "jv_office", value, id)
        End Set
    End Property

    Public Property jv_dossier As String
        Get
            Return dcm.DataDcmGet(tableName, "jv_dossier", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "jv_dossier", value, id)
        End Set
    End Property

    Public Property jv_family As String
        Get
            Return dcm.DataDcmGet(tableName, "jv_family", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "jv_family", value, id)
        End Set
    End Property

    Public Property jv_assistant As String
        Get
            Return dcm.DataDcmGet(tableName, "jv_assistant", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "jv_assistant", value, id)
        End Set
    End Property

    Public Property jv_currency As String
        Get
            Return dcm.DataDcmGet(tableName, "jv_currency", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "jv_currency", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Each of jv_debit, jv_credit and jv_balance writes only its own column. Nothing here derives
    ''' jv_balance from the other two, so setting jv_debit to 100 leaves jv_balance as it was until
    ''' it is set separately.
    ''' </summary>
    Public Property jv_debit As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jv_debit", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "jv_debit", value, id)
        End Set
    End Property

    Public Property jv_credit As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jv_credit", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "jv_credit", value, id)
        End Set
    End Property

    Public Property jv_balance As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "jv_balance", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "jv_balance", value, id)
        End Set
    End Property

    Public Property jv_bookdate
        Get
            Return dcm.DataDcmGet(tableName, "jv_bookdate", id)
        End Get
        Set(value)
            dcm.DataDcmSet(tableName, "jv_bookdate", value, id)
        End Set
    End Property

    Public Property jv_period As Integer
        Get
            Return dcm.DataDcmGet(tableName, "jv_period", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "jv_period", value, id)
        End Set
    End Property

End Class
