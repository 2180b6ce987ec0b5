' Wraps one row of the tdiarytype table behind typed properties. Each get or set forwards to the
' DataControlManager with the table name, the column name and the current id, so no value is held
' in this class. The constructor either builds its own manager and reads one id, or reuses a
' manager passed in; Update passes thisId and an empty string on to DataDcmUpdate.
Imports BrileRio

Public Class Dcm_tdiarytype

    Public dcm As DataControlManager
    Public tableName As String = "tdiarytype"
    Public id As Integer

    Public Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)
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
    ''' Update uses thisId rather than the id field, so with the default 0 it is 0 that gets passed.
    ''' </summary>
    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property dt_id As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dt_id", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dt_id", value, id)
        End Set
    End Property

    Public Property dt_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "dt_tag", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "dt_tag", value, id)
        End Set
    End Property

    Public Property dt_code As Int32
        Get
            Return dcm.DataDcmGet(tableName, "dt_code", id)
        End Get
        Set(value As Int32)
            dcm.DataDcmSet(tableName, "dt_code", value, id)
        End Set
    End Property


End Class
