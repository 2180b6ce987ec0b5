''' <summary>
''' Wraps one row of the tbildosimport table held by a DataControlManager and exposes its columns as
''' typed properties that read and write through that manager, using the column name and the row key
''' in id.
''' </summary>
Public Class Dcm_tbildosimport
    Public dcm As DataControlManager
    Public tableName As String = "tbildosimport"
    Public id As Integer

    Sub New(ByVal dcm As DataControlManager, Optional ByVal id As Integer = 0)

        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' With no manager given, an id of 0 means row 1, so New(Nothing) reads row 1 and
            ' New(Nothing, 7) reads row 7.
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


    Public Sub Update(Optional ByVal thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    Public Property bildosimp_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildosimp_id", id)
        End Get
        Set(ByVal Value As Integer)
            dcm.DataDcmSet(tableName, "bildosimp_id", Value, id)
        End Set
    End Property
    Public Property bildosimp_tag() As String
        Get
            Return dcm.DataDcmGet(tableName, "bildosimp_tag", id)
        End Get
        Set(ByVal Value As String)
            dcm.DataDcmSet(tableName, "bildosimp_tag", Value, id)
        End Set
    End Property
End Class
