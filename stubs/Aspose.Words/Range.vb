' Stand-in for the document library that docMerger uses: text ranges with find and replace
' (strings, regular expressions, options, a replacing callback) and the document builder.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Aspose.Words

    Public Enum FindReplaceDirection
        Forward
        Backward
    End Enum

    Public Class Range
        Private ReadOnly mNode As Node

        Friend Sub New(node As Node)
            mNode = node
        End Sub

        Public ReadOnly Property Text As String
            Get
                Return mNode.GetText()
            End Get
        End Property

        Public ReadOnly Property FormFields As NodeCollection(Of Fields.FormField)
            Get
                Return New NodeCollection(Of Fields.FormField)(TryCast(mNode, CompositeNode), NodeType.FormField, True)
            End Get
        End Property

        Public Function Replace(pattern As String, replacement As String) As Integer
            Return Replace(pattern, replacement, New Replacing.FindReplaceOptions())
        End Function

        Public Function Replace(pattern As String, replacement As String, options As Replacing.FindReplaceOptions) As Integer
            If String.IsNullOrEmpty(pattern) Then Throw New ArgumentException("The pattern is empty.")
            ' Text patterns are escaped and matched literally here, so the &p, &b and &&
            ' metacharacters that Aspose.Words expands in a string pattern are not recognized.
            Return Replace(New Regex(Regex.Escape(pattern)), replacement, options, False)
        End Function

        Public Function Replace(pattern As Regex, replacement As String, options As Replacing.FindReplaceOptions) As Integer
            Return Replace(pattern, replacement, options, options.UseSubstitutions)
        End Function

        ''' <summary>
        ''' Matches within each paragraph over the text of its runs, so a match may span runs: the
        ''' first run keeps its formatting and takes the replacement, runs wholly inside the match
        ''' are removed and the last one is cut.
        ''' </summary>
        Private Function Replace(pattern As Regex, replacement As String, options As Replacing.FindReplaceOptions, substitute As Boolean) As Integer
            If options Is Nothing Then options = New Replacing.FindReplaceOptions()
            Dim rx = If(options.MatchCase, pattern, New Regex(pattern.ToString(), pattern.Options Or RegexOptions.IgnoreCase))
            If options.FindWholeWordsOnly Then rx = New Regex("(?<!\w)(?:" & rx.ToString() & ")(?!\w)", rx.Options)
            Dim segments As New List(Of List(Of Run))
            If TypeOf mNode Is Run Then
                segments.Add(New List(Of Run) From {DirectCast(mNode, Run)})
            ElseIf TypeOf mNode Is Paragraph Then
                segments.Add(RunsOf(DirectCast(mNode, Paragraph)))
            ElseIf TypeOf mNode Is CompositeNode Then
                For Each p In DirectCast(mNode, CompositeNode).GetChildNodes(NodeType.Paragraph, True).Items()
                    segments.Add(RunsOf(DirectCast(p, Paragraph)))
                Next
            End If
            Dim count = 0
            For Each runs In segments
                Dim text = String.Concat(runs.Select(Function(r) r.Text))
                Dim edits As New List(Of Tuple(Of Integer, Integer, String))
                Dim stopAll = False
                For Each m As Match In rx.Matches(text)
                    If m.Length = 0 Then Continue For
                    Dim repl = If(substitute, m.Result(replacement), replacement)
                    If options.ReplacingCallback IsNot Nothing Then
                        Dim pos = 0, at As Run = runs(0)
                        For Each r In runs
                            If m.Index < pos + r.Text.Length Then at = r : Exit For
                            pos += r.Text.Length
                        Next
                        Dim args As New Replacing.ReplacingArgs(m, at, m.Index - pos, repl)
                        Dim action = options.ReplacingCallback.Replacing(args)
                        If action = Replacing.ReplaceAction.Stop Then stopAll = True : Exit For
                        If action = Replacing.ReplaceAction.Skip Then Continue For
                        repl = args.Replacement
                    End If
                    edits.Add(Tuple.Create(m.Index, m.Length, If(repl, "")))
                Next
                ' Applied back to front, so earlier positions stay valid.
                For i = edits.Count - 1 To 0 Step -1
                    Apply(runs, edits(i).Item1, edits(i).Item2, edits(i).Item3)
                Next
                count += edits.Count
                If stopAll Then Exit For
            Next
            Return count
        End Function

        Private Shared Function RunsOf(p As Paragraph) As List(Of Run)
            Return p.Runs.Items().Cast(Of Run)().ToList()
        End Function

        Private Shared Sub Apply(runs As List(Of Run), start As Integer, length As Integer, repl As String)
            Dim pos = 0, started = False, finish = start + length
            For Each r In runs
                If r.ParentNode Is Nothing AndAlso runs.Count > 1 Then Continue For
                Dim t = r.Text, rs = pos, re = pos + t.Length
                pos = re
                If Not started Then
                    If start >= re Then Continue For
                    started = True
                    Dim off = start - rs
                    If finish <= re Then
                        r.Text = t.Substring(0, off) & repl & t.Substring(off + length)
                        Exit For
                    End If
                    r.Text = t.Substring(0, off) & repl
                ElseIf finish >= re Then
                    r.Remove()
                Else
                    r.Text = t.Substring(finish - rs)
                    Exit For
                End If
            Next
        End Sub
    End Class

    ''' <summary>Writes runs, paragraphs and hyperlink fields at a cursor in a document.</summary>
    Public Class DocumentBuilder
        Private ReadOnly mDoc As Document
        Private mPara As Paragraph
        ''' <summary>Inserts go before this inline node; Nothing means the end of the paragraph.</summary>
        Private mBefore As Node
        Private ReadOnly mRPr As New DocumentFormat.OpenXml.Wordprocessing.RunProperties()

        Public Sub New()
            Me.New(New Document())
        End Sub

        Public Sub New(doc As Document)
            mDoc = doc
            MoveToSection(0)
        End Sub

        Public ReadOnly Property Document As Document
            Get
                Return mDoc
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Function() mRPr)
            End Get
        End Property

        Public ReadOnly Property CurrentParagraph As Paragraph
            Get
                Return mPara
            End Get
        End Property

        Public ReadOnly Property CurrentSection As Section
            Get
                Return mPara.Ancestor(Of Section)()
            End Get
        End Property

        Public Sub MoveToSection(sectionIndex As Integer)
            Dim body = mDoc.Sections(sectionIndex).Body
            If body.FirstParagraph Is Nothing Then body.AppendChild(New Paragraph(mDoc))
            mPara = body.FirstParagraph
            mBefore = mPara.FirstChild
        End Sub

        Public Sub MoveToDocumentEnd()
            Dim body = mDoc.LastSection.Body
            If body.LastParagraph Is Nothing Then body.AppendChild(New Paragraph(mDoc))
            mPara = body.LastParagraph
            mBefore = Nothing
        End Sub

        ''' <summary>To the end of a paragraph, or before an inline node.</summary>
        Public Sub MoveTo(node As Node)
            If TypeOf node Is Paragraph Then
                mPara = DirectCast(node, Paragraph)
                mBefore = Nothing
            ElseIf TypeOf node.ParentNode Is Paragraph Then
                mPara = DirectCast(node.ParentNode, Paragraph)
                mBefore = node
            Else
                Dim p = DirectCast(node, CompositeNode).GetChildNodes(NodeType.Paragraph, True)(0)
                mPara = DirectCast(p, Paragraph)
                mBefore = mPara.FirstChild
            End If
        End Sub

        Private Function Insert(Of T As Inline)(n As T) As T
            n.mRPr = DirectCast(mRPr.CloneNode(True), DocumentFormat.OpenXml.Wordprocessing.RunProperties)
            mPara.InsertBefore(n, mBefore)
            Return n
        End Function

        Public Sub Write(text As String)
            Dim parts = text.Split(ControlChar.ParagraphBreak(0))
            For i = 0 To parts.Length - 1
                If i > 0 Then InsertParagraph()
                If parts(i) <> "" Then Insert(New Run(mDoc, parts(i)))
            Next
        End Sub

        Public Sub Writeln(text As String)
            Write(text)
            InsertParagraph()
        End Sub

        Public Sub Writeln()
            InsertParagraph()
        End Sub

        ''' <summary>Splits the paragraph at the cursor; the cursor goes to the start of the new one.</summary>
        Public Function InsertParagraph() As Paragraph
            Dim old = mPara
            Dim np = DirectCast(old.Clone(False), Paragraph)
            old.ParentNode.InsertAfter(np, old)
            While mBefore IsNot Nothing
                Dim nxt = mBefore.NextSibling
                np.AppendChild(mBefore)
                mBefore = nxt
            End While
            mPara = np
            mBefore = np.FirstChild
            Return old
        End Function

        ''' <summary>
        ''' Returns the FieldStart node, whereas Aspose.Words returns a Field object for the
        ''' inserted hyperlink.
        ''' </summary>
        Public Function InsertHyperlink(displayText As String, urlOrBookmark As String, isBookmark As Boolean) As Fields.FieldStart
            Dim fs = Insert(New Fields.FieldStart(mDoc))
            Insert(New Run(mDoc, If(isBookmark, " HYPERLINK \l """, " HYPERLINK """) & urlOrBookmark & """ "))
            Insert(New Fields.FieldSeparator(mDoc))
            Insert(New Run(mDoc, displayText))
            Insert(New Fields.FieldEnd(mDoc))
            Return fs
        End Function
    End Class

End Namespace

Namespace Aspose.Words.Replacing

    Public Enum ReplaceAction
        Replace
        Skip
        [Stop]
    End Enum

    Public Interface IReplacingCallback
        Function Replacing(args As ReplacingArgs) As ReplaceAction
    End Interface

    Public Class ReplacingArgs
        Private ReadOnly mMatch As Match
        Private ReadOnly mNode As Node
        Private ReadOnly mOffset As Integer

        Friend Sub New(match As Match, matchNode As Node, matchOffset As Integer, replacement As String)
            mMatch = match
            mNode = matchNode
            mOffset = matchOffset
            Me.Replacement = replacement
        End Sub

        Public ReadOnly Property Match As Match
            Get
                Return mMatch
            End Get
        End Property

        Public ReadOnly Property MatchNode As Node
            Get
                Return mNode
            End Get
        End Property

        Public ReadOnly Property MatchOffset As Integer
            Get
                Return mOffset
            End Get
        End Property

        Public Property Replacement As String
    End Class

    Public Class FindReplaceOptions
        ''' <summary>
        ''' Matching is case-sensitive by default in this stub, whereas Aspose.Words defaults
        ''' MatchCase to false.
        ''' </summary>
        Public Property MatchCase As Boolean = True
        Public Property FindWholeWordsOnly As Boolean
        Public Property UseSubstitutions As Boolean
        ''' <summary>
        ''' Replace in this stub never reads Direction, so matches are always handled forward,
        ''' whereas Aspose.Words walks them from the end when Backward is set.
        ''' </summary>
        Public Property Direction As FindReplaceDirection = FindReplaceDirection.Forward
        Public Property ReplacingCallback As IReplacingCallback
    End Class

End Namespace
