''' <summary>
''' Maps seven tfamat columns of one row key onto typed properties, each calling a
''' DataControlManager with the table name and the id field. New either shares the caller's manager
''' without reading, or creates one for this table and reads key id (1 when id is 0) before any
''' property is used. Update passes its own key argument.
''' </summary>
Public Class Dcm_tfamat
Public dcm As DataControlManager
Public tableName As String = "tfamat"
Public id As Integer
Public Sub New(dcm As DataControlManager, Optional ByVal id As Integer = 0)
    If (dcm Is Nothing) Then
        Me.dcm = New DataControlManager(tableName)
        If (id = 0) Then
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
''' The default key 0 is sent unless the caller passes id or another key.
''' </summary>
Public Sub Update(Optional ByVal thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
End Sub
Public Property fam_id As Integer
    Get
        Return dcm.DataDcmGet(tableName, "fam_id", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "fam_id", (value), (Id))
    End Set
End Property
Public Property fam_tag As String
    Get
        Return dcm.DataDcmGet(tableName, "fam_tag", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "fam_tag", (value), (Id))
    End Set
End Property
Public Property fam_tip As String
    Get
        Return dcm.DataDcmGet(tableName, "fam_tip", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "fam_tip", (value), (Id))
    End Set
End Property
Public Property fam_file As String
    Get
        Return dcm.DataDcmGet(tableName, "fam_file", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "fam_file", (value), (Id))
    End Set
End Property
Public Property fam_siztip As Integer
    Get
        Return dcm.DataDcmGet(tableName, "fam_siztip", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "fam_siztip", (value), (Id))
    End Set
End Property
''' <summary>
''' fam_miccat and fam_micboy are Boolean. If DataDcmGet returns a number, Visual Basic converts 0
''' to False and any other value to True on Return.
''' </summary>
Public Property fam_miccat As Boolean
    Get
        Return dcm.DataDcmGet(tableName, "fam_miccat", (id))
    End Get
    Set(value As Boolean)
        dcm.DataDcmSet(tableName, "fam_miccat", (value), (Id))
    End Set
End Property
Public Property fam_micboy As Boolean
    Get
        Return dcm.DataDcmGet(tableName, "fam_micboy", (id))
    End Get
    Set(value As Boolean)
        dcm.DataDcmSet(tableName, "fam_micboy", (value), (Id))
    End Set
End Property
End Class
