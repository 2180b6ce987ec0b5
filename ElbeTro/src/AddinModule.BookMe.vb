' Runs a "book" action for whichever Office application hosts the add-in: Excel goes to BookXLS,
' Word to BookDoc, and Outlook to the message routines. In Outlook an explorer window is tried
' first through its inline reply, then through its selection, while any other active window goes
' to the active inspector's current item, filtered by IsValidItem. COM references picked up on the
' way are released with Marshal.ReleaseComObject. Every exception is swallowed, so callers never
' see a failure and get no result back.
Imports Microsoft.Office.Interop

Imports System.Security.Cryptography
Imports HtmlAgilityPack

Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Excel = Microsoft.Office.Interop.Excel
Imports DWM = System.Runtime.InteropServices.Marshal
Imports WND = System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Threading.Thread
Imports System.Runtime.InteropServices
Imports System.Web.UI
Imports System.Web
Imports System.Net.Mime.MediaTypeNames
Imports System.Web.UI.WebControls
Imports System.Runtime.CompilerServices
Imports Aspose.Words

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' doUpdateSubmissionDT and isNewMail are only passed on to the Outlook routines, isStore only
    ''' to BookDoc, and surpressMessage only hides the "No message found" box.
    ''' </summary>
    Public Sub BookMe(ByVal doUpdateSubmissionDT As Boolean, Optional ByVal surpressMessage As Boolean = False, Optional ByVal isNewMail As Boolean = False, Optional ByVal isStore As Boolean = False)

        Try
            Dim hostDoc As Object = Nothing

            Try
                ' ActiveWindow can throw when no window is open; hostDoc then stays Nothing and
                ' nothing is booked.
                hostDoc = Me.HostApplication.ActiveWindow
            Catch

            End Try
            Try

                If Not hostDoc Is Nothing Then
                    Select Case Me.HostType

                        Case AddinExpress.MSO.ADXOfficeHostApp.ohaExcel

                            ' Always called with False, whatever arguments BookMe received.
                            BookXLS(False)


                        Case AddinExpress.MSO.ADXOfficeHostApp.ohaWord

                            Call BookDoc(isStore)

                        Case AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook

                            ' define some commonly used variables
                            If TypeOf hostDoc Is Microsoft.Office.Interop.Outlook._Explorer Then

                                Dim myinspectoritem As Microsoft.Office.Interop.Outlook.Explorer = Nothing
                                Try
                                    Dim acitem As Object = Nothing
                                    myinspectoritem = OutlookApp.ActiveExplorer()
                                    ' Outlook's inline reply pane is checked first, so a reply
                                    ' being written in the reading pane takes priority over the
                                    ' selected items.
                                    If Not myinspectoritem Is Nothing Then


                                        ' get the current item in the inspector window
                                        acitem = myinspectoritem.GetType.InvokeMember("ActiveInlineResponse", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.GetProperty, Nothing, myinspectoritem, Nothing)

                                        If Not acitem Is Nothing Then
                                            ' Do the work to that item!
                                            BookInspectorMSG(False, doUpdateSubmissionDT, isNewMail, acitem, False)
                                            Runtime.InteropServices.Marshal.ReleaseComObject(acitem)
                                            Runtime.InteropServices.Marshal.ReleaseComObject(myinspectoritem)
                                        Else
                                            ' With no inline reply, the selected items are booked,
                                            ' and BookMSG gets Nothing instead of a specific item.
                                            If OutlookApp.ActiveExplorer.Selection.Count > 0 Then
                                                BookMSG(doUpdateSubmissionDT, Nothing, False)
                                            Else

                                                If Not surpressMessage Then
                                                    MsgBox("No message found")
                                                End If
                                            End If
                                            Try : Runtime.InteropServices.Marshal.ReleaseComObject(myinspectoritem) : Catch : End Try

                                        End If
                                    End If

                                    ' Leaving the Select here skips the inspector block below, so
                                    ' explorer windows never use it; the release of hostDoc after
                                    ' End Select still runs.
                                    Exit Select

                                Catch ex As Exception
                                    ' If the reflection call or any step above throws, the
                                    ' explorer is released and the same selection fallback is
                                    ' used.
                                    If Not myinspectoritem Is Nothing Then
                                        Try : Runtime.InteropServices.Marshal.ReleaseComObject(myinspectoritem) : Catch : End Try
                                    End If
                                    ' This may have been fired from Attachment Save As Dialog in Inspector.

                                    If OutlookApp.ActiveExplorer.Selection.Count > 0 Then
                                        BookMSG(doUpdateSubmissionDT, Nothing, False)
                                    Else

                                        If Not surpressMessage Then
                                            MsgBox("No message found")
                                        End If
                                    End If



                                    Exit Select
                                End Try
                            End If

                            Try


                                Dim myitempropertyasitem As Microsoft.Office.Interop.Outlook._Inspector
                                ' Reached only when the active window is not an explorer, for
                                ' example an open message window.
                                myitempropertyasitem = OutlookApp.ActiveInspector

                                If Not myitempropertyasitem Is Nothing Then
                                    Dim myitem As Object = Nothing


                                    ' get the current item in the inspector window
                                    myitem = myitempropertyasitem.CurrentItem()


                                    ' BookInspectorMSG is passed Nothing rather than myitem, so
                                    ' this check only decides whether the call happens.
                                    If IsValidItem(myitem) Then

                                        BookInspectorMSG(False, doUpdateSubmissionDT, isNewMail, Nothing, False)

                                    End If
                                    ' CurrentItem can return Nothing, hence the guard before
                                    ' releasing it.
                                    If Not myitem Is Nothing Then
                                        Runtime.InteropServices.Marshal.ReleaseComObject(myitem)
                                    End If
                                    Runtime.InteropServices.Marshal.ReleaseComObject(myitempropertyasitem)


                                End If

                            Catch ex As Exception

                            End Try

                    End Select

                    Try

                        If Not hostDoc Is Nothing Then
                            ' Runs after every host branch, so the window obtained at the start is
                            ' released once whatever path was taken.
                            Runtime.InteropServices.Marshal.ReleaseComObject(hostDoc)
                        End If

                    Catch ex As Exception

                    End Try

                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Accepts mail, report and meeting items, and returns False for anything else, including
    ''' Nothing.
    ''' </summary>
    Public Function IsValidItem(ByVal item As Object) As Boolean

        ' Checks whether the item object is a valid one to process

        Try


            Dim iss = False
            ' Or evaluates all three TypeOf tests, not just the first that passes; this only costs
            ' time and cannot change the result.
            If TypeOf item Is Outlook._MailItem Or _
                TypeOf item Is Outlook._ReportItem Or _
                TypeOf item Is Outlook.MeetingItem Then
                iss = True
            End If
            Return iss


        Catch ex As Exception
            Return False
        End Try

    End Function


End Class
