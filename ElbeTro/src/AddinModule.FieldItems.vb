Option Compare Text

Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop


Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "World Office"

#Region "HandleField"
    ''' <summary>
    ''' Finds the first brace field from the top, selects it, or deletes it when the same field was
    ''' selected by the last call. When no field remains, it strips the log markers.
    ''' </summary>
    Private Sub HandleFieldItemsMail(mailItem As Outlook.MailItem, Optional ByVal msgWordApp As Object = Nothing)
        Try
            ' Try to find a field pair, starting from the first line of the document
            Dim rng As Word.Range
            Try

                ' Kept as Object so the Selection and Find calls below are late-bound.
                If msgWordApp Is Nothing Then msgWordApp = mailItem.GetInspector.WordEditor.Application
                'move the position to the first line
                Try
                    ' A failed GoTo is ignored, so the search then starts from the current
                    ' selection.
                    msgWordApp.Selection.GoTo(Word.WdGoToItem.wdGoToLine, Word.WdGoToDirection.wdGoToFirst)
                Catch ex As Exception
                End Try
                ' from the current position find the next left brace
                msgWordApp.Selection.Find.Text = "{?"
                msgWordApp.Selection.Find.MatchCase = False
                msgWordApp.Selection.Find.Forward = True
                Dim found = msgWordApp.Selection.Find.Execute()

                ' A failed Find leaves the selection where it was, so the result of Execute
                ' decides whether a field was found.
                Dim start = msgWordApp.Selection.Start

                If CBool(found) Then
                    'a left boundary is found
                    'continue find the closed right brace
                    msgWordApp.Selection.MoveRight(1)
                    msgWordApp.Selection.Find.Text = "}"
                    msgWordApp.Selection.Find.MatchCase = False
                    msgWordApp.Selection.Find.Forward = True
                    msgWordApp.Selection.Find.Execute()

                    Dim [end] = msgWordApp.Selection.End

                    ' The range runs from the opening brace through the closing brace.
                    rng = msgWordApp.ActiveDocument.Range(Start:=start, [End]:=[end])
                    rng.Select()


                    'update docProperties:
                    ' See if the field is already selected
                    Try
                        ' A repeat is the same start, end and text as the stored selection. Option
                        ' Compare Text makes the text match ignore case.
                        If CInt(start) = docProps.startSelectIdValue And CInt([end]) = docProps.endSelectIdValue _
                            And rng.Text = docProps.selectedTextValue Then

                            'If so: remove the selection (update document properties)
                            rng.Text = ""
                            docProps.startSelectIdValue = 0
                            docProps.endSelectIdValue = 0
                            docProps.selectedTextValue = Nothing

                            'run function again in case there's still another nested field to select!!!
                            HandleFieldItemsMail(
                                mailItem, msgWordApp)
                            Exit Sub
                        Else
                            'If not: select the field
                            docProps.startSelectIdValue = start
                            docProps.endSelectIdValue = [end]
                            docProps.selectedTextValue = rng.Text
                        End If
                    Catch exc As Exception
                        ' If the comparison throws, the field is treated as newly selected.
                        docProps.startSelectIdValue = start
                        docProps.endSelectIdValue = [end]
                        docProps.selectedTextValue = rng.Text
                    End Try
                    Try
                        mailItem.Save()

                        If mailItem IsNot Nothing Then
                            Marshal.ReleaseComObject(mailItem)
                            mailItem = Nothing
                        End If
                    Catch exc As Exception
                    End Try
                    ' Returning here skips marker removal, so the log markers are only removed
                    ' once no field is found.
                    Exit Sub
                Else
                    'Clear the last wrapped selection
                    docProps.startSelectIdValue = 0
                    docProps.endSelectIdValue = 0
                    docProps.selectedTextValue = Nothing
                End If
            Catch exc As Exception
                'CLEAR SELECT
                docProps.startSelectIdValue = 0
                docProps.endSelectIdValue = 0
                docProps.selectedTextValue = Nothing
                ' A failure while locating a field also skips marker removal.
                Exit Sub
            End Try

            'Remove the log markers from the whole document

            'Log start
            rng = msgWordApp.ActiveDocument.Range(Start:=msgWordApp.ActiveDocument.Content.Start,
                                                  [End]:=msgWordApp.ActiveDocument.Content.End)

            ' A fresh full-content range is built for each marker before its replace-all.
            rng.Find.Text = "{$logstart}"
            rng.Find.Replacement.Text = ""
            rng.Find.MatchCase = False
            rng.Find.Forward = True
            rng.Find.Execute(Replace:=Word.WdReplace.wdReplaceAll)

            'Log stop
            rng = msgWordApp.ActiveDocument.Range(Start:=msgWordApp.ActiveDocument.Content.Start,
                                                  [End]:=msgWordApp.ActiveDocument.Content.End)

            rng.Find.Text = "{$logstop}"
            rng.Find.Replacement.Text = ""
            rng.Find.MatchCase = False
            rng.Find.Forward = True
            rng.Find.Execute(Replace:=Word.WdReplace.wdReplaceAll)

            'For a doc merger document, block F9 and end the merge session
            If docProps.isDocMergerDocValue Then
                docProps.canUseF9Value = False
                docProps.hasMergeSessionValue = False
            End If
        Catch exc As Exception
            Try
                docProps.startSelectIdValue = 0
                docProps.endSelectIdValue = 0
                docProps.selectedTextValue = Nothing
            Catch excp As Exception
            End Try
        Finally
            'save and release:
            Try

                ' Finally also runs on the Exit Sub paths; a mail item already released there is skipped.
                If mailItem IsNot Nothing Then mailItem.Save()
                If msgWordApp IsNot Nothing Then

                    Try
                        msgWordApp.ActiveDocument.Saved = True
                        ' Unless the ChangeNormalDotM setting is true, the normal template is
                        ' marked unchanged as well.
                        If Not CBool(st.GetRegSetting("ChangeNormalDotM", "")) Then
                            msgWordApp.NormalTemplate.Saved = True
                        End If
                    Catch
                    End Try
                    Marshal.ReleaseComObject(msgWordApp)

                End If
                If mailItem IsNot Nothing Then
                    Marshal.ReleaseComObject(mailItem)
                End If


            Catch exp As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Word twin of HandleFieldItemsMail on the active document: selects the first brace field,
    ''' deletes it when it was selected by the last call, and strips the log markers when no field
    ''' remains. doSave saves the document afterwards.
    ''' </summary>
    Private Sub HandleFieldItems(ByVal doSave As Boolean)
        Try
            Dim rng As Word.Range
            Try
                WordApp.Selection.GoTo(Word.WdGoToItem.wdGoToLine, Word.WdGoToDirection.wdGoToFirst)
            Catch ex As Exception
            End Try
            WordApp.Selection.Find.Text = "{?"
            WordApp.Selection.Find.MatchCase = False
            WordApp.Selection.Find.Forward = True
            If WordApp.Selection.Find.Execute() Then
                Dim start As Integer = WordApp.Selection.Start
                WordApp.Selection.MoveRight(1)
                WordApp.Selection.Find.Text = "}"
                WordApp.Selection.Find.Execute()
                Dim [end] As Integer = WordApp.Selection.End
                rng = WordApp.ActiveDocument.Range(Start:=start, [End]:=[end])
                rng.Select()
                If start = docProps.startSelectIdValue And [end] = docProps.endSelectIdValue And rng.Text = docProps.selectedTextValue Then
                    rng.Text = ""
                    docProps.startSelectIdValue = 0
                    docProps.endSelectIdValue = 0
                    docProps.selectedTextValue = Nothing
                    HandleFieldItems(doSave)
                    Exit Sub
                End If
                docProps.startSelectIdValue = start
                docProps.endSelectIdValue = [end]
                docProps.selectedTextValue = rng.Text
            Else
                docProps.startSelectIdValue = 0
                docProps.endSelectIdValue = 0
                docProps.selectedTextValue = Nothing
                For Each marker As String In New String() {"{$logstart}", "{$logstop}"}
                    rng = WordApp.ActiveDocument.Content
                    rng.Find.Text = marker
                    rng.Find.Replacement.Text = ""
                    rng.Find.MatchCase = False
                    rng.Find.Execute(Replace:=Word.WdReplace.wdReplaceAll)
                Next
                If docProps.isDocMergerDocValue Then
                    docProps.canUseF9Value = False
                    docProps.hasMergeSessionValue = False
                End If
            End If
            If doSave Then WordApp.ActiveDocument.Save()
        Catch exc As Exception
            docProps.startSelectIdValue = 0
            docProps.endSelectIdValue = 0
            docProps.selectedTextValue = Nothing
        End Try
    End Sub

#End Region


#End Region

End Class
