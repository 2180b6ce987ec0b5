' Stand-in for Excel's object model (Microsoft.Office.Interop.Excel), written for this project:
' an in-memory application with workbooks (name, built-in properties, ReadOnly, Saved) whose
' SaveAs, SaveCopyAs and Save write a small real package file (an opened one back with its sheets).
' Not Excel; no COM.
Imports System.IO
Imports System.Xml.Linq
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlFileFormat
        xlExcel8 = 56
        xlWorkbookNormal = -4143
        xlOpenXMLWorkbook = 51
        xlOpenXMLWorkbookMacroEnabled = 52
        xlCSV = 6
    End Enum

    Public Enum XlBuiltInDialog
        xlDialogOpen = 1
        xlDialogSaveAs = 5
    End Enum

    Public Delegate Sub AppEvents_WorkbookBeforeCloseEventHandler(Wb As Workbook, ByRef Cancel As Boolean)
    Public Delegate Sub AppEvents_WorkbookBeforeSaveEventHandler(Wb As Workbook, SaveAsUI As Boolean, ByRef Cancel As Boolean)
    Public Delegate Sub AppEvents_WorkbookOpenEventHandler(Wb As Workbook)
    Public Delegate Sub AppEvents_NewWorkbookEventHandler(Wb As Workbook)

    Public Class _Application
        Private ReadOnly books As Workbooks
        Public Property DisplayAlerts As Boolean = True
        Public Property Visible As Boolean = False
        Public Property Caption As String = "Excel"
        Public ReadOnly Property Name As String = "Microsoft Excel"
        Public Property Version As String = "16.0"
        Public ReadOnly Property AutoRecover As New AutoRecover
        Public ReadOnly Property RecentFiles As New RecentFiles
        Public ReadOnly Property Dialogs As New Dialogs(Me)

        Public Event WorkbookBeforeClose As AppEvents_WorkbookBeforeCloseEventHandler
        Public Event WorkbookBeforeSave As AppEvents_WorkbookBeforeSaveEventHandler
        Public Event WorkbookOpen As AppEvents_WorkbookOpenEventHandler
        Public Event NewWorkbook As AppEvents_NewWorkbookEventHandler
        Public Event Startup()

        Public Sub New()
            books = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return books
            End Get
        End Property

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                If books.List.Count = 0 Then Return Nothing
                Return books.List(books.List.Count - 1)
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Object
            Get
                Return ActiveWorkbook
            End Get
        End Property

        Public Sub RaiseStartup()
            RaiseEvent Startup()
        End Sub

        Public Sub Quit()
            For Each b As Workbook In books.List.ToArray()
                b.Close()
            Next
        End Sub

        Friend Function BeforeClose(b As Workbook) As Boolean
            Dim cancel As Boolean = False
            RaiseEvent WorkbookBeforeClose(b, cancel)
            Return Not cancel
        End Function

        Friend Function BeforeSave(b As Workbook, saveAsUI As Boolean) As Boolean
            Dim cancel As Boolean = False
            RaiseEvent WorkbookBeforeSave(b, saveAsUI, cancel)
            Return Not cancel
        End Function

        Friend Sub Opened(b As Workbook, isNew As Boolean)
            If isNew Then RaiseEvent NewWorkbook(b) Else RaiseEvent WorkbookOpen(b)
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        Inherits _Application
    End Class

    Public Class AutoRecover
        Public Property Enabled As Boolean = True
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

        Default Public ReadOnly Property Item(Index As Integer) As RecentFile
            Get
                Return List(Index - 1)
            End Get
        End Property

        Friend Sub Note(fullName As String)
            List.RemoveAll(Function(r) String.Equals(r.Path, fullName, StringComparison.OrdinalIgnoreCase))
            List.Insert(0, New RecentFile With {.Owner = Me, .Name = IO.Path.GetFileName(fullName), .Path = fullName})
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>A built-in dialog; Show returns False (cancelled) unless the host set Answer to a path.</summary>
    Public Class Dialog
        Private ReadOnly app As _Application
        Private ReadOnly kind As XlBuiltInDialog
        Public Shared Property Answer As String

        Friend Sub New(app As _Application, kind As XlBuiltInDialog)
            Me.app = app
            Me.kind = kind
        End Sub

        Public Function Show(ParamArray args As Object()) As Boolean
            If String.IsNullOrEmpty(Answer) Then Return False
            If kind = XlBuiltInDialog.xlDialogSaveAs Then app.ActiveWorkbook.SaveAs(Answer) Else app.Workbooks.Open(Answer)
            Return True
        End Function
    End Class

    Public Class Dialogs
        Private ReadOnly app As _Application
        Friend Sub New(app As _Application)
            Me.app = app
        End Sub
        Default Public ReadOnly Property Item(Index As XlBuiltInDialog) As Dialog
            Get
                Return New Dialog(app, Index)
            End Get
        End Property
    End Class

    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly app As _Application
        Friend ReadOnly List As New List(Of Workbook)
        Private counter As Integer = 0

        Friend Sub New(app As _Application)
            Me.app = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                If TypeOf Index Is String Then Return List.First(Function(b) String.Equals(b.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public Function Add(Optional Template As Object = Nothing) As Workbook
            counter += 1
            Dim b As New Workbook(app, "Book" & counter)
            List.Add(b)
            app.Opened(b, True)
            Return b
        End Function

        ''' <summary>Opens a package file (its properties are read back, its sheets kept for the saves);
        ''' another file opens as an empty workbook under its name.</summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional Format As Object = Nothing,
                             Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing, Optional IgnoreReadOnlyRecommended As Object = Nothing,
                             Optional Origin As Object = Nothing, Optional Delimiter As Object = Nothing, Optional Editable As Object = Nothing, Optional Notify As Object = Nothing,
                             Optional Converter As Object = Nothing, Optional AddToMru As Object = Nothing, Optional Local As Object = Nothing, Optional CorruptLoad As Object = Nothing) As Workbook
            Dim path As String = IO.Path.GetFullPath(Filename)
            If Not File.Exists(path) Then Throw New FileNotFoundException("Excel cannot find " & Filename, path)
            Dim b As New Workbook(app, IO.Path.GetFileName(path))
            b.SetFullName(path)
            Try
                PackageFile.Load(path, CType(b.BuiltinDocumentProperties, DocumentProperties))
                b.Package = File.ReadAllBytes(path)
            Catch ex As InvalidDataException
            End Try
            b.ReadOnly = [ReadOnly] IsNot Nothing AndAlso CBool([ReadOnly])
            List.Add(b)
            app.RecentFiles.Note(path)
            app.Opened(b, False)
            Return b
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class _Workbook
        Private ReadOnly app As _Application
        Private fullPath As String = ""

        Public Property Name As String
        ''' <summary>
        ''' Nothing in this stub sets Saved to False, so it stays True until the host changes it,
        ''' while Excel clears it on its own whenever the workbook is edited.
        ''' </summary>
        Public Property Saved As Boolean = True
        Public Property [ReadOnly] As Boolean = False
        Public ReadOnly Property BuiltinDocumentProperties As Object = DocumentProperties.BuiltIn()
        Public ReadOnly Property CustomDocumentProperties As Object = New DocumentProperties()

        Friend Sub New(app As _Application, name As String)
            Me.app = app
            Me.Name = name
        End Sub

        Public ReadOnly Property Application As _Application
            Get
                Return app
            End Get
        End Property

        Friend Sub SetFullName(path As String)
            fullPath = path
            Name = IO.Path.GetFileName(path)
        End Sub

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

        ''' <summary>
        ''' Empty body: activating does not change ActiveWorkbook, which stays the workbook last
        ''' added or opened, while in Excel Activate makes this workbook the active one.
        ''' </summary>
        Public Sub Activate()
        End Sub

        ''' <summary>Raises WorkbookBeforeSave; a read-only or unnamed workbook cannot be saved in place.</summary>
        Public Sub Save()
            If Not app.BeforeSave(CType(CObj(Me), Workbook), fullPath = "") Then Exit Sub
            If fullPath = "" OrElse [ReadOnly] Then Throw New IOException("The workbook cannot be saved in place: " & Name)
            Write(fullPath)
            Saved = True
        End Sub

        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing,
                          Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing, Optional AccessMode As Object = Nothing,
                          Optional ConflictResolution As Object = Nothing, Optional AddToMru As Object = Nothing, Optional TextCodepage As Object = Nothing,
                          Optional TextVisualLayout As Object = Nothing, Optional Local As Object = Nothing)
            If Not app.BeforeSave(CType(CObj(Me), Workbook), False) Then Exit Sub
            ' FileFormat and the other options are ignored, so every target gets the same package
            ' layout whatever its extension, and with DisplayAlerts True no question is asked
            ' before writing over a file; Excel writes the requested format and, with alerts on,
            ' asks before overwriting.
            Dim target As String = IO.Path.GetFullPath(CStr(If(Filename, Name)))
            If File.Exists(target) AndAlso app.DisplayAlerts = False Then File.Delete(target)
            Write(target)
            SetFullName(target)
            [ReadOnly] = False
            Saved = True
            app.RecentFiles.Note(target)
        End Sub

        ''' <summary>Writes a copy; the workbook keeps its name and state.</summary>
        Public Sub SaveCopyAs(Filename As Object)
            Write(IO.Path.GetFullPath(CStr(Filename)))
        End Sub

        ' The package an opened workbook was read from; saved back with new core properties.
        Friend Package As Byte()

        Private Sub Write(path As String)
            If Package IsNot Nothing Then PackageFile.SaveOver(path, Package, CType(BuiltinDocumentProperties, DocumentProperties)) : Exit Sub
            Dim ns As XNamespace = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"
            Dim x As New XDocument(New XElement(ns + "workbook", New XElement(ns + "sheets")))
            PackageFile.Save(path, "xl/workbook.xml", "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml", x, CType(BuiltinDocumentProperties, DocumentProperties))
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            If Not app.BeforeClose(CType(CObj(Me), Workbook)) Then Exit Sub
            ' With SaveChanges omitted, unsaved changes are dropped without a prompt, while Excel,
            ' with DisplayAlerts on, asks the user whether to save them.
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) AndAlso Not Saved Then
                If Filename IsNot Nothing Then SaveAs(Filename) Else Save()
            End If
            app.Workbooks.List.Remove(CType(CObj(Me), Workbook))
        End Sub
    End Class

    Public Class Workbook
        Inherits _Workbook
        Friend Sub New(app As _Application, name As String)
            MyBase.New(app, name)
        End Sub
    End Class

End Namespace
