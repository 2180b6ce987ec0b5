' Stand-in for the document library that docMerger uses (a paid, licensed product that is not
' part of this repository). Working replacement written from docMerger's calls only: an in-memory
' node tree (Document, Section, Body, HeaderFooter, Paragraph, Run, fields, tables) with live
' child collections, Clone, Remove, import, text ranges and visitors. Reading and writing .docx
' is handed on to DocumentFormat.OpenXml (Docx.vb).
Imports System.IO
Imports System.Text
Imports DocumentFormat.OpenXml
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace Aspose.Words

    Public Enum NodeType
        Any = 0
        Document
        Section
        Body
        HeaderFooter
        Table
        Row
        Cell
        Paragraph
        Run
        FieldStart
        FieldSeparator
        FieldEnd
        FormField
        Shape
    End Enum

    Public Enum VisitorAction
        [Continue]
        SkipThisNode
        [Stop]
    End Enum

    Public Enum SaveFormat
        Unknown
        Docx
        Text
    End Enum

    Public Enum SectionStart
        Continuous
        NewColumn
        NewPage
        EvenPage
        OddPage
    End Enum

    Public Enum ImportFormatMode
        UseDestinationStyles
        KeepSourceFormatting
        KeepDifferentStyles
    End Enum

    Public Enum HeaderFooterType
        HeaderEven
        HeaderPrimary
        FooterEven
        FooterPrimary
        HeaderFirst
        FooterFirst
    End Enum

    Public Enum Underline
        None
        [Single]
        Words
        [Double]
        Dotted
        Thick
        Dash
        Wavy
    End Enum

    Public NotInheritable Class ControlChar
        Public Const Cell As String = ChrW(7)
        Public Const Tab As String = ChrW(9)
        Public Const LineBreak As String = ChrW(11)
        Public Const PageBreak As String = ChrW(12)
        Public Const SectionBreak As String = ChrW(12)
        Public Const ParagraphBreak As String = ChrW(13)
        Public Const Cr As String = ChrW(13)
        Public Const CrLf As String = ChrW(13) & ChrW(10)
        Public Const ColumnBreak As String = ChrW(14)
        Public Const FieldStartChar As String = ChrW(19)
        Public Const FieldSeparatorChar As String = ChrW(20)
        Public Const FieldEndChar As String = ChrW(21)
        Private Sub New()
        End Sub
    End Class

    Public MustInherit Class Node
        Friend mDoc As Document
        Friend mParent As CompositeNode

        Protected Sub New(doc As Document)
            mDoc = doc
        End Sub

        Public MustOverride ReadOnly Property NodeType As NodeType
        Public MustOverride Function Accept(visitor As DocumentVisitor) As Boolean

        Public ReadOnly Property Document As Document
            Get
                Return mDoc
            End Get
        End Property

        Public ReadOnly Property ParentNode As CompositeNode
            Get
                Return mParent
            End Get
        End Property

        Public ReadOnly Property NextSibling As Node
            Get
                If mParent Is Nothing Then Return Nothing
                Dim i = mParent.mChildren.IndexOf(Me)
                Return If(i + 1 < mParent.mChildren.Count, mParent.mChildren(i + 1), Nothing)
            End Get
        End Property

        Public ReadOnly Property PreviousSibling As Node
            Get
                If mParent Is Nothing Then Return Nothing
                Dim i = mParent.mChildren.IndexOf(Me)
                Return If(i > 0, mParent.mChildren(i - 1), Nothing)
            End Get
        End Property

        Public ReadOnly Property Range As Range
            Get
                Return New Range(Me)
            End Get
        End Property

        Public Sub Remove()
            If mParent IsNot Nothing Then mParent.RemoveChild(Me)
        End Sub

        Public Function Clone(isCloneChildren As Boolean) As Node
            Dim n = DirectCast(MemberwiseClone(), Node)
            n.mParent = Nothing
            n.CopyState(isCloneChildren)
            Return n
        End Function

        ''' <summary>Copies what MemberwiseClone shares: formatting elements and children.</summary>
        Friend Overridable Sub CopyState(deep As Boolean)
        End Sub

        Friend Overridable Sub SetDocument(doc As Document)
            mDoc = doc
        End Sub

        ''' <summary>Text with the control characters of the model: paragraph, cell and section ends.</summary>
        Public Overridable Function GetText() As String
            Return ""
        End Function

        ''' <summary>Text as a plain-text export shows it: field codes left out, paragraphs end in CRLF.</summary>
        Friend Overridable Sub AppendPlain(sb As StringBuilder)
        End Sub

        ''' <summary>
        ''' The library can render a node in many save formats; this stub renders only plain text
        ''' and throws NotSupportedException for any other format.
        ''' </summary>
        Public Overloads Function ToString(format As SaveFormat) As String
            If format <> SaveFormat.Text Then Throw New NotSupportedException("Only SaveFormat.Text is supported by ToString.")
            Dim sb As New StringBuilder
            AppendPlain(sb)
            Return sb.ToString()
        End Function

        Friend Function Ancestor(Of T As Node)() As T
            Dim p As Node = mParent
            While p IsNot Nothing AndAlso Not TypeOf p Is T
                p = p.mParent
            End While
            Return DirectCast(p, T)
        End Function
    End Class

    Public MustInherit Class CompositeNode
        Inherits Node
        Implements IEnumerable

        Friend mChildren As New List(Of Node)

        Protected Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public ReadOnly Property ChildNodes As NodeCollection
            Get
                Return New NodeCollection(Me, NodeType.Any, False)
            End Get
        End Property

        Public ReadOnly Property FirstChild As Node
            Get
                Return If(mChildren.Count > 0, mChildren(0), Nothing)
            End Get
        End Property

        Public ReadOnly Property LastChild As Node
            Get
                Return If(mChildren.Count > 0, mChildren(mChildren.Count - 1), Nothing)
            End Get
        End Property

        Public ReadOnly Property HasChildNodes As Boolean
            Get
                Return mChildren.Count > 0
            End Get
        End Property

        Public Function AppendChild(newChild As Node) As Node
            Return InsertAt(mChildren.Count, newChild)
        End Function

        Public Function PrependChild(newChild As Node) As Node
            Return InsertAt(0, newChild)
        End Function

        Public Function InsertBefore(newChild As Node, refChild As Node) As Node
            If refChild Is Nothing Then Return AppendChild(newChild)
            newChild.Remove()
            Return InsertAt(IndexOfChild(refChild), newChild)
        End Function

        Public Function InsertAfter(newChild As Node, refChild As Node) As Node
            If refChild Is Nothing Then Return PrependChild(newChild)
            newChild.Remove()
            Return InsertAt(IndexOfChild(refChild) + 1, newChild)
        End Function

        Private Function IndexOfChild(refChild As Node) As Integer
            Dim i = mChildren.IndexOf(refChild)
            If i < 0 Then Throw New ArgumentException("The reference node is not a child of this node.")
            Return i
        End Function

        ''' <summary>
        ''' The library throws when the node was created by another document or is not a valid child
        ''' for this node type. No such check is made here: any node is accepted, and its Document
        ''' is left as it was.
        ''' </summary>
        Private Function InsertAt(index As Integer, newChild As Node) As Node
            If newChild.mParent IsNot Nothing Then
                newChild.Remove()
                index = System.Math.Min(index, mChildren.Count)
            End If
            newChild.mParent = Me
            mChildren.Insert(index, newChild)
            Return newChild
        End Function

        Public Function RemoveChild(oldChild As Node) As Node
            If mChildren.Remove(oldChild) Then oldChild.mParent = Nothing
            Return oldChild
        End Function

        Public Sub RemoveAllChildren()
            For Each c In mChildren
                c.mParent = Nothing
            Next
            mChildren.Clear()
        End Sub

        Public Function GetChildNodes(type As NodeType, isDeep As Boolean) As NodeCollection
            Return New NodeCollection(Me, type, isDeep)
        End Function

        ''' <summary>Only the form "//Name" (all descendants of one node type) is understood.</summary>
        Public Function SelectNodes(xpath As String) As NodeList
            ' A path with a second step or a predicate, such as "//Body/Paragraph", makes
            ' Enum.Parse throw ArgumentException in this stub, where the library evaluates it as
            ' XPath.
            Dim name = xpath.TrimStart("/"c)
            Dim type = DirectCast([Enum].Parse(GetType(NodeType), name, True), NodeType)
            Return New NodeList(New NodeCollection(Me, type, True).Items())
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return ChildNodes.GetEnumerator()
        End Function

        Friend Overrides Sub CopyState(deep As Boolean)
            Dim old = mChildren
            mChildren = New List(Of Node)
            If deep Then
                For Each c In old
                    AppendChild(c.Clone(True))
                Next
            End If
        End Sub

        Friend Overrides Sub SetDocument(doc As Document)
            mDoc = doc
            For Each c In mChildren
                c.SetDocument(doc)
            Next
        End Sub

        Public Overrides Function GetText() As String
            Dim sb As New StringBuilder
            For Each c In mChildren
                sb.Append(c.GetText())
            Next
            Return sb.ToString()
        End Function

        Friend Overrides Sub AppendPlain(sb As StringBuilder)
            For Each c In mChildren
                c.AppendPlain(sb)
            Next
        End Sub

        ''' <summary>Visits start, a snapshot of the children (so visitors may remove nodes), then end.</summary>
        Friend Function AcceptCore(visitor As DocumentVisitor, startAction As VisitorAction, endAction As Func(Of VisitorAction)) As Boolean
            If startAction = VisitorAction.Stop Then Return False
            If startAction = VisitorAction.SkipThisNode Then Return True
            For Each c In mChildren.ToList()
                If Not c.Accept(visitor) Then Return False
            Next
            Return endAction() <> VisitorAction.Stop
        End Function
    End Class

    ''' <summary>
    ''' A live view of the children (or descendants) of one node, filtered by type. Enumeration
    ''' moves on from the current node, so nodes inserted before it or removed are tolerated.
    ''' </summary>
    Public Class NodeCollection
        Implements IEnumerable

        Friend ReadOnly mOwner As CompositeNode
        Friend ReadOnly mType As NodeType
        Friend ReadOnly mDeep As Boolean

        Friend Sub New(owner As CompositeNode, type As NodeType, deep As Boolean)
            mOwner = owner
            mType = type
            mDeep = deep
        End Sub

        Friend Function Items() As List(Of Node)
            Dim l As New List(Of Node)
            If mOwner IsNot Nothing Then Collect(mOwner, l)
            Return l
        End Function

        Private Sub Collect(c As CompositeNode, l As List(Of Node))
            For Each k In c.mChildren
                If mType = NodeType.Any OrElse k.NodeType = mType Then l.Add(k)
                If mDeep AndAlso TypeOf k Is CompositeNode Then Collect(DirectCast(k, CompositeNode), l)
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Node
            Get
                Dim l = Items()
                If index < 0 Then index += l.Count
                Return If(index >= 0 AndAlso index < l.Count, l(index), Nothing)
            End Get
        End Property

        Public Sub Add(node As Node)
            mOwner.AppendChild(node)
        End Sub

        Public Sub Insert(index As Integer, node As Node)
            Dim l = Items()
            If index >= l.Count Then
                mOwner.AppendChild(node)
            Else
                l(index).ParentNode.InsertBefore(node, l(index))
            End If
        End Sub

        Public Sub Remove(node As Node)
            node.Remove()
        End Sub

        Public Sub RemoveAt(index As Integer)
            Items()(index).Remove()
        End Sub

        Public Sub Clear()
            For Each n In Items()
                n.Remove()
            Next
        End Sub

        Public Function IndexOf(node As Node) As Integer
            Return Items().IndexOf(node)
        End Function

        Public Function ToArray() As Node()
            Return Items().ToArray()
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New LiveEnumerator(Me)
        End Function

        Private Class LiveEnumerator
            Implements IEnumerator
            Private ReadOnly mColl As NodeCollection
            Private mCur As Node
            Private mIdx As Integer = -1

            Public Sub New(coll As NodeCollection)
                mColl = coll
            End Sub

            Public ReadOnly Property Current As Object Implements IEnumerator.Current
                Get
                    Return mCur
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
                Dim l = mColl.Items()
                If mIdx < 0 Then
                    mIdx = 0
                Else
                    Dim p = l.IndexOf(mCur)
                    ' A removed current node leaves its successor at the old index.
                    mIdx = If(p >= 0, p + 1, mIdx)
                End If
                mCur = If(mIdx < l.Count, l(mIdx), Nothing)
                Return mCur IsNot Nothing
            End Function

            Public Sub Reset() Implements IEnumerator.Reset
                mIdx = -1
                mCur = Nothing
            End Sub
        End Class
    End Class

    Public Class NodeCollection(Of T As Node)
        Inherits NodeCollection

        Friend Sub New(owner As CompositeNode, type As NodeType, deep As Boolean)
            MyBase.New(owner, type, deep)
        End Sub

        Default Public Shadows ReadOnly Property Item(index As Integer) As T
            Get
                Return DirectCast(MyBase.Item(index), T)
            End Get
        End Property
    End Class

    Public Class NodeList
        Implements IEnumerable
        Private ReadOnly mNodes As List(Of Node)

        Friend Sub New(nodes As List(Of Node))
            mNodes = nodes
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mNodes.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Node
            Get
                Return mNodes(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mNodes.GetEnumerator()
        End Function
    End Class

    Public Class Document
        Inherits CompositeNode

        ''' <summary>The .docx the document was read from; Save writes into a copy of it.</summary>
        Friend mPackage As Byte()
        Private mProps As New Properties.BuiltInDocumentProperties
        Private ReadOnly mCompat As New Settings.CompatibilityOptions

        Public Property AutomaticallyUpdateSyles As Boolean

        Public Sub New()
            MyBase.New(Nothing)
            mDoc = Me
            Dim s As New Section(Me)
            s.AppendChild(New Body(Me))
            s.Body.AppendChild(New Paragraph(Me))
            AppendChild(s)
        End Sub

        Public Sub New(fileName As String)
            Me.New(fileName, Nothing)
        End Sub

        ''' <summary>
        ''' loadOptions is ignored in this stub, so its Encoding has no effect, unlike the library.
        ''' </summary>
        Public Sub New(fileName As String, loadOptions As LoadOptions)
            MyBase.New(Nothing)
            mDoc = Me
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim ms As New MemoryStream
                fs.CopyTo(ms)
                mPackage = ms.ToArray()
            End Using
            Docx.Load(Me, mPackage)
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.Document
            End Get
        End Property

        Public ReadOnly Property Sections As NodeCollection(Of Section)
            Get
                Return New NodeCollection(Of Section)(Me, NodeType.Section, False)
            End Get
        End Property

        Public ReadOnly Property FirstSection As Section
            Get
                Return Sections(0)
            End Get
        End Property

        Public ReadOnly Property LastSection As Section
            Get
                Return Sections(-1)
            End Get
        End Property

        Public ReadOnly Property BuiltInDocumentProperties As Properties.BuiltInDocumentProperties
            Get
                Return mProps
            End Get
        End Property

        Public ReadOnly Property CompatibilityOptions As Settings.CompatibilityOptions
            Get
                Return mCompat
            End Get
        End Property

        ''' <summary>No layout engine: pages are counted from page breaks and new-page sections.</summary>
        Public ReadOnly Property PageCount As Integer
            Get
                Dim n = 1 + CountOf(GetText(), ControlChar.PageBreak) - Sections.Count
                For Each s In Sections.Items().Skip(1)
                    If DirectCast(s, Section).PageSetup.SectionStart <> SectionStart.Continuous Then n += 1
                Next
                Return System.Math.Max(1, n)
            End Get
        End Property

        Private Shared Function CountOf(s As String, c As String) As Integer
            Return s.Length - s.Replace(c, "").Length
        End Function

        Public Overloads Function Clone() As Document
            Return DirectCast(Clone(True), Document)
        End Function

        Friend Overrides Sub CopyState(deep As Boolean)
            MyBase.CopyState(deep)
            mProps = mProps.Copy()
            SetDocument(Me)
        End Sub

        Public Function ImportNode(srcNode As Node, isImportChildren As Boolean) As Node
            Dim n = srcNode.Clone(isImportChildren)
            n.SetDocument(Me)
            Return n
        End Function

        ''' <summary>
        ''' The import mode is ignored here: every mode gives the same plain clone. The library uses
        ''' the mode to decide how source styles are mapped into this document.
        ''' </summary>
        Public Function ImportNode(srcNode As Node, isImportChildren As Boolean, importFormatMode As ImportFormatMode) As Node
            Return ImportNode(srcNode, isImportChildren)
        End Function

        ''' <summary>
        ''' importFormatMode is ignored here as well, so styles of the source are not merged or
        ''' renamed as the library would do for the chosen mode.
        ''' </summary>
        Public Sub AppendDocument(srcDoc As Document, importFormatMode As ImportFormatMode)
            For Each s In srcDoc.Sections.Items()
                AppendChild(ImportNode(s, True))
            Next
        End Sub

        ''' <summary>No layout engine, so there is nothing to lay out.</summary>
        Public Sub UpdatePageLayout()
        End Sub

        ''' <summary>Field results are kept as stored; nothing is recalculated.</summary>
        Public Sub UpdateFields()
        End Sub

        ''' <summary>Unused styles and lists are kept as they are in the package.</summary>
        Public Sub Cleanup()
        End Sub

        Public Sub Save(fileName As String)
            ' Only a .txt extension selects text. Any other extension, .pdf or .html for instance,
            ' is written as .docx, whereas the library saves in the format the extension names.
            Save(fileName, If(Path.GetExtension(fileName).ToLower() = ".txt", SaveFormat.Text, SaveFormat.Docx))
        End Sub

        Public Sub Save(fileName As String, saveFormat As SaveFormat)
            If saveFormat = SaveFormat.Text Then
                File.WriteAllText(fileName, ToString(SaveFormat.Text))
            Else
                File.WriteAllBytes(fileName, Docx.Save(Me))
            End If
        End Sub

        Public Sub Save(fileName As String, saveOptions As Saving.SaveOptions)
            Save(fileName, saveOptions.SaveFormat)
        End Sub

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return AcceptCore(visitor, visitor.VisitDocumentStart(Me), Function() visitor.VisitDocumentEnd(Me))
        End Function
    End Class

    Public Class Section
        Inherits CompositeNode
        Friend mSectPr As W.SectionProperties

        Public Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.Section
            End Get
        End Property

        Public ReadOnly Property Body As Body
            Get
                Return DirectCast(mChildren.FirstOrDefault(Function(c) TypeOf c Is Body), Body)
            End Get
        End Property

        Public ReadOnly Property HeadersFooters As NodeCollection(Of HeaderFooter)
            Get
                Return New NodeCollection(Of HeaderFooter)(Me, NodeType.HeaderFooter, False)
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                If mSectPr Is Nothing Then mSectPr = New W.SectionProperties()
                Return New PageSetup(mSectPr)
            End Get
        End Property

        Friend Overrides Sub CopyState(deep As Boolean)
            MyBase.CopyState(deep)
            If mSectPr IsNot Nothing Then mSectPr = DirectCast(mSectPr.CloneNode(True), W.SectionProperties)
        End Sub

        Friend Overrides Sub AppendPlain(sb As StringBuilder)
            If Body IsNot Nothing Then Body.AppendPlain(sb)
        End Sub

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return AcceptCore(visitor, visitor.VisitSectionStart(Me), Function() visitor.VisitSectionEnd(Me))
        End Function
    End Class

    ''' <summary>Body, header, footer and cell: containers of paragraphs and tables.</summary>
    Public MustInherit Class Story
        Inherits CompositeNode

        Protected Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public ReadOnly Property Paragraphs As NodeCollection(Of Paragraph)
            Get
                Return New NodeCollection(Of Paragraph)(Me, NodeType.Paragraph, False)
            End Get
        End Property

        Public ReadOnly Property Tables As NodeCollection(Of Tables.Table)
            Get
                Return New NodeCollection(Of Tables.Table)(Me, NodeType.Table, False)
            End Get
        End Property

        Public ReadOnly Property FirstParagraph As Paragraph
            Get
                Return Paragraphs(0)
            End Get
        End Property

        Public ReadOnly Property LastParagraph As Paragraph
            Get
                Return Paragraphs(-1)
            End Get
        End Property
    End Class

    Public Class Body
        Inherits Story

        Public Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.Body
            End Get
        End Property

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return AcceptCore(visitor, visitor.VisitBodyStart(Me), Function() visitor.VisitBodyEnd(Me))
        End Function
    End Class

    Public Class HeaderFooter
        Inherits Story
        Private ReadOnly mType As HeaderFooterType
        ''' <summary>Relationship id of the part it was read from, and that part's package.</summary>
        Friend mPartId As String
        Friend mPackage As Byte()

        Public Sub New(doc As Document, headerFooterType As HeaderFooterType)
            MyBase.New(doc)
            mType = headerFooterType
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.HeaderFooter
            End Get
        End Property

        Public ReadOnly Property HeaderFooterType As HeaderFooterType
            Get
                Return mType
            End Get
        End Property

        Public ReadOnly Property IsHeader As Boolean
            Get
                Return mType = HeaderFooterType.HeaderPrimary OrElse mType = HeaderFooterType.HeaderFirst OrElse mType = HeaderFooterType.HeaderEven
            End Get
        End Property

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return AcceptCore(visitor, visitor.VisitHeaderFooterStart(Me), Function() visitor.VisitHeaderFooterEnd(Me))
        End Function
    End Class

    Public Class Paragraph
        Inherits CompositeNode
        Friend mPPr As W.ParagraphProperties

        Public Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.Paragraph
            End Get
        End Property

        Public ReadOnly Property Runs As NodeCollection(Of Run)
            Get
                Return New NodeCollection(Of Run)(Me, NodeType.Run, False)
            End Get
        End Property

        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return New ParagraphFormat(EnsurePPr())
            End Get
        End Property

        Public ReadOnly Property ParagraphBreakFont As Font
            Get
                Return New Font(Function()
                                    Dim p = EnsurePPr()
                                    If p.ParagraphMarkRunProperties Is Nothing Then Docx.Put(p, New W.ParagraphMarkRunProperties())
                                    Return p.ParagraphMarkRunProperties
                                End Function)
            End Get
        End Property

        Private Function EnsurePPr() As W.ParagraphProperties
            If mPPr Is Nothing Then mPPr = New W.ParagraphProperties()
            Return mPPr
        End Function

        Friend Overrides Sub CopyState(deep As Boolean)
            MyBase.CopyState(deep)
            If mPPr IsNot Nothing Then mPPr = DirectCast(mPPr.CloneNode(True), W.ParagraphProperties)
        End Sub

        Public Overrides Function GetText() As String
            Dim last = NextSibling Is Nothing
            Dim endChar = ControlChar.ParagraphBreak
            If last AndAlso TypeOf mParent Is Tables.Cell Then endChar = ControlChar.Cell
            If last AndAlso TypeOf mParent Is Body Then endChar = ControlChar.SectionBreak
            Return MyBase.GetText() & endChar
        End Function

        Friend Overrides Sub AppendPlain(sb As StringBuilder)
            ' True on the stack while inside a field code, False inside a field result.
            Dim fields As New Stack(Of Boolean)
            For Each c In mChildren
                Select Case c.NodeType
                    Case NodeType.FieldStart
                        fields.Push(True)
                    Case NodeType.FieldSeparator
                        If fields.Count > 0 Then fields.Pop()
                        fields.Push(False)
                    Case NodeType.FieldEnd
                        If fields.Count > 0 Then fields.Pop()
                    Case NodeType.Run
                        If Not fields.Contains(True) Then sb.Append(DirectCast(c, Run).Text)
                End Select
            Next
            sb.Append(vbCrLf)
        End Sub

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return AcceptCore(visitor, visitor.VisitParagraphStart(Me), Function() visitor.VisitParagraphEnd(Me))
        End Function
    End Class

    ''' <summary>An inline node with run formatting: runs, field characters, form fields, shapes.</summary>
    Public MustInherit Class Inline
        Inherits Node
        Friend mRPr As W.RunProperties

        Protected Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Function()
                                    If mRPr Is Nothing Then mRPr = New W.RunProperties()
                                    Return mRPr
                                End Function)
            End Get
        End Property

        Public ReadOnly Property ParentParagraph As Paragraph
            Get
                Return TryCast(mParent, Paragraph)
            End Get
        End Property

        Friend Overrides Sub CopyState(deep As Boolean)
            If mRPr IsNot Nothing Then mRPr = DirectCast(mRPr.CloneNode(True), W.RunProperties)
        End Sub
    End Class

    Public Class Run
        Inherits Inline
        Private mText As String = ""

        Public Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public Sub New(doc As Document, text As String)
            MyBase.New(doc)
            Me.Text = text
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.Run
            End Get
        End Property

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = If(value, "")
            End Set
        End Property

        Public Overrides Function GetText() As String
            Return mText
        End Function

        Friend Overrides Sub AppendPlain(sb As StringBuilder)
            sb.Append(mText)
        End Sub

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return visitor.VisitRun(Me) <> VisitorAction.Stop
        End Function
    End Class

    Public MustInherit Class DocumentVisitor
        Public Overridable Function VisitDocumentStart(doc As Document) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitDocumentEnd(doc As Document) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitSectionStart(section As Section) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitSectionEnd(section As Section) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitBodyStart(body As Body) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitBodyEnd(body As Body) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitHeaderFooterStart(headerFooter As HeaderFooter) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitHeaderFooterEnd(headerFooter As HeaderFooter) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitParagraphStart(paragraph As Paragraph) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitParagraphEnd(paragraph As Paragraph) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitRun(run As Run) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitTableStart(table As Tables.Table) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitTableEnd(table As Tables.Table) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitRowStart(row As Tables.Row) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitRowEnd(row As Tables.Row) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitCellStart(cell As Tables.Cell) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitCellEnd(cell As Tables.Cell) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitFieldStart(fieldStart As Fields.FieldStart) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitFieldSeparator(fieldSeparator As Fields.FieldSeparator) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitFieldEnd(fieldEnd As Fields.FieldEnd) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitFormField(formField As Fields.FormField) As VisitorAction
            Return VisitorAction.Continue
        End Function
        Public Overridable Function VisitShapeStart(shape As Drawing.Shape) As VisitorAction
            Return VisitorAction.Continue
        End Function
    End Class

End Namespace

Namespace Aspose.Words.Tables

    Public Class Table
        Inherits CompositeNode
        Friend mTblPr As W.TableProperties
        Friend mGrid As W.TableGrid

        Public Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.Table
            End Get
        End Property

        Public ReadOnly Property Rows As NodeCollection(Of Row)
            Get
                Return New NodeCollection(Of Row)(Me, NodeType.Row, False)
            End Get
        End Property

        Public ReadOnly Property FirstRow As Row
            Get
                Return Rows(0)
            End Get
        End Property

        Public ReadOnly Property LastRow As Row
            Get
                Return Rows(-1)
            End Get
        End Property

        Friend Overrides Sub CopyState(deep As Boolean)
            MyBase.CopyState(deep)
            If mTblPr IsNot Nothing Then mTblPr = DirectCast(mTblPr.CloneNode(True), W.TableProperties)
            If mGrid IsNot Nothing Then mGrid = DirectCast(mGrid.CloneNode(True), W.TableGrid)
        End Sub

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return AcceptCore(visitor, visitor.VisitTableStart(Me), Function() visitor.VisitTableEnd(Me))
        End Function
    End Class

    Public Class Row
        Inherits CompositeNode
        Friend mTrPr As W.TableRowProperties

        Public Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.Row
            End Get
        End Property

        Public ReadOnly Property Cells As NodeCollection(Of Cell)
            Get
                Return New NodeCollection(Of Cell)(Me, NodeType.Cell, False)
            End Get
        End Property

        Public ReadOnly Property ParentTable As Table
            Get
                Return TryCast(mParent, Table)
            End Get
        End Property

        Public ReadOnly Property IsFirstRow As Boolean
            Get
                Return PreviousSibling Is Nothing
            End Get
        End Property

        Public ReadOnly Property IsLastRow As Boolean
            Get
                Return NextSibling Is Nothing
            End Get
        End Property

        Public ReadOnly Property FirstCell As Cell
            Get
                Return Cells(0)
            End Get
        End Property

        Friend Overrides Sub CopyState(deep As Boolean)
            MyBase.CopyState(deep)
            If mTrPr IsNot Nothing Then mTrPr = DirectCast(mTrPr.CloneNode(True), W.TableRowProperties)
        End Sub

        Public Overrides Function GetText() As String
            Return MyBase.GetText() & ControlChar.Cell
        End Function

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return AcceptCore(visitor, visitor.VisitRowStart(Me), Function() visitor.VisitRowEnd(Me))
        End Function
    End Class

    Public Class Cell
        Inherits Story
        Friend mTcPr As W.TableCellProperties

        Public Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.Cell
            End Get
        End Property

        Public ReadOnly Property ParentRow As Row
            Get
                Return TryCast(mParent, Row)
            End Get
        End Property

        Public ReadOnly Property IsFirstCell As Boolean
            Get
                Return PreviousSibling Is Nothing
            End Get
        End Property

        Friend Overrides Sub CopyState(deep As Boolean)
            MyBase.CopyState(deep)
            If mTcPr IsNot Nothing Then mTcPr = DirectCast(mTcPr.CloneNode(True), W.TableCellProperties)
        End Sub

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return AcceptCore(visitor, visitor.VisitCellStart(Me), Function() visitor.VisitCellEnd(Me))
        End Function
    End Class

End Namespace

Namespace Aspose.Words.Fields

    Public Enum FieldType
        FieldNone
        FieldHyperlink
        FieldPage
        FieldNumPages
        FieldDate
        FieldMergeField
        FieldToc
        FieldFormText
        FieldFormCheckBox
        FieldFormDropDown
        FieldIf
        FieldRef
        FieldUnknown
    End Enum

    Public MustInherit Class FieldChar
        Inherits Inline
        ''' <summary>The w:fldChar element as read (keeps form field data).</summary>
        Friend mFldChar As W.FieldChar

        Protected Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Friend Overrides Sub CopyState(deep As Boolean)
            MyBase.CopyState(deep)
            If mFldChar IsNot Nothing Then mFldChar = DirectCast(mFldChar.CloneNode(True), W.FieldChar)
        End Sub
    End Class

    Public Class FieldStart
        Inherits FieldChar

        Public Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.FieldStart
            End Get
        End Property

        ''' <summary>Taken from the first word of the field code that follows.</summary>
        Public ReadOnly Property FieldType As FieldType
            Get
                ' The type is worked out from the code text each time it is read, and only the
                ' keywords below are recognised, in any letter case. The library keeps the type on
                ' the node and knows many more field types, so a code such as SEQ reads as
                ' FieldUnknown here.
                Dim code As New StringBuilder
                Dim n = NextSibling
                While n IsNot Nothing AndAlso n.NodeType <> NodeType.FieldSeparator AndAlso n.NodeType <> NodeType.FieldEnd
                    If n.NodeType = NodeType.Run Then code.Append(DirectCast(n, Run).Text)
                    n = n.NextSibling
                End While
                Dim word = code.ToString().Trim().Split(" "c)(0).ToUpperInvariant()
                Select Case word
                    Case "" : Return FieldType.FieldNone
                    Case "HYPERLINK" : Return FieldType.FieldHyperlink
                    Case "NUMPAGES" : Return FieldType.FieldNumPages
                    Case "MERGEFIELD" : Return FieldType.FieldMergeField
                    Case "FORMTEXT" : Return FieldType.FieldFormText
                    Case "FORMCHECKBOX" : Return FieldType.FieldFormCheckBox
                    Case "FORMDROPDOWN" : Return FieldType.FieldFormDropDown
                    Case "PAGE", "DATE", "TOC", "IF", "REF"
                        Return DirectCast([Enum].Parse(GetType(FieldType), "Field" & word, True), FieldType)
                    Case Else : Return FieldType.FieldUnknown
                End Select
            End Get
        End Property

        Public Overrides Function GetText() As String
            Return ControlChar.FieldStartChar
        End Function

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return visitor.VisitFieldStart(Me) <> VisitorAction.Stop
        End Function
    End Class

    Public Class FieldSeparator
        Inherits FieldChar

        Public Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.FieldSeparator
            End Get
        End Property

        Public Overrides Function GetText() As String
            Return ControlChar.FieldSeparatorChar
        End Function

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return visitor.VisitFieldSeparator(Me) <> VisitorAction.Stop
        End Function
    End Class

    Public Class FieldEnd
        Inherits FieldChar

        Public Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.FieldEnd
            End Get
        End Property

        Public Overrides Function GetText() As String
            Return ControlChar.FieldEndChar
        End Function

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return visitor.VisitFieldEnd(Me) <> VisitorAction.Stop
        End Function
    End Class

    ''' <summary>Marks a legacy form field; its data stays with the field start (w:ffData).</summary>
    Public Class FormField
        Inherits Inline

        Public Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public Property Name As String = ""

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.FormField
            End Get
        End Property

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            Return visitor.VisitFormField(Me) <> VisitorAction.Stop
        End Function
    End Class

End Namespace

Namespace Aspose.Words.Drawing

    ''' <summary>A drawing, picture or object kept as the run XML it was read from.</summary>
    Public Class Shape
        Inherits Inline
        Friend mXml As String
        ''' <summary>Package and part the XML belongs to; its relationship ids are valid only there.</summary>
        Friend mPackage As Byte()
        Friend mPartUri As String

        Public Sub New(doc As Document)
            MyBase.New(doc)
        End Sub

        Public Overrides ReadOnly Property NodeType As NodeType
            Get
                Return NodeType.Shape
            End Get
        End Property

        Public Overrides Function Accept(visitor As DocumentVisitor) As Boolean
            ' Only VisitShapeStart is called, and the shape has no children. In the library a
            ' shape is a composite node whose contents, such as text box paragraphs, are visited
            ' before VisitShapeEnd.
            Return visitor.VisitShapeStart(Me) <> VisitorAction.Stop
        End Function
    End Class

End Namespace
