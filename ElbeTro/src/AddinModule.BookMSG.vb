Option Compare Text

Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Web

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Books the inline item, or every selected item in the active explorer, in one batch. Each
    ''' valid item is exported and uploaded, and the filing page is shown once for all uploads.
    ''' Afterwards the items are tagged and categorised, or the uploads are removed. Unlike
    ''' BookInspectorMSG, it sends no sender details or timer value and never deletes an item.
    ''' </summary>
    Public Sub BookMSG(ByVal doUpdateSubmissionDT As Boolean, Optional ByVal inlineItem As Object = Nothing, Optional ByVal isStoreMe As Boolean = False)
        Try
            If st.GetRegSetting("TimerEnabled", "") = True Then
                Me.clTimer.Finish()
            End If
            Dim refStr As String = "", cnt As Integer = 0
            Dim emls As Collections.Generic.List(Of Object) = New List(Of Object)
            ' An inline item is exported alone. An invalid one, or one whose export throws, leaves
            ' the reference list empty, so the method quietly exits below.
            If Not inlineItem Is Nothing Then
                Try
                    If IsValidItem(inlineItem) Then
                        emls.Add(inlineItem)
                        refStr &= SaveMSG(inlineItem) + "|"
                    End If
                Catch ex As Exception
                End Try
                cnt = cnt + 1
            Else
                ' Outlook selections are indexed from 1, hence cnt + 1. Each item is checked and
                ' exported in its own Try, so one failing item does not stop the others.
                While cnt < Me.OutlookApp.ActiveExplorer.Selection.Count
                    Try
                        Dim item As Object = Me.OutlookApp.ActiveExplorer.Selection.Item(cnt + 1)
                        If IsValidItem(item) Then
                            refStr &= SaveMSG(Me.OutlookApp.ActiveExplorer.Selection.Item(cnt + 1)) + "|"
                            emls.Add(item)
                        End If
                    Catch ex As Exception
                    End Try
                    cnt = cnt + 1
                End While
            End If
            Me.docProps.intParentAgeIdValue = 0
            Me.docProps.intSublevelValue = 0
            ' Every export adds its path plus "|"; two items give "a|b|", trimmed to "a|b". With
            ' nothing exported, the method ends without contacting the server.
            If Len(refStr) > 0 Then
                refStr = refStr.Substring(0, Len(refStr) - 1)
            Else
                Exit Sub
            End If

            Me.CheckLogin()
            Dim ws As New selriRia.selriRia
            ws.Url = st.GetRegSetting("CICEROWebUrl") & "/webservices/selriRia.asmx"

            Dim le As Integer = 0
            ' Same mapping as in BookInspectorMSG: 0 gives 1, 1 gives 2, 2 gives 5, and anything
            ' else gives 1.
            If Val(st.GetRegSetting("Language")) = 0 Then
                le = 1
            ElseIf Val(st.GetRegSetting("Language")) = 1 Then
                le = 2
            ElseIf Val(st.GetRegSetting("Language")) = 2 Then
                le = 5
            Else
                le = 1
            End If
            Dim resStr As String = ""
            Dim batchedCliMailIDs As String = ""

            ' Uploads run in selection order. On the first non-OK reply, the reply is shown and
            ' every file already uploaded in this batch is removed, so a partial batch is not left
            ' on the server.
            For Each e In refStr.Split("|")
                resStr = ws.saveCLIMail(st.DecryptValue(st.GetRegSetting("WebServiceKey")), st.GetRegSetting("Username"), st.GetRegSetting("Password"), le, st.createFileBuffer(e))
                If resStr.Substring(0, 2) = "OK" Then
                    batchedCliMailIDs &= resStr.Substring(3) + "|"
                    System.Threading.Thread.Sleep(100)
                Else
                    MsgBox(resStr)
                    Try
                        For Each uploadedID As String In batchedCliMailIDs.Split("|"c)
                            ' The trailing "|" leaves an empty last element after Split, which is
                            ' skipped rather than sent as an ID.
                            If uploadedID <> "" Then
                                ws.removeCLIMail(st.DecryptValue(st.GetRegSetting("WebServiceKey")), st.GetRegSetting("Username"), st.GetRegSetting("Password"), le, uploadedID)
                                System.Threading.Thread.Sleep(100)
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Exit Sub
                End If
            Next
            If Len(batchedCliMailIDs) > 0 Then
                batchedCliMailIDs = batchedCliMailIDs.Substring(0, Len(batchedCliMailIDs) - 1)
            End If
            Dim mGUID As System.Guid = System.Guid.NewGuid()
            Dim cliMailBrowser As BrowserDMS = New BrowserDMS
            ' keepUnsent is always false here, and isStoreMe only adds type=store to the query.
            If isStoreMe = True Then
                cliMailBrowser.LoadUrl(st.GetRegSetting("CICEROWebUrl") + "/contents/tools/fileCLImail.aspx?type=store&u=" & HttpUtility.UrlEncode(st.GetRegSetting("Username")) & "&p=" & HttpUtility.UrlEncode(st.GetRegSetting("Password")) & "&l=" & CStr(le) & "&fileID=" + batchedCliMailIDs + "&doUpdateSubmissionDT=" + CStr(doUpdateSubmissionDT) & "&mGUID=" & HttpUtility.UrlEncode(mGUID.ToString) & "&keepUnsent=false")
            Else
                cliMailBrowser.LoadUrl(st.GetRegSetting("CICEROWebUrl") + "/contents/tools/fileCLImail.aspx?u=" & HttpUtility.UrlEncode(st.GetRegSetting("Username")) & "&p=" & HttpUtility.UrlEncode(st.GetRegSetting("Password")) & "&l=" & CStr(le) & "&fileID=" + batchedCliMailIDs + "&doUpdateSubmissionDT=" + CStr(doUpdateSubmissionDT) & "&mGUID=" & HttpUtility.UrlEncode(mGUID.ToString) & "&keepUnsent=false")
            End If
            cliMailBrowser.StartPosition = FormStartPosition.CenterScreen
            cliMailBrowser.MaximizeBox = True
            cliMailBrowser.MinimizeBox = False
            ' Same window limits as the single-item path: full screen at most, 1024x768 at least,
            ' opening 200 pixels short of the screen in each direction.
            Dim MaximumSize As New System.Drawing.Size
            MaximumSize.Width = My.Computer.Screen.Bounds.Size.Width
            MaximumSize.Height = My.Computer.Screen.Bounds.Size.Height
            Dim MinimumSize As New System.Drawing.Size
            MinimumSize.Width = 1024
            MinimumSize.Height = 768
            Dim StartSize As New System.Drawing.Size
            StartSize.Width = My.Computer.Screen.Bounds.Size.Width - 200
            StartSize.Height = My.Computer.Screen.Bounds.Size.Height - 200
            cliMailBrowser.MinimumSize = MinimumSize
            cliMailBrowser.MaximumSize = MaximumSize
            cliMailBrowser.Size = StartSize

            cliMailBrowser.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
            cliMailBrowser.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto

            ' The booking check below runs only after the modal page is closed.
            cliMailBrowser.ShowDialog()
            Try
                cliMailBrowser.Dispose()
            Catch ex As Exception
            End Try

            ' RefStr is the same variable as refStr, since Visual Basic names ignore case. Its
            ' export paths are no longer needed, so it now holds the booking reply.
            RefStr = ws.getCLIMailBookedOnMatter(st.DecryptValue(st.GetRegSetting("WebServiceKey")), st.GetRegSetting("Username"), st.GetRegSetting("Password"), le, mGUID)
            If RefStr.Substring(0, 2) = "OK" Then
                Dim ageID As String = RefStr.Substring(3)
                If Not ageID = "" Then
                    ' Every uploaded item gets the "#ID#" subject tag unless its subject already
                    ' has "#", and the booked category is added either way. A failure on one item
                    ' skips only that item.
                    For Each Item In emls
                        Try
                            If InStr(Item.Subject, "#") = 0 Then
                                Item.Subject = Item.Subject & " #" & ageID & "#"
                            End If
                            Dim strCategory As String = "CICERO BOOKED"
                            If Item.Categories Is Nothing Then
                                Item.Categories = strCategory
                            Else
                                ' Contains is a substring test on the whole category string, so
                                ' the category is prepended only when missing. An existing
                                ' category "Red" becomes the booked category followed by ", Red".
                                If Not Item.Categories.Contains(strCategory) Then
                                    Item.Categories = String.Format("{0}, {1}", strCategory, Item.Categories)
                                End If
                            End If
                            Item.Save()
                        Catch ex As Exception
                        End Try
                    Next
                Else
                    ' An empty ID means nothing was booked, so all uploads of the batch are
                    ' removed.
                    Try
                        For Each e In batchedCliMailIDs.Split("|")
                            ws.removeCLIMail(st.DecryptValue(st.GetRegSetting("WebServiceKey")), st.GetRegSetting("Username"), st.GetRegSetting("Password"), le, e)
                            System.Threading.Thread.Sleep(100)
                        Next
                    Catch ex As Exception
                    End Try
                End If
            Else
                ' A non-OK reply also removes all uploads of the batch, leaving the items
                ' unchanged.
                Try
                    For Each e In batchedCliMailIDs.Split("|")
                        ws.removeCLIMail(st.DecryptValue(st.GetRegSetting("WebServiceKey")), st.GetRegSetting("Username"), st.GetRegSetting("Password"), le, e)
                        System.Threading.Thread.Sleep(100)
                    Next
                Catch ex As Exception
                End Try
            End If
        Catch e As Exception
            MsgBox(e.Message)
        End Try
    End Sub
End Class
