' Exposes one tbilway row as typed properties backed by a DataControlManager, using the same
' constructor, Update and accessor scheme as the other Dcm_ classes here. The columns fall into a
' tag and tip pair of strings, a group prefixed ren and a larger group prefixed dam, holding
' Integer and Decimal settings. No property validates or computes anything; each reads or writes
' exactly one column of the row chosen by the stored id.
Imports System
Public Class Dcm_tbilway
    Public dcm As DataControlManager
    Public tableName As String = "tbilway"
    Public id As Integer

    ''' <summary>
    ''' If dcm is Nothing, creates its own manager for "tbilway" and loads record id, treating 0 as
    ''' 1. Otherwise it reuses the caller's manager without reading and keeps id unchanged.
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
    ''' Forwards the thisId argument, not the id field, plus an empty string; with the default, the
    ''' manager receives 0.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' Reads the bilway_id column through the manager. The id field that keys the lookup is
    ''' separate, and setting this property does not change it.
    ''' </summary>
    Public Property bilway_id() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_id", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_id", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' String columns: the value from DataDcmGet is converted to String on Return, and the setter
    ''' passes the string through unchanged.
    ''' </summary>
    Public Property bilway_tag() As String
        Get
            Return dcm.DataDcmGet(tableName, "bilway_tag", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_tag", Value, id)
        End Set
    End Property
    Public Property bilway_tip() As String
        Get
            Return dcm.DataDcmGet(tableName, "bilway_tip", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_tip", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' The ren group starts here. Its Integer properties convert the manager's value to Integer on
    ''' Return, and each setter writes only its own column.
    ''' </summary>
    Public Property bilway_renridtab() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_renridtab", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_renridtab", Value, id)
        End Set
    End Property
    Public Property bilway_rentypfal() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_rentypfal", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_rentypfal", Value, id)
        End Set
    End Property
    Public Property bilway_renqanfal() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_renqanfal", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_renqanfal", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' bilway_renpctfix and bilway_renvalmin are Decimal, so fractions survive a round trip. An
    ''' Integer property around them rounds to even on Return instead: a held 2.5 reads as 2, and
    ''' 3.5 as 4.
    ''' </summary>
    Public Property bilway_renpctfix() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bilway_renpctfix", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_renpctfix", Value, id)
        End Set
    End Property
    Public Property bilway_renvalmin() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bilway_renvalmin", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_renvalmin", Value, id)
        End Set
    End Property
    Public Property bilway_renbolkap() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_renbolkap", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_renbolkap", Value, id)
        End Set
    End Property
    Public Property bilway_renqankap() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_renqankap", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_renqankap", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' The dam group starts here with the same table, type and fixed-percentage pattern as the ren
    ''' group, plus extra columns of its own.
    ''' </summary>
    Public Property bilway_damridtab() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_damridtab", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_damridtab", Value, id)
        End Set
    End Property
    Public Property bilway_damtypmin() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_damtypmin", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_damtypmin", Value, id)
        End Set
    End Property
    Public Property bilway_damtypfal() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_damtypfal", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_damtypfal", Value, id)
        End Set
    End Property
    Public Property bilway_damqanfal() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_damqanfal", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_damqanfal", Value, id)
        End Set
    End Property
    Public Property bilway_dampctfix() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bilway_dampctfix", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_dampctfix", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' bilway_damvalmin, bilway_damvalmax and bilway_damvaladm are independent Decimal columns, and
    ''' no code here compares one with another.
    ''' </summary>
    Public Property bilway_damvalmin() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bilway_damvalmin", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_damvalmin", Value, id)
        End Set
    End Property
    Public Property bilway_damvalmax() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bilway_damvalmax", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_damvalmax", Value, id)
        End Set
    End Property
    Public Property bilway_damvaladm() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bilway_damvaladm", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_damvaladm", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' bilway_renpropay and bilway_renvalminm come after the dam columns but carry the ren prefix.
    ''' bilway_renvalminm is Integer, unlike the Decimal bilway_renvalmin, so a held 12.5 reads back
    ''' as 12.
    ''' </summary>
    Public Property bilway_renpropay() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_renpropay", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_renpropay", Value, id)
        End Set
    End Property
    Public Property bilway_renvalminm() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_renvalminm", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_renvalminm", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' bilway_damvatpct is the only Decimal among the last five properties; the four after it are
    ''' Integer.
    ''' </summary>
    Public Property bilway_damvatpct() As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "bilway_damvatpct", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_damvatpct", Value, id)
        End Set
    End Property
    Public Property bilway_damonren() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_damonren", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_damonren", Value, id)
        End Set
    End Property
    Public Property bilway_damonrenmin() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_damonrenmin", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_damonrenmin", Value, id)
        End Set
    End Property
    Public Property bilway_damservice() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_damservice", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_damservice", Value, id)
        End Set
    End Property
    ''' <summary>
    ''' Like every setter here, this one only calls DataDcmSet. Persisting is left to Update, which
    ''' the class never calls itself.
    ''' </summary>
    Public Property bilway_damtypsor() As Integer
        Get
            Return dcm.DataDcmGet(tableName, "bilway_damtypsor", id)
        End Get
        Set
            dcm.DataDcmSet(tableName, "bilway_damtypsor", Value, id)
        End Set
    End Property
End Class
