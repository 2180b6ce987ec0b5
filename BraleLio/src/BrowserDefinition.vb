''' <summary>
''' Dictionary of browser definitions keyed by string. Dispose only sets disposedValue and releases
''' nothing.
''' </summary>
Public Class BrowsersDefinitionCollection
    Inherits Dictionary(Of String, BrowserDefinition)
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
''' Lookup definition held in public fields. The fields sit inside the IDisposable region, but
''' regions only fold source in the editor and change nothing at run time.
''' </summary>
Public Class BrowserDefinition : Implements IDisposable

#Region "IDisposable Support"
    Public browserName As String = ""
    Public fillAll As Boolean = False
    Public tableName As String = ""
    Public primaryKey As String = ""
    Public columnName As String = ""
    Public displayFieldname As String = ""
    Public displayFieldnameIsDuplicate As Boolean = False
    Public fieldnamesToHide As String = ""
    Public fieldnamesInReadOnly As String = ""
    Public idQuery As String = ""
    Public likeQuery As String = ""
    Public likeQueryOriginal As String = ""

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
