''' <summary>
''' Wraps one row of the trecentdossier table with the same constructor, Update and property
''' forwarding as the other table wrappers. Each column property calls DataDcmGet or DataDcmSet on
''' the manager with its column name and the id field.
''' </summary>
Public Class Dcm_trecentdossier

    Public dcm As DataControlManager
    Public tableName As String = "trecentdossier"

    Public id As Integer


    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)

        If dcm Is Nothing Then

            Me.dcm = New DataControlManager(tableName)
            ' 0 becomes 1 only on this path, while a supplied manager keeps id 0.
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
    Public Sub Update(Optional thisId As Integer = 0)

        ' Sends thisId, not id, so Update() on its own passes 0.
        dcm.DataDcmUpdate(tableName, thisId, "")

    End Sub


    Public Property rd_id As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rd_id", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "rd_id", value, id)
        End Set
    End Property


    Public Property rd_user As String
        Get
            Return dcm.DataDcmGet(tableName, "rd_user", id)
        End Get
        Set(ByVal value As String)
            dcm.DataDcmSet(tableName, "rd_user", value, id)
        End Set
    End Property


    Public Property rd_dossier As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rd_dossier", id)
        End Get
        Set(ByVal value As Integer)
            dcm.DataDcmSet(tableName, "rd_dossier", value, id)
        End Set
    End Property


End Class
