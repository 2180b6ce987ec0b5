' Handles document locks through the selriRia web service and saves Outlook items to temporary MSG
' files. SetLock and RemoveLock each build a fresh service client from stored settings: base URL,
' a language id mapped from the Language setting, the decrypted WebServiceKey, and the username
' and password. SaveMSG uses the shared PathTmpGet folder and docProps to write an item to a
' reusable numbered file and returns a uniquely named copy. IsDriveReady reports whether a host
' answers a ping.
Option Compare Text

Imports System
Imports System.Text
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Threading
Imports AddinExpress.MSO
Imports Infragistics.Win.UltraWinGrid
Imports System.Data
Imports System.Data.SqlClient
Imports ElbeTro.selriRia
Imports AddinExpress.OL
Imports System.Management
Imports System.Runtime.InteropServices.Marshal
Imports System.Net.NetworkInformation

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Private Vars"
#End Region
#Region "Public Methods"

    ''' <summary>
    ''' Add lock for booked doc
    ''' </summary>
    ''' <param name="docPath"></param>
    ''' <remarks></remarks>
    Public Sub SetLock(ByVal docPath As String)
        Try
            CheckLogin()
            Dim dsResult As System.Data.DataSet = New System.Data.DataSet
            Dim clsSelriRia As ElbeTro.selriRia.selriRia = New ElbeTro.selriRia.selriRia
            ' The endpoint is the configured base URL plus a fixed service path, read from
            ' settings again on every call.
            clsSelriRia.Url = st.GetRegSetting("CICEROWebUrl", "") + "/webservices/selriRia.asmx"
            Dim langIds As Integer = 0
            ' Maps the Language setting to the service's language id: 0 gives 1, 1 gives 2, 2
            ' gives 5, and anything else gives 1. Val("") and Val("abc") are 0, so an empty or
            ' non-numeric setting also yields 1, and "3" falls to the Else branch.
            If Val(st.GetRegSetting("Language", "")) = 0 Then
                langIds = 1
            ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                langIds = 2
            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                langIds = 5
            Else
                langIds = 1
            End If
            ' Every "BOOKED|" marker is removed from the path before it is sent. Any failure,
            ' including in CheckLogin, is shown to the user.
            clsSelriRia.setLock(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), langIds, Replace(docPath, "BOOKED|", ""))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Remove document lock
    ''' </summary>
    ''' <param name="docPath"></param>
    ''' <remarks></remarks>
    Public Sub RemoveLock(ByVal docPath As String)
        ' Unlike SetLock, this does not call CheckLogin first; the stored credentials are passed
        ' as they are.
        Try

            Dim dsResult As System.Data.DataSet = New System.Data.DataSet
            Dim clsSelriRia As ElbeTro.selriRia.selriRia = New ElbeTro.selriRia.selriRia
            clsSelriRia.Url = st.GetRegSetting("CICEROWebUrl", "") + "/webservices/selriRia.asmx"
            Dim langIds As Integer = 0
            ' Uses the same language mapping as SetLock, so an empty setting yields 1 and 2 yields
            ' 5.
            If Val(st.GetRegSetting("Language", "")) = 0 Then
                langIds = 1
            ElseIf Val(st.GetRegSetting("Language", "")) = 1 Then
                langIds = 2
            ElseIf Val(st.GetRegSetting("Language", "")) = 2 Then
                langIds = 5
            Else
                langIds = 1
            End If
            ' Failures are swallowed here, so the caller cannot tell whether the locks were
            ' removed.
            clsSelriRia.removeLocks(st.DecryptValue(st.GetRegSetting("WebServiceKey", ""), False), st.GetRegSetting("Username", ""), st.GetRegSetting("Password", ""), langIds, Replace(docPath, "BOOKED|", ""))

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks whether the server answers a ping
    ''' </summary>
    ''' <param name="serverName"></param>
    ''' <remarks></remarks>
    Private Function IsDriveReady(ByVal serverName As String) As Boolean
        Try
            ' Ping.Send takes its timeout in milliseconds; 5000 ms matches its default timeout.
            Dim timeout As Integer = 5000
            ' Sends one echo with a 32-byte ASCII payload and DontFragment set. The result is True
            ' only for an IPStatus.Success reply, and any exception, such as an unresolvable name,
            ' gives False.
            Dim pingSender As Ping = New Ping
            Dim options As PingOptions = New PingOptions
            options.DontFragment = True
            Dim host As String = serverName
            Dim data As String = "aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa"
            Dim buffer As Byte() = System.Text.Encoding.ASCII.GetBytes(data)
            Return pingSender.Send(host, timeout, buffer, options).Status = IPStatus.Success
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sauvegarde un message Outlook dans un fichier MSG temporaire et retourne le chemin de sa copie
    ''' </summary>
    ''' <param name="outlookMail">Object Outlook to Save</param>
    ''' <remarks></remarks>
    Public Function SaveMSG(ByVal outlookMail As Object) As String
        Try
            ' The folder is created on demand. The numbered names are formed by plain
            ' concatenation, so PathTmpGet is expected to end with a separator.
            If Not System.IO.Directory.Exists(PathTmpGet) Then
                System.IO.Directory.CreateDirectory(PathTmpGet)
            End If

            Dim index As Integer = 1
            Dim bOk As Boolean = False
            Dim pathFileSave As String = ""
            Dim pathFileCopy As String = ""


            ' Takes the first TMPnnn.MSG name that is either absent or present but not in use; a
            ' stale file is deleted so its name can be reused. Index 7 gives "007", 42 gives "042"
            ' and 123 gives "123". Names in use are skipped, and the loop only ends when a free
            ' one is found.
            While bOk = False
                Dim strNumerotation As String = ""

                If index < 10 Then
                    strNumerotation = "00" & index
                Else
                    If index < 100 Then
                        strNumerotation = "0" & index
                    Else
                        strNumerotation = index
                    End If
                End If


                If Not System.IO.File.Exists(PathTmpGet & "TMP" & strNumerotation & ".MSG") Then
                    pathFileSave = PathTmpGet & "TMP" & strNumerotation & ".MSG"
                    bOk = True
                Else
                    If Not FileInUse(PathTmpGet & "TMP" & strNumerotation & ".MSG") Then
                        System.IO.File.Delete(PathTmpGet & "TMP" & strNumerotation & ".MSG")
                        pathFileSave = PathTmpGet & "TMP" & strNumerotation & ".MSG"
                        bOk = True
                    Else
                        index += 1
                    End If
                End If
            End While

            ' Ticks make the copy name unique per call. The extra backslash duplicates the
            ' trailing separator, and the Replace calls below collapse it when touching the disk.
            pathFileCopy = PathTmpGet & "\copy_" & Now.Ticks & ".MSG"

            If System.IO.File.Exists(Replace(pathFileSave, "\\", "\")) Then System.IO.File.Delete(Replace(pathFileSave, "\\", "\"))
            If System.IO.File.Exists(Replace(pathFileCopy, "\\", "\")) Then System.IO.File.Delete(Replace(pathFileCopy, "\\", "\"))
            Dim strSubOlderBackUp As String = ""
            ' The original subject is kept for restoring later. Items without a Subject leave it
            ' empty.
            Try : strSubOlderBackUp = outlookMail.Subject : Catch ex As Exception : End Try

            ' When the parent id exceeds 1, the subject is tagged temporarily, so the MSG carries
            ' it. For example, id 42 with sublevel 3 turns "Quote" into "Quote[42]{3}".
            If docProps.intParentAgeIdValue > 1 Then
                Try : outlookMail.Subject = outlookMail.Subject & "[" & docProps.intParentAgeIdValue & "]{" & docProps.intSublevelValue & "}" : Catch ex As Exception : End Try
            End If
            Try
                ' The item is saved as Unicode MSG and then copied. Finally restores the subject
                ' even if the save or copy throws.
                outlookMail.SaveAs(Replace(pathFileSave, "\\", "\"), Microsoft.Office.Interop.Outlook.OlSaveAsType.olMSGUnicode)

                System.IO.File.Copy(Replace(pathFileSave, "\\", "\"), Replace(pathFileCopy, "\\", "\"))
            Finally
                Try : outlookMail.Subject = strSubOlderBackUp : Catch ex As Exception : End Try
            End Try

            ' Persists the item after the subject has been restored.
            outlookMail.Save()

            Return pathFileCopy

        Catch ex As Exception
            ' Any failure returns an empty string, so callers must treat "" as no file.
            Return ""

        End Try
    End Function

#End Region
End Class
