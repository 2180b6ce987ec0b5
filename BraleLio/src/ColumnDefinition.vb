Imports BrileRio

''' <summary>
''' Dictionary of column definitions keyed by string. Dispose releases nothing: it only sets
''' disposedValue, so the entries stay in place after disposal.
''' </summary>
Public Class ColumnsDefinitionCollection
    Inherits Dictionary(Of String, ColumnDefinition)
    Implements IDisposable

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

''' <summary>
''' Metadata holder with public fields. String fields default to "" rather than Nothing, so callers
''' can compare them with "" without a null check.
''' </summary>
Public Class ColumnDefinition
    Implements ICloneable, IDisposable

#Region "ICloneable Support"

    ''' <summary>
    ''' MemberwiseClone copies every field. All fields are value types or immutable strings, so
    ''' changing the clone never alters the original.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return Me.MemberwiseClone
    End Function

#End Region

    Public id As Integer = 0
    Public tablename As String = ""
    Public tag As String = ""
    Public datatype As String = ""
    Public maxlength As Integer = 0
    Public isnullable As Boolean = False
    Public defaultvalue As String = ""
    Public textdefaultvalue As String = ""
    Public minimum As String = ""
    Public maximum As String = ""
    Public isorder As Boolean = False
    Public order As Integer = -1
    Public required As Boolean = False
    Public format As String = ""
    Public mask As String = ""
    Public expression As String = ""
    Public isidentity As Boolean = False
    Public isprimary As Boolean = False
    Public isunique As Boolean = False
    Public ignoreduplicate As Boolean = False
    Public isuniqueconstraint As Boolean = False
    Public reftablename As String = ""
    Public refcolumnname As String = ""
    Public browser As String = ""
    ''' <summary>
    ''' DataControlManager compares control with 6, 7 and 15 to pick a value conversion. The default
    ''' of -1 matches none of them, so such values pass through unchanged.
    ''' </summary>
    Public control As Integer = -1
    Public culture As String = ""
    Public text As String = ""
    Public tooltip As String = ""
    Public controlvalue1 As String = ""
    Public controlvalue2 As String = ""
    Public controlvalue3 As String = ""

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
