' Handles the add-in's temporary TMPnnn files and builds a synopsis document from the active Word
' document. DoSynopsis picks a TMPnnn.DOCX slot in the temp folder, using FileInUse to skip slots
' held open elsewhere. It saves and copies the active document there, passes the copy to the
' merger, and opens the result. If the merger returns "ERROR" it sets retrySynopsis instead.
' CleanUpFiles deletes numbered files of one extension, then empties and removes the temp folder
' through DeleteDirContents. With Option Compare Text, string comparisons such as the "ERROR"
' check ignore case.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Windows.Forms
Imports Microsoft.Office.Interop

Imports AddinExpress.OL
Imports AddinExpress.MSO
Imports Infragistics.Win.UltraWinGrid
Imports TalvoLin
Imports Aspose.Words

Partial Public Class AddinModule
    Inherits ADXAddinModule

    ''' <summary>
    ''' Tries to open the file with an exclusive read/write lock; if that fails, another holder has
    ''' it, so the result is True. A missing file gives False, and any other error counts as in use.
    ''' </summary>
    Public Function FileInUse(ByVal sFile As String) As Boolean
        Try
            If File.Exists(sFile) Then
                Try
                    Dim fr As Short = FreeFile()
                    FileOpen(fr, sFile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                    FileClose(fr)
                Catch
                    Return True
                End Try
            End If
            Return False
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' True while at least minCount processes run under the given name (no path, no ".exe").
    ''' </summary>
    Public Function IsProcessRunning(ByVal processName As String, ByVal minCount As Integer) As Boolean
        Return Process.GetProcessesByName(processName).Length >= minCount
    End Function

    ''' <summary>
    ''' Strips line feed, vertical tab, form feed and carriage return, so "a" &amp; vbCrLf &amp; "b"
    ''' becomes "ab"; on error the input comes back unchanged.
    ''' </summary>
    Public Function ClearValue(ByVal strValue As String)
        Try
            ClearValue = Replace(Replace(Replace(Replace(strValue, vbLf, ""), vbVerticalTab, ""), vbFormFeed, ""), vbCr, "")
        Catch ex As Exception
            ClearValue = strValue
        End Try
    End Function

    ''' <summary>
    ''' The numbered pass runs only while no GarretecVB6Starter process exists, but the folder wipe
    ''' after it runs in every case.
    ''' </summary>
    Private Sub CleanUpFiles(ByVal extension As String)
        Try
            If IsProcessRunning("GarretecVB6Starter", 1) = False Then
                Dim fileExists As Boolean = True
                Dim i As Integer = 1
                ' Because of Or, numbers 1 to 99 are always checked even past gaps; beyond 99 the
                ' loop goes on only while each next file exists.
                While fileExists Or i < 100
                    Dim numText As String = ""
                    ' Pads to three digits: 7 gives "007", 42 gives "042", and 100 or more is used
                    ' as is.
                    If i < 10 Then
                        numText = "00" & i
                    ElseIf i < 100 Then
                        numText = "0" & i
                    Else
                        numText = i
                    End If
                    If File.Exists(PathTmpGet & "TMP" & numText & "." & extension) Then
                        Try
                            File.Delete(PathTmpGet & "TMP" & numText & "." & extension)
                        Catch ex As Exception
                        End Try
                    Else
                        fileExists = False
                    End If

                    i = i + 1
                End While
            End If

        Catch ex As Exception

        End Try

        Try

            DeleteDirContents(New IO.DirectoryInfo(PathTmpGet))
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Each delete is tried on its own so one locked file does not stop the rest. A folder that
    ''' still holds such a file fails its own Delete and stays.
    ''' </summary>
    Public Sub DeleteDirContents(ByVal dir As System.IO.DirectoryInfo)
        Try

            For Each file As System.IO.FileInfo In dir.GetFiles
                Try
                    file.Delete()
                Catch ex As Exception

                End Try

            Next

            For Each subDir As System.IO.DirectoryInfo In dir.GetDirectories
                DeleteDirContents(subDir)
            Next
            Try
                dir.Delete()
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DoSynopsis(doDistribute As Boolean)
        Try
            ' The license file name has no folder, so it is looked up relative to the process.
            Dim lic As Aspose.Words.License = New Aspose.Words.License()
            lic.SetLicense("Aspose.Words.lic")

            docProps.usedShiftF9Value = True

            Dim Path As String = ""
            Dim counter As Integer = 1
            Dim Done As Boolean = False
            ' Takes the first number whose file is missing or not locked; a locked TMPnnn.DOCX is
            ' skipped and the next number tried.
            While Done = False
                Dim numText As String = ""
                If counter < 10 Then
                    numText = "00" & counter
                ElseIf counter < 100 Then
                    numText = "0" & counter
                Else
                    numText = counter
                End If
                If File.Exists(PathTmpGet & "TMP" & numText & ".DOCX") = False Then
                    Path = PathTmpGet & "TMP" & numText & ".DOCX"
                    Done = True
                Else
                    If FileInUse(PathTmpGet & "TMP" & numText & ".DOCX") Then
                        counter = counter + 1
                    Else
                        File.Delete(PathTmpGet & "TMP" & numText & ".DOCX")
                        Path = PathTmpGet & "TMP" & numText & ".DOCX"
                        Done = True
                    End If
                End If

            End While

            Dim stPath As String = WordApp.ActiveDocument.Path & "\" & WordApp.ActiveDocument.Name
            docProps.tempPathValue = WordApp.ActiveDocument.Name
            ' Saving first makes the copy hold the document's current edits.
            WordApp.ActiveDocument.Save()
            File.Copy(stPath, Path)
            Dim merger As New TalvoLin.docMerger
            docProps.strSynopsisValue = merger.ReplaceSynopsis(Path, docProps.strDosIdValue, docProps.savePathValue, docProps.intTypeIdValue, docProps.strEmailValue, doDistribute, docProps.intUseDescValue, docProps.strUseDocValue, docProps.intParentAgeIdValue, docProps.intSublevelValue)

            ' This comparison ignores case, so any casing of ERROR leads to the retry branch.
            If docProps.strSynopsisValue <> "ERROR" Then
                docProps.boolKeepSessionValue = True

                Dim objdoc As Word.Document

                With WordApp.Documents
                    ' Opens the merged copy, not the original, in Word.
                    objdoc = .Open(Path)
                End With

            Else
                retrySynopsis = True
            End If
            merger = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' On any error the original string is returned unchanged.
    ''' </summary>
    Public Function SReplace(ByVal strReplace As String, ByVal oldValue As String, ByVal newValue As String, Optional ByVal isCaseSensative As Boolean = False) As String
        Try
            ' Text comparison makes matching ignore case unless case sensitivity is requested.
            SReplace = Replace(strReplace, oldValue, newValue, , , If(isCaseSensative, CompareMethod.Binary, CompareMethod.Text))
        Catch ex As Exception
            SReplace = strReplace
        End Try
    End Function
End Class
