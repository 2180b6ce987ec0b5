' Stand-in for Word's object model (Microsoft.Office.Interop.Word), written for this project:
' an in-memory application with documents (text, built-in properties, windows), a selection
' with Find, and SaveAs/Save writing a small real .docx. Not Word; no COM.
Imports System.IO
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Word

    Public Enum WdSaveFormat
        wdFormatDocument = 0
        wdFormatTemplate = 1
        wdFormatText = 2
        wdFormatXMLDocument = 12
        wdFormatDocumentDefault = 16
    End Enum

    Public Enum WdReplace
        wdReplaceNone = 0
        wdReplaceOne = 1
        wdReplaceAll = 2
    End Enum

    Public Enum WdStatistic
        wdStatisticWords = 0
        wdStatisticLines = 1
        wdStatisticPages = 2
        wdStatisticCharacters = 3
        wdStatisticParagraphs = 4
    End Enum

    Public Enum WdGoToItem
        wdGoToPage = 1
        wdGoToLine = 3
    End Enum

    Public Enum WdGoToDirection
        wdGoToFirst = 1
        wdGoToLast = -1
        wdGoToNext = 2
        wdGoToAbsolute = 1
    End Enum

    Public Enum WdWordDialog
        wdDialogFileOpen = 80
        wdDialogFileSaveAs = 84
    End Enum

    Public Enum WdSaveOptions
        wdDoNotSaveChanges = 0
        wdSaveChanges = -1
        wdPromptToSaveChanges = -2
    End Enum

    Public Delegate Sub ApplicationEvents4_DocumentBeforeCloseEventHandler(Doc As Document, ByRef Cancel As Boolean)
    Public Delegate Sub ApplicationEvents4_DocumentBeforeSaveEventHandler(Doc As Document, ByRef SaveAsUI As Boolean, ByRef Cancel As Boolean)
    Public Delegate Sub ApplicationEvents4_DocumentOpenEventHandler(Doc As Document)

    Public Class _Application
        Private ReadOnly docs As Documents
        Public Property DisplayAlerts As Integer = -1
        Public Property Visible As Boolean = False
        Public Property Caption As String = "Word"
        Public ReadOnly Property Name As String = "Microsoft Word"
        Public Property Version As String = "16.0"
        Public ReadOnly Property RecentFiles As New RecentFiles
        Public ReadOnly Property NormalTemplate As New Template With {.Name = "Normal.dotm"}
        ''' <summary>Late-bound WordBasic object; IsAutoSaveEvent is 1 while the host autosaves.</summary>
        Public ReadOnly Property WordBasic As New WordBasicObject
        Public ReadOnly Property Selection As Selection
        Public ReadOnly Property Dialogs As New Dialogs(Me)

        Public Event DocumentBeforeClose As ApplicationEvents4_DocumentBeforeCloseEventHandler
        Public Event DocumentBeforeSave As ApplicationEvents4_DocumentBeforeSaveEventHandler
        Public Event DocumentOpen As ApplicationEvents4_DocumentOpenEventHandler
        Public Event NewDocument As ApplicationEvents4_DocumentOpenEventHandler
        Public Event Startup()
        Public Event Quit()

        Public Sub New()
            docs = New Documents(Me)
            Selection = New Selection(Me)
        End Sub

        Public ReadOnly Property Documents As Documents
            Get
                Return docs
            End Get
        End Property

        Public ReadOnly Property ActiveDocument As Document
            Get
                ' With no document open this throws InvalidOperationException, where Word raises a
                ' COMException. The active document is always the one last opened or added,
                ' because Activate does nothing here.
                If docs.List.Count = 0 Then Throw New InvalidOperationException("This command is not available because no document is open.")
                Return docs.List(docs.List.Count - 1)
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return ActiveDocument.ActiveWindow
            End Get
        End Property

        ''' <summary>
        ''' This is a zero-based List, so Windows(0) is the first window, unlike Word's Windows
        ''' collection, which is indexed from 1. The same holds for a document's Windows.
        ''' </summary>
        Public ReadOnly Property Windows As List(Of Window)
            Get
                Return docs.List.Select(Function(d) d.ActiveWindow).ToList()
            End Get
        End Property

        Public Sub RaiseStartup()
            RaiseEvent Startup()
        End Sub

        Public Sub DoQuit()
            For Each d As Document In docs.List.ToArray()
                d.Close()
            Next
            RaiseEvent Quit()
        End Sub

        Friend Function BeforeClose(d As Document) As Boolean
            Dim cancel As Boolean = False
            RaiseEvent DocumentBeforeClose(d, cancel)
            Return Not cancel
        End Function

        Friend Function BeforeSave(d As Document, saveAsUI As Boolean) As Boolean
            Dim cancel As Boolean = False
            RaiseEvent DocumentBeforeSave(d, saveAsUI, cancel)
            Return Not cancel
        End Function

        Friend Sub Opened(d As Document, isNew As Boolean)
            If isNew Then RaiseEvent NewDocument(d) Else RaiseEvent DocumentOpen(d)
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("Word.Application")>
    Public Class Application
        Inherits _Application
    End Class

    Public Class WordBasicObject
        Public Property IsAutoSaveEvent As Integer = 0
    End Class

    Public Class Template
        Public Property Name As String
        Public Property Saved As Boolean = True
    End Class

    Public Class RecentFile
        Friend Owner As RecentFiles
        Public Property Name As String
        Public Property Path As String
        Public Sub Delete()
            Owner.List.Remove(Me)
        End Sub
    End Class

    Public Class RecentFiles
        Implements IEnumerable
        Friend ReadOnly List As New List(Of RecentFile)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Friend Sub Note(fullName As String)
            List.RemoveAll(Function(r) String.Equals(IO.Path.Combine(r.Path, r.Name), fullName, StringComparison.OrdinalIgnoreCase))
            List.Insert(0, New RecentFile With {.Owner = Me, .Name = IO.Path.GetFileName(fullName), .Path = IO.Path.GetDirectoryName(fullName)})
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>A built-in dialog; no one answers it here, so Show returns 0 (cancelled) unless
    ''' the host set Answer to a path, which a save-as dialog then saves to.</summary>
    Public Class Dialog
        Private ReadOnly app As _Application
        Private ReadOnly kind As WdWordDialog
        Public Shared Property Answer As String

        Friend Sub New(app As _Application, kind As WdWordDialog)
            Me.app = app
            Me.kind = kind
        End Sub

        Public Function Show(Optional TimeOut As Object = Nothing) As Integer
            If String.IsNullOrEmpty(Answer) Then Return 0
            If kind = WdWordDialog.wdDialogFileSaveAs Then app.ActiveDocument.SaveAs(Answer) Else app.Documents.Open(Answer)
            Return -1
        End Function
    End Class

    Public Class Dialogs
        Private ReadOnly app As _Application
        Friend Sub New(app As _Application)
            Me.app = app
        End Sub
        Default Public ReadOnly Property Item(Index As WdWordDialog) As Dialog
            Get
                Return New Dialog(app, Index)
            End Get
        End Property
    End Class

    Public Class Documents
        Implements IEnumerable
        Private ReadOnly app As _Application
        Friend ReadOnly List As New List(Of Document)
        Private counter As Integer = 0

        Friend Sub New(app As _Application)
            Me.app = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Document
            Get
                ' A name or path that matches no document makes First throw
                ' InvalidOperationException here, while Word raises a COMException.
                If TypeOf Index Is String Then Return List.First(Function(d) String.Equals(d.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) OrElse String.Equals(d.FullName, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public Function Add(Optional Template As Object = Nothing, Optional NewTemplate As Object = Nothing, Optional DocumentType As Object = Nothing, Optional Visible As Object = Nothing) As Document
            counter += 1
            Dim d As New Document(app, "Document" & counter)
            List.Add(d)
            app.Opened(d, True)
            Return d
        End Function

        ''' <summary>Opens a .docx written by SaveAs (or any .docx): its text and core properties;
        ''' another file is read as plain text.</summary>
        Public Function Open(FileName As Object, Optional ConfirmConversions As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional AddToRecentFiles As Object = Nothing,
                             Optional PasswordDocument As Object = Nothing, Optional PasswordTemplate As Object = Nothing, Optional Revert As Object = Nothing,
                             Optional WritePasswordDocument As Object = Nothing, Optional WritePasswordTemplate As Object = Nothing, Optional Format As Object = Nothing,
                             Optional Encoding As Object = Nothing, Optional Visible As Object = Nothing) As Document
            ' Every argument but FileName and ReadOnly is ignored. The file always goes into
            ' RecentFiles and no password is checked, unlike Word.
            Dim path As String = IO.Path.GetFullPath(CStr(FileName))
            Dim d As New Document(app, IO.Path.GetFileName(path))
            d.SetFullName(path)
            Try
                d.Content.Text = PackageFile.Load(path, d.BuiltInDocumentProperties)
            Catch ex As InvalidDataException
                d.Content.Text = File.ReadAllText(path)
            End Try
            d.ReadOnly = [ReadOnly] IsNot Nothing AndAlso CBool([ReadOnly])
            d.Saved = True
            List.Add(d)
            app.RecentFiles.Note(path)
            app.Opened(d, False)
            Return d
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Window
        Public Property Caption As String
        Public Property Visible As Boolean = True
        Public Property Document As Document
        ''' <summary>
        ''' Window.Activate and Document.Activate do nothing in this stub. In Word they make that
        ''' document the active one.
        ''' </summary>
        Public Sub Activate()
        End Sub
    End Class

    Public Class _Document
        Private ReadOnly app As _Application
        Private fullPath As String = ""
        Private ReadOnly body As Range
        Private ReadOnly win As Window

        Public Property Name As String
        Public Property Saved As Boolean = True
        Public Property [ReadOnly] As Boolean = False
        Public ReadOnly Property BuiltInDocumentProperties As Object = DocumentProperties.BuiltIn()
        Public ReadOnly Property CustomDocumentProperties As Object = New DocumentProperties()

        Friend Sub New(app As _Application, name As String)
            Me.app = app
            Me.Name = name
            body = New Range(Me)
            win = New Window With {.Caption = name, .Document = CType(CObj(Me), Document)}
        End Sub

        Public ReadOnly Property Application As _Application
            Get
                Return app
            End Get
        End Property

        Friend Sub SetFullName(path As String)
            fullPath = path
            Name = IO.Path.GetFileName(path)
            win.Caption = Name
        End Sub

        ''' <summary>The path once saved or opened, else the name alone, as in Word.</summary>
        Public ReadOnly Property FullName As String
            Get
                Return If(fullPath = "", Name, fullPath)
            End Get
        End Property

        Public ReadOnly Property Path As String
            Get
                Return If(fullPath = "", "", IO.Path.GetDirectoryName(fullPath))
            End Get
        End Property

        Public ReadOnly Property Content As Range
            Get
                Return body
            End Get
        End Property

        Public Function Range(Optional Start As Object = Nothing, Optional [End] As Object = Nothing) As Range
            If Start Is Nothing AndAlso [End] Is Nothing Then Return body
            Dim s As Integer = If(Start Is Nothing, 0, CInt(Start))
            Dim e As Integer = If([End] Is Nothing, body.Text.Length, CInt([End]))
            Return New Range(Me) With {.Start = s, .End = e}
        End Function

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return win
            End Get
        End Property

        Public ReadOnly Property Windows As List(Of Window)
            Get
                Return New List(Of Window) From {win}
            End Get
        End Property

        ''' <summary>The document as a flat Open XML package, as Word gives it.</summary>
        Public ReadOnly Property WordOpenXML As String
            Get
                Dim doc As String = PackageFile.DocumentXml(body.Text).Root.ToString()
                Return "<?xml version=""1.0"" standalone=""yes""?><?mso-application progid=""Word.Document""?>" &
                       "<pkg:package xmlns:pkg=""http://schemas.microsoft.com/office/2006/xmlPackage"">" &
                       "<pkg:part pkg:name=""/_rels/.rels"" pkg:contentType=""application/vnd.openxmlformats-package.relationships+xml""><pkg:xmlData>" &
                       "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""word/document.xml""/></Relationships>" &
                       "</pkg:xmlData></pkg:part>" &
                       "<pkg:part pkg:name=""/word/document.xml"" pkg:contentType=""application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml""><pkg:xmlData>" &
                       doc & "</pkg:xmlData></pkg:part></pkg:package>"
            End Get
        End Property

        Public Sub Activate()
        End Sub

        ''' <summary>Raises DocumentBeforeSave; a document never saved asks for a name (SaveAsUI).</summary>
        Public Sub Save()
            ' For a never-saved document Word shows a Save As dialog, and it won't overwrite a
            ' document opened read-only. Here Save throws when there is no path, and ReadOnly is
            ' not checked.
            If Not app.BeforeSave(CType(CObj(Me), Document), fullPath = "") Then Exit Sub
            If fullPath = "" Then Throw New InvalidOperationException("The document has no file name; use SaveAs.")
            Write(fullPath)
        End Sub

        Public Sub SaveAs(Optional FileName As Object = Nothing, Optional FileFormat As Object = Nothing, Optional LockComments As Object = Nothing, Optional Password As Object = Nothing,
                          Optional AddToRecentFiles As Object = Nothing, Optional WritePassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing,
                          Optional EmbedTrueTypeFonts As Object = Nothing, Optional SaveNativePictureFormat As Object = Nothing, Optional SaveFormsData As Object = Nothing,
                          Optional SaveAsAOCELetter As Object = Nothing, Optional Encoding As Object = Nothing, Optional InsertLineBreaks As Object = Nothing,
                          Optional AllowSubstitutions As Object = Nothing, Optional LineEnding As Object = Nothing, Optional AddBiDiMarks As Object = Nothing)
            If Not app.BeforeSave(CType(CObj(Me), Document), False) Then Exit Sub
            Dim path As String = IO.Path.GetFullPath(CStr(If(FileName, Name)))
            ' Only wdFormatText writes plain text. Every other FileFormat, wdFormatDocument and
            ' wdFormatTemplate included, writes the same .docx package, and Password and
            ' AddToRecentFiles are ignored, unlike Word.
            If FileFormat IsNot Nothing AndAlso CInt(FileFormat) = WdSaveFormat.wdFormatText Then
                File.WriteAllText(path, body.Text)
                Saved = True
            Else
                Write(path)
            End If
            SetFullName(path)
            app.RecentFiles.Note(path)
        End Sub

        Public Sub SaveAs2(Optional FileName As Object = Nothing, Optional FileFormat As Object = Nothing)
            SaveAs(FileName, FileFormat)
        End Sub

        Private Sub Write(path As String)
            PackageFile.Save(path, "word/document.xml", "application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml",
                             PackageFile.DocumentXml(body.Text), CType(BuiltInDocumentProperties, DocumentProperties))
            Saved = True
        End Sub

        ''' <summary>Raises DocumentBeforeClose and removes the document (no prompt here).</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
            If Not app.BeforeClose(CType(CObj(Me), Document)) Then Exit Sub
            ' With SaveChanges omitted, Word prompts before closing an unsaved document. Here the
            ' changes are dropped without a prompt.
            If SaveChanges IsNot Nothing AndAlso CInt(SaveChanges) = WdSaveOptions.wdSaveChanges AndAlso Not Saved Then Save()
            app.Documents.List.Remove(CType(CObj(Me), Document))
        End Sub

        Public Function ComputeStatistics(Statistic As WdStatistic, Optional IncludeFootnotesAndEndnotes As Object = Nothing) As Integer
            Return body.ComputeStatistics(Statistic)
        End Function

        Friend Sub Changed()
            Saved = False
        End Sub
    End Class

    Public Class Document
        Inherits _Document
        Friend Sub New(app As _Application, name As String)
            MyBase.New(app, name)
        End Sub

        ''' <summary>A document on a Word instance of its own, as a COM New would start one.</summary>
        Public Sub New()
            MyBase.New(New Application, "Document1")
        End Sub
    End Class

    Public Class Range
        Private ReadOnly doc As _Document
        Private ownText As String = ""
        Private wholeDocument As Boolean = True
        Private s As Integer = 0
        Private e As Integer = -1

        Friend Sub New(doc As _Document)
            Me.doc = doc
        End Sub

        Public ReadOnly Property Document As Document
            Get
                Return CType(CObj(doc), Document)
            End Get
        End Property

        Private ReadOnly Property Whole As Range
            Get
                Return doc.Content
            End Get
        End Property

        Public Property Start As Integer
            Get
                Return s
            End Get
            Set(value As Integer)
                s = value
                wholeDocument = False
            End Set
        End Property

        Public Property [End] As Integer
            Get
                Return If(e < 0, Whole.ownText.Length, e)
            End Get
            Set(value As Integer)
                e = value
                wholeDocument = False
            End Set
        End Property

        Public Property Text As String
            Get
                ' Word's document text always ends with a paragraph mark. This stub's Content text
                ' is exactly what was set and can be empty. Range offsets also stay fixed rather
                ' than shifting as Word's do when text before them changes.
                If wholeDocument Then Return Whole.ownText
                Dim t As String = Whole.ownText
                Dim a As Integer = Math.Min(s, t.Length)
                Return t.Substring(a, Math.Min([End], t.Length) - a)
            End Get
            Set(value As String)
                If wholeDocument Then
                    ownText = If(value, "")
                Else
                    Dim t As String = Whole.ownText
                    Dim a As Integer = Math.Min(s, t.Length)
                    Whole.ownText = t.Substring(0, a) & value & t.Substring(Math.Min([End], t.Length))
                    e = a + If(value, "").Length
                End If
                doc.Changed()
            End Set
        End Property

        Public ReadOnly Property Find As New Find(Me)

        Public Function ComputeStatistics(Statistic As WdStatistic) As Integer
            Dim t As String = Text
            Select Case Statistic
                Case WdStatistic.wdStatisticWords
                    Return t.Split(New Char() {" "c, vbCr(0), vbLf(0), vbTab(0)}, StringSplitOptions.RemoveEmptyEntries).Length
                Case WdStatistic.wdStatisticCharacters
                    Return t.Length
                ' Lines are counted as paragraphs and pages as 50 lines each, not from page layout
                ' as Word does, so wrapped lines add nothing.
                Case WdStatistic.wdStatisticParagraphs, WdStatistic.wdStatisticLines
                    Return t.Split(vbCr(0)).Length
                Case Else
                    ' about 50 lines per page; Word counts at least one page
                    Return Math.Max(1, CInt(Math.Ceiling(t.Split(vbCr(0)).Length / 50.0)))
            End Select
        End Function

        ''' <summary>Makes this range the application's selection.</summary>
        Public Sub [Select]()
            Dim sel As Selection = doc.Application.Selection
            sel.Start = Start
            sel.End = [End]
        End Sub

        Public Sub InsertAfter(value As String)
            Text = Text & value
        End Sub

        Public Sub InsertBefore(value As String)
            Text = value & Text
        End Sub
    End Class

    Public Class Replacement
        Public Property Text As String = ""
    End Class

    ''' <summary>Plain-text find and replace over the range's document text.</summary>
    Public Class Find
        Private ReadOnly rng As Range
        Private ReadOnly sel As Selection
        Public Property Text As String = ""
        Public Property Forward As Boolean = True
        Public Property MatchCase As Boolean = False
        Public Property MatchWholeWord As Boolean = False
        Public Property Wrap As Integer = 0
        Public Property Format As Boolean = False
        Public Property Found As Boolean = False
        Public ReadOnly Property Replacement As New Replacement

        Friend Sub New(rng As Range)
            Me.rng = rng
        End Sub

        Friend Sub New(sel As Selection)
            Me.sel = sel
        End Sub

        Public Function Execute(Optional FindText As Object = Nothing, Optional MatchCase As Object = Nothing, Optional MatchWholeWord As Object = Nothing,
                                Optional MatchWildcards As Object = Nothing, Optional MatchSoundsLike As Object = Nothing, Optional MatchAllWordForms As Object = Nothing,
                                Optional Forward As Object = Nothing, Optional Wrap As Object = Nothing, Optional Format As Object = Nothing,
                                Optional ReplaceWith As Object = Nothing, Optional Replace As Object = Nothing) As Boolean
            Dim what As String = If(FindText Is Nothing, Text, CStr(FindText))
            Dim withText As String = If(ReplaceWith Is Nothing, Replacement.Text, CStr(ReplaceWith))
            Dim cmp As StringComparison = If(If(MatchCase Is Nothing, Me.MatchCase, CBool(MatchCase)), StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim mode As WdReplace = If(Replace Is Nothing, WdReplace.wdReplaceNone, CType(CInt(Replace), WdReplace))
            ' MatchWholeWord, MatchWildcards, Wrap and Format are ignored. On a range a match does
            ' not move the range onto the found text, as it does in Word.
            If sel IsNot Nothing Then Return SelectNext(what, cmp, If(Forward Is Nothing, Me.Forward, CBool(Forward)))
            Dim t As String = rng.Text
            Dim i As Integer = If(what = "", -1, t.IndexOf(what, cmp))
            Found = i >= 0
            If Not Found OrElse mode = WdReplace.wdReplaceNone Then Return Found
            Dim sb As New System.Text.StringBuilder
            Dim last As Integer = 0
            Do While i >= 0
                sb.Append(t, last, i - last).Append(withText)
                last = i + what.Length
                If mode = WdReplace.wdReplaceOne Then Exit Do
                i = t.IndexOf(what, last, cmp)
            Loop
            sb.Append(t.Substring(last))
            rng.Text = sb.ToString()
            Return True
        End Function

        ''' <summary>Find on a selection: the next match from the selection becomes the selection;
        ''' "^?" in the text matches any one character and "?" itself, as in Word without wildcards.</summary>
        Private Function SelectNext(what As String, cmp As StringComparison, forward As Boolean) As Boolean
            Dim t As String = sel.Range.Document.Content.Text
            Dim pattern As String = "(?s)" & String.Join(".", what.Split({"^?"}, StringSplitOptions.None).Select(Function(x) Global.System.Text.RegularExpressions.Regex.Escape(x)))
            Dim opts As Global.System.Text.RegularExpressions.RegexOptions = If(cmp = StringComparison.Ordinal, Global.System.Text.RegularExpressions.RegexOptions.None, Global.System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim m As Global.System.Text.RegularExpressions.Match = Nothing
            If forward Then
                m = New Global.System.Text.RegularExpressions.Regex(pattern, opts).Match(t, Math.Min(sel.End, t.Length))
            Else
                For Each c As Global.System.Text.RegularExpressions.Match In Global.System.Text.RegularExpressions.Regex.Matches(t.Substring(0, Math.Min(sel.Start, t.Length)), pattern, opts)
                    m = c
                Next
            End If
            Found = what <> "" AndAlso m IsNot Nothing AndAlso m.Success
            If Found Then
                sel.Start = m.Index
                sel.End = m.Index + m.Length
            End If
            Return Found
        End Function
    End Class

    ''' <summary>The insertion point in the active document.</summary>
    Public Class Selection
        Private ReadOnly app As _Application
        Public Property Start As Integer = 0
        Public Property [End] As Integer = 0

        Friend Sub New(app As _Application)
            Me.app = app
        End Sub

        Public ReadOnly Property Range As Range
            Get
                Return app.ActiveDocument.Range(Start, [End])
            End Get
        End Property

        Public ReadOnly Property Find As Find
            Get
                If ownFind Is Nothing Then ownFind = New Find(Me)
                Return ownFind
            End Get
        End Property
        Private ownFind As Find

        Public Property Text As String
            Get
                Return Range.Text
            End Get
            Set(value As String)
                Range.Text = value
                Start += If(value, "").Length
                [End] = Start
            End Set
        End Property

        Public Sub TypeText(Text As String)
            Me.Text = Text
        End Sub

        Public Function [GoTo](Optional What As Object = Nothing, Optional Which As Object = Nothing, Optional Count As Object = Nothing, Optional Name As Object = Nothing) As Range
            Dim t As String = app.ActiveDocument.Content.Text
            ' What and Count are ignored. GoTo only moves to the document's start, or to its end
            ' for wdGoToLast, while Word goes to the page or line asked for.
            If Which IsNot Nothing AndAlso CInt(Which) = WdGoToDirection.wdGoToLast Then Start = t.Length Else Start = 0
            [End] = Start
            Return Range
        End Function

        Public Function MoveRight(Optional Unit As Object = Nothing, Optional Count As Object = Nothing, Optional Extend As Object = Nothing) As Integer
            Dim n As Integer = If(Count Is Nothing, 1, CInt(Count))
            Dim len As Integer = app.ActiveDocument.Content.Text.Length
            ' Unit and Extend are ignored. The move is always by characters and collapses the
            ' selection, whereas Word extends it when Extend is wdExtend.
            Dim moved As Integer = Math.Min(n, len - [End])
            [End] += moved
            Start = [End]
            Return moved
        End Function
    End Class

End Namespace
