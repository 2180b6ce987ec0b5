Imports System.IO

Namespace Global.CiceroWebIO

    ''' <summary>
    ''' One file found by FastDirectoryEnumerator: its file name and its full path.
    ''' </summary>
    Public Class FileData

        Public ReadOnly Name As String
        Public ReadOnly Path As String

        Public Sub New(ByVal filePath As String)
            Path = filePath
            Name = System.IO.Path.GetFileName(filePath)
        End Sub

    End Class

    ''' <summary>
    ''' Lists the files directly inside a folder, lazily, one FileData each; sub folders are not entered.
    ''' </summary>
    Public NotInheritable Class FastDirectoryEnumerator

        Public Shared Function EnumerateFiles(ByVal path As String) As IEnumerable(Of FileData)
            Return Directory.EnumerateFiles(path).Select(Function(f) New FileData(f))
        End Function

    End Class

End Namespace
