' Exposes one row of the tbildam table as typed properties, each read and written through a
' DataControlManager keyed by the table name, the column name and the stored id. The constructor
' either builds its own manager and loads a row, or adopts one passed in without loading.
Imports BrileRio
Public Class Dcm_tbildam
    Public dcm As DataControlManager
    Public tableName As String = "tbildam"
    Public id As Integer
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        If dcm Is Nothing Then
            Me.dcm = New DataControlManager(tableName)
            ' An id of 0 is turned into 1 before the read, so New(Nothing) loads row 1 and later
            ' property calls use 1.
            If id = 0 Then Me.id = 1 Else Me.id = id
            Me.dcm.DataDcmRead(Me.id)
        Else
            Me.dcm = dcm
            ' A supplied manager is adopted without a read, and id is kept as given, including 0.
            Me.id = id
        End If

    End Sub
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    '<Exclude>
    Public Property bildam_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bildam_id", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "bildam_id", value, id)
        End Set
    End Property
    '<Exclude>
    Public Property bildam_tag As String
        Get
            Return dcm.DataDcmGet(tableName, "bildam_tag", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "bildam_tag", value, id)
        End Set
    End Property

End Class
