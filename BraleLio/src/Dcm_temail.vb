''' <summary>
''' Exposes six temail columns for one row key as properties that pass through to a
''' DataControlManager. New either shares a caller's manager or creates and reads its own, using key
''' 1 when given 0. Update sends the key it receives, not the id field.
''' </summary>
Public Class Dcm_temail
Public dcm As DataControlManager
Public tableName As String = "temail"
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
''' Called with no argument, this sends key 0 and an empty third argument.
''' </summary>
Public Sub Update(Optional ByVal thisId As Integer = 0)
    dcm.DataDcmUpdate(tableName, thisId, "")
End Sub
Public Property em_id As Integer
    Get
        Return dcm.DataDcmGet(tableName, "em_id", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "em_id", (value), (Id))
    End Set
End Property
Public Property em_dossier As Integer
    Get
        Return dcm.DataDcmGet(tableName, "em_dossier", (id))
    End Get
    Set(value As Integer)
        dcm.DataDcmSet(tableName, "em_dossier", (value), (Id))
    End Set
End Property
Public Property em_file As String
    Get
        Return dcm.DataDcmGet(tableName, "em_file", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "em_file", (value), (Id))
    End Set
End Property
''' <summary>
''' Declared without As, so em_createdate is Object. The get returns DataDcmGet's result
''' unconverted, and the set accepts any value with no type check in this class.
''' </summary>
Public Property em_createdate
    Get
        Return dcm.DataDcmGet(tableName, "em_createdate", (id))
    End Get
    Set(value)
        dcm.DataDcmSet(tableName, "em_createdate", (value), (Id))
    End Set
End Property
Public Property em_createwho As String
    Get
        Return dcm.DataDcmGet(tableName, "em_createwho", (id))
    End Get
    Set(value As String)
        dcm.DataDcmSet(tableName, "em_createwho", (value), (Id))
    End Set
End Property
''' <summary>
''' em_senton is also Object, so any value, Nothing included, passes straight through to DataDcmSet.
''' </summary>
Public Property em_senton
    Get
        Return dcm.DataDcmGet(tableName, "em_senton", (id))
    End Get
    Set(value)
        dcm.DataDcmSet(tableName, "em_senton", (value), (Id))
    End Set
End Property
End Class
