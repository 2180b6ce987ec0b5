' Gives the add-in typed access to its Excel, Word or Outlook host, reads and saves the active
' Word document, switches the ribbon buttons and the Outlook form on or off together, and closes
' or stores the current document. Most methods first read the host's active window, act only when
' one exists, then release that COM window with Marshal.ReleaseComObject. Exceptions are
' swallowed, so a failure gives an empty string or no effect. Closing and clearing both reset the
' shared docProps state through ClearDocProps, and StoreMe picks a storing routine from HostType.
Option Compare Text

Imports System.Linq
Imports AddinExpress.MSO
Imports System.Runtime.InteropServices
Imports AddinExpress.Extensions
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel


Partial Public Class AddinModule
  Inherits AddinExpress.MSO.ADXAddinModule

#Region " Add-in Express automatic code "

  ''' <summary>
  ''' DirectCast throws InvalidCastException if the running base instance is not this AddinModule
  ''' type.
  ''' </summary>
  Public Shared ReadOnly Property CurrentInstance() As AddinModule
    Get
      Return DirectCast(AddinExpress.MSO.ADXAddinModule.CurrentInstance, AddinModule)
    End Get
  End Property

  ''' <summary>
  ''' All three host properties cast the same HostApplication, so only the one matching the running
  ''' host works; the other two throw InvalidCastException.
  ''' </summary>
  Public ReadOnly Property ExcelApp() As Microsoft.Office.Interop.Excel._Application
    Get
      Return DirectCast(HostApplication, Microsoft.Office.Interop.Excel._Application)
    End Get
  End Property

  Public ReadOnly Property WordApp() As Microsoft.Office.Interop.Word._Application
    Get
      Return DirectCast(HostApplication, Microsoft.Office.Interop.Word._Application)
    End Get
  End Property

  Public ReadOnly Property OutlookApp() As Microsoft.Office.Interop.Outlook._Application
    Get
      Return DirectCast(HostApplication, Microsoft.Office.Interop.Outlook._Application)
    End Get
  End Property


#End Region


#Region "WordFunctions"

  ''' <summary>
  ''' Returns the whole text of the active window's document, or "" when Word has no active window
  ''' or any COM call fails. Only the window object is released here.
  ''' </summary>
  Public Function WordContentText() As String

    Try

      Dim theWindow As Microsoft.Office.Interop.Word.Window = WordApp.ActiveWindow
      Dim theText As String = ""

      If Not IsNothing(theWindow) Then
        theText = theWindow.Document.Content.Text
        Try
          Marshal.ReleaseComObject(theWindow)
        Catch ex3 As Exception

        End Try
      End If

      Return theText

    Catch ex As Exception
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' Same pattern as WordContentText, but returns the document's Name, which is the file name
  ''' without its folder.
  ''' </summary>
  Public Function WordDocumentName() As String

    Try

      Dim theWindow As Microsoft.Office.Interop.Word.Window = WordApp.ActiveWindow
      Dim theText As String = ""

      If Not IsNothing(theWindow) Then
        theText = theWindow.Document.Name
        Try
          Marshal.ReleaseComObject(theWindow)
        Catch ex3 As Exception

        End Try
      End If

      Return theText

    Catch ex As Exception
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' Errors are ignored, so the caller cannot tell whether the file actually opened.
  ''' </summary>
  Public Sub WordDocumentOpen(wFullPathname As String)

    Try
      WordApp.Documents.Open(wFullPathname)

    Catch ex As Exception

    End Try
  End Sub
  ''' <summary>
  ''' Saves the active document in Word's default format and returns its new Name, so a path ending
  ''' in Report.docx returns "Report.docx". Returns "" for an empty path, when there is no active
  ''' window, or when SaveAs fails.
  ''' </summary>
  Public Function WordSaveAs(wFullPathname As String) As String

    Try

      ' A Nothing path also matches here, because VB string equality treats Nothing as "".
      If wFullPathname = "" Then
        Return ""
      End If

      Dim wDoc As Microsoft.Office.Interop.Word.Window = WordApp.ActiveWindow
      Dim theText As String = ""

      If Not IsNothing(wDoc) Then

        wDoc.Document.SaveAs(wFullPathname, Microsoft.Office.Interop.Word.WdSaveFormat.wdFormatDocumentDefault)
        theText = wDoc.Document.Name
        Try
          Marshal.ReleaseComObject(wDoc)
        Catch ex3 As Exception

        End Try
        Return theText
      End If

      Return theText

    Catch ex As Exception
      Return ""
    End Try
  End Function

#End Region

#Region "EnableDisableIcons"

  ''' <summary>
  ''' Disables the same 23 ribbon buttons that EnableAddIn enables; button 23 is in neither list.
  ''' </summary>
  Public Sub DisableAddIn()

    Try

      Me.AdxRibbonButton19.Enabled = False
      Me.AdxRibbonButton20.Enabled = False
      Me.AdxRibbonButton21.Enabled = False
      Me.AdxRibbonButton22.Enabled = False
      Me.AdxRibbonButton24.Enabled = False
      Me.AdxRibbonButton25.Enabled = False
      Me.AdxRibbonButton26.Enabled = False
      Me.AdxRibbonButton27.Enabled = False
      Me.AdxRibbonButton28.Enabled = False
      Me.AdxRibbonButton2.Enabled = False
      Me.AdxRibbonButton3.Enabled = False
      Me.AdxRibbonButton4.Enabled = False
      Me.AdxRibbonButton5.Enabled = False
      Me.AdxRibbonButton6.Enabled = False
      Me.AdxRibbonButton7.Enabled = False
      Me.AdxRibbonButton8.Enabled = False
      Me.AdxRibbonButton9.Enabled = False
      Me.AdxRibbonButton13.Enabled = False
      Me.AdxRibbonButton14.Enabled = False
      Me.AdxRibbonButton15.Enabled = False
      Me.AdxRibbonButton16.Enabled = False
      Me.AdxRibbonButton17.Enabled = False
      Me.AdxRibbonButton18.Enabled = False

      ' Kept in its own Try so that a missing or wrongly typed form only skips this step; the
      ' buttons above stay disabled either way.
      Try
        Me.AdxOlFormsCollectionItem1.GetCurrentForm.Visible = False
        CType(Me.AdxOlFormsCollectionItem1.GetCurrentForm, GarretecDMS).InitScreen()
      Catch ex2 As Exception
      End Try

    Catch ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' Mirror of DisableAddIn. It shows the form again and then resets it with InitScreen.
  ''' </summary>
  Public Sub EnableAddIn()
    Try

      Me.AdxRibbonButton2.Enabled = True
      Me.AdxRibbonButton3.Enabled = True
      Me.AdxRibbonButton4.Enabled = True
      Me.AdxRibbonButton5.Enabled = True
      Me.AdxRibbonButton6.Enabled = True
      Me.AdxRibbonButton7.Enabled = True
      Me.AdxRibbonButton8.Enabled = True
      Me.AdxRibbonButton9.Enabled = True
      Me.AdxRibbonButton13.Enabled = True
      Me.AdxRibbonButton14.Enabled = True
      Me.AdxRibbonButton15.Enabled = True
      Me.AdxRibbonButton16.Enabled = True
      Me.AdxRibbonButton17.Enabled = True
      Me.AdxRibbonButton18.Enabled = True

      Me.AdxRibbonButton19.Enabled = True
      Me.AdxRibbonButton20.Enabled = True
      Me.AdxRibbonButton21.Enabled = True
      Me.AdxRibbonButton22.Enabled = True
      Me.AdxRibbonButton24.Enabled = True
      Me.AdxRibbonButton25.Enabled = True
      Me.AdxRibbonButton26.Enabled = True
      Me.AdxRibbonButton27.Enabled = True
      Me.AdxRibbonButton28.Enabled = True
      Try
        CType((Me.AdxOlFormsCollectionItem1.GetCurrentForm), GarretecDMS).Visible = True
        CType(Me.AdxOlFormsCollectionItem1.GetCurrentForm, GarretecDMS).InitScreen()
      Catch ex2 As Exception
      End Try

    Catch ex As Exception
    End Try
  End Sub

#End Region

#Region "Command buttons clicked"

  ''' <summary>
  ''' Asks for confirmation, then closes the active document or item. For Excel and Word, unsaved
  ''' changes are discarded and any lock on the save path is removed.
  ''' </summary>
  Public Sub OnClearDocClick()

    Try
      Dim CurrentWindow As Object = Nothing

      ' ActiveWindow is read late bound from HostApplication, so the call works for every host. If
      ' it fails, CurrentWindow stays Nothing and the method does nothing.
      Try
        CurrentWindow = HostApplication.ActiveWindow
      Catch ex As Exception
      End Try

      If Not IsNothing(CurrentWindow) Then

        ' Answering No releases the window and leaves the document and docProps unchanged.
        If MsgBox("Weet u het zeker?", vbYesNo, "Close document?") = vbNo Then
          Marshal.ReleaseComObject(CurrentWindow)
          Exit Sub
        End If

        Select Case HostType
          Case AddinExpress.MSO.ADXOfficeHostApp.ohaExcel
            Try
              ' Marking the workbook as saved makes the Close below discard changes without a save
              ' prompt.
              ExcelApp.ActiveWorkbook.Saved = True
              ' Lock rule: a dossier id of "-1" with a save path unlocks that path. Otherwise, a
              ' path containing "BOOKED|" (matched without regard to case under Option Compare
              ' Text) is unlocked with the marker stripped, unless boolSkipAfterSaveValue is set.
              ' For example, "BOOKED|a.xlsx" leads to RemoveLock("a.xlsx").
              If Me.docProps.strDosIdValue = "-1" And Me.docProps.savePathValue <> "" Then
                RemoveLock(Me.docProps.savePathValue)
              ElseIf InStr(Me.docProps.savePathValue, "BOOKED|") > 0 And Not Me.docProps.boolSkipAfterSaveValue Then
                RemoveLock(Replace(Me.docProps.savePathValue, "BOOKED|", ""))
              End If

              ' docProps is cleared before Close, so it is already reset even if Close throws and
              ' the error is only shown.
              ClearDocProps()

              CType(ExcelApp.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).Close()

            Catch ex2 As Exception
              MsgBox(ex2.Message)
            End Try

          Case AddinExpress.MSO.ADXOfficeHostApp.ohaWord
            Try
              WordApp.ActiveDocument.Saved = True
              ' Unless the ChangeNormalDotM setting is true, the Normal template is also marked
              ' saved so Word does not ask to save it on close.
              If Not CBool(st.GetRegSetting("ChangeNormalDotM", "")) Then
                WordApp.NormalTemplate.Saved = True
              End If

              If Me.docProps.strDosIdValue = "-1" And Me.docProps.savePathValue <> "" Then
                RemoveLock(Me.docProps.savePathValue)
              ElseIf InStr(Me.docProps.savePathValue, "BOOKED|") > 0 And Not Me.docProps.boolSkipAfterSaveValue Then
                RemoveLock(Replace(Me.docProps.savePathValue, "BOOKED|", ""))
              End If

              ClearDocProps()
              WordApp.ActiveDocument.Close()

            Catch ex2 As Exception
              MsgBox(ex2.Message)
            End Try

          Case AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook
            Try
              ClearDocProps()
              ' Unlike Excel and Word, this path removes no lock and closes with olPromptForSave,
              ' so the user may still be asked to save. Items that are not MailItem fail the cast,
              ' and the error is shown.
              CType(OutlookApp.ActiveInspector.CurrentItem, Microsoft.Office.Interop.Outlook.MailItem).Close(Microsoft.Office.Interop.Outlook.OlInspectorClose.olPromptForSave)
            Catch ex2 As Exception
              MsgBox(ex2.Message)
            End Try
        End Select

        ' Released only on the confirmed path; the No path has already released the window before
        ' exiting.
        Marshal.ReleaseComObject(CurrentWindow)
      End If

    Catch ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' Sets every field to False, 0 or Nothing. Later checks such as savePathValue &lt;&gt; "" still
  ''' treat a Nothing path as empty.
  ''' </summary>
  Public Sub ClearDocProps()

    Try

      With Me.docProps
        .boolKeepSessionValue = False
        .boolSkipAfterSaveValue = False
        .canUseF9Value = False
        .endSelectIdValue = 0
        .hasMergeSessionValue = False
        .intPageCountValue = 0
        .intTypeIdValue = 0
        .intUseDescValue = 0
        .isDocMergerDocValue = False
        .savePathValue = Nothing
        .selectedTextValue = Nothing
        .startSelectIdValue = 0
        .strDosIdValue = Nothing
        .strEmailValue = Nothing
        .strSynopsisValue = Nothing
        .strTmpFileSpaarvarkenValue = Nothing
        .strUseDocValue = Nothing
        .tempPathValue = Nothing
        .usedShiftF9Value = False
        .intParentAgeIdValue = 0
        .intSublevelValue = 0
        .listOfMsgSavePathsValue = Nothing
      End With

    Catch ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' Stores the active item for the current host: Excel goes to StoreXLS, Word to StoreDoc, and
  ''' Outlook to the booking routines. doUpdateSubmissionDT and isNewMail are passed through;
  ''' surpressMessage only hides the "No message found" box.
  ''' </summary>
  Public Sub StoreMe(doUpdateSubmissionDT As Boolean, Optional surpressMessage As Boolean = False, Optional isNewMail As Boolean = False)

    Try

      Dim CurrentWindow As Object = Nothing

      Try
        CurrentWindow = HostApplication.ActiveWindow
      Catch ex As Exception
      End Try

      If Not IsNothing(CurrentWindow) Then

        Try
          Select Case HostType
            Case AddinExpress.MSO.ADXOfficeHostApp.ohaExcel
              StoreXLS()
            Case AddinExpress.MSO.ADXOfficeHostApp.ohaWord
              StoreDoc()
            Case AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook
              ' In Outlook the active window is either the main Explorer or an Inspector that
              ' shows a single item.
              If TypeOf CurrentWindow Is Microsoft.Office.Interop.Outlook._Explorer Then
                Try
                  Dim olExp As Microsoft.Office.Interop.Outlook.Explorer = Nothing
                  Dim objItem As Object = Nothing

                  olExp = OutlookApp.ActiveExplorer()
                  ' ActiveInlineResponse, a reply being written in the reading pane, is read
                  ' through reflection rather than a typed call. If that call throws, the Catch
                  ' below falls back to the same selection check.
                  objItem = olExp.GetType.InvokeMember("ActiveInlineResponse",
                                                               Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.GetProperty,
                                                               Nothing, olExp, Nothing)
                  ' Order of preference: book the inline reply first, then any selected items
                  ' through BookMSG, otherwise report that no message was found.
                  If objItem IsNot Nothing Then
                    BookInspectorMSG(False, doUpdateSubmissionDT, isNewMail, objItem, True)
                    Marshal.ReleaseComObject(objItem)
                    Marshal.ReleaseComObject(olExp)
                  ElseIf OutlookApp.ActiveExplorer.Selection.Count > 0 Then
                    BookMSG(doUpdateSubmissionDT, Nothing, True)
                  Else
                    If Not surpressMessage Then
                      MsgBox("No message found")
                    End If
                  End If
                Catch ex2 As Exception
                  If OutlookApp.ActiveExplorer.Selection.Count > 0 Then
                    BookMSG(doUpdateSubmissionDT, Nothing, True)
                  Else
                    If Not surpressMessage Then
                      MsgBox("No message found")
                    End If
                  End If
                End Try

              Else
                ' In an Inspector the item is booked only if IsValidItem accepts it. Nothing is
                ' passed as the item, unlike the inline-reply case above.
                Dim inspItem As Microsoft.Office.Interop.Outlook._Inspector = OutlookApp.ActiveInspector
                If Not IsNothing(inspItem) Then

                  Dim newItem As Object = inspItem.CurrentItem
                  If IsValidItem(newItem) Then
                    BookInspectorMSG(False, doUpdateSubmissionDT, isNewMail, Nothing, True)
                  End If

                End If
              End If

          End Select
          ' Runs after every host branch, so the window read at the start is released even when
          ' that branch did nothing.
          Try
            If Not IsNothing(CurrentWindow) Then
              Marshal.ReleaseComObject(CurrentWindow)
            End If
          Catch ex3 As Exception

          End Try

        Catch ex2 As Exception
        End Try

      End If
    Catch ex As Exception
    End Try

  End Sub

#End Region




End Class
