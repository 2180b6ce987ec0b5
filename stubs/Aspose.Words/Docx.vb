' Stand-in for the document library that docMerger uses: reads a .docx into the node tree and
' writes the tree back, through DocumentFormat.OpenXml. A document read from a file is saved into
' a copy of its own package, so styles, numbering, images and settings stay as they were.
Imports System.IO
Imports System.Text
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports Aspose.Words.Tables
Imports Aspose.Words.Fields
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace Aspose.Words

    ''' <summary>
    ''' Load walks the main part's body into Section, Body, Table, Row, Cell, Paragraph and inline
    ''' nodes. It keeps each paragraph, run, table, row, cell and section property element as a
    ''' cloned Open XML element, and each section's properties pull in its header and footer parts.
    ''' Save rebuilds the body from those nodes, either into the copied source package or into a new
    ''' package with only a style part. It reuses or adds header and footer parts, deletes the ones
    ''' no section references, and then writes the core and extended properties back.
    ''' </summary>
    Friend NotInheritable Class Docx

        ' Schema order of the children of w:rPr, w:pPr and w:sectPr, used when a property is added.
        Private Shared ReadOnly RunOrder As String() = ("rStyle rFonts b bCs i iCs caps smallCaps strike dstrike outline shadow emboss imprint noProof snapToGrid vanish webHidden " &
            "color spacing w kern position sz szCs highlight u effect bdr shd fitText vertAlign rtl cs em lang eastAsianLayout specVanish oMath").Split(" "c)
        Private Shared ReadOnly ParaOrder As String() = ("pStyle keepNext keepLines pageBreakBefore framePr widowControl numPr suppressLineNumbers pBdr shd tabs suppressAutoHyphens " &
            "kinsoku wordWrap overflowPunct topLinePunct autoSpaceDE autoSpaceDN bidi adjustRightInd snapToGrid spacing ind contextualSpacing mirrorIndents suppressOverlap jc " &
            "textDirection textAlignment textboxTightWrap outlineLvl divId cnfStyle rPr sectPr pPrChange").Split(" "c)
        Private Shared ReadOnly SectOrder As String() = ("headerReference footerReference footnotePr endnotePr type pgSz pgMar paperSrc pgBorders lnNumType pgNumType cols " &
            "formProt vAlign noEndnote titlePg textDirection bidi rtlGutter docGrid printerSettings sectPrChange").Split(" "c)

        ''' <summary>Adds a property element at its schema place.</summary>
        Friend Shared Sub Put(container As OpenXmlElement, el As OpenXmlElement)
            Dim order = If(TypeOf container Is W.ParagraphProperties, ParaOrder, If(TypeOf container Is W.SectionProperties, SectOrder, RunOrder))
            Dim idx = Array.IndexOf(order, el.LocalName)
            For Each c In container.ChildElements
                If Array.IndexOf(order, c.LocalName) > idx Then c.InsertBeforeSelf(el) : Return
            Next
            container.AppendChild(el)
        End Sub

        Private Class Ctx
            Public Doc As Document
            Public Part As OpenXmlPart
        End Class

        ' ---------------------------------------------------------------- reading

        Friend Shared Sub Load(doc As Document, package As Byte())
            Using ms As New MemoryStream(package, False), wd = WordprocessingDocument.Open(ms, False)
                Dim main = wd.MainDocumentPart
                Dim cx As New Ctx With {.Doc = doc, .Part = main}
                Dim sec = NewSection(doc)
                For Each el In BodyBlocks(main.Document.Body.ChildElements)
                    If TypeOf el Is W.SectionProperties Then
                        EndSection(sec, DirectCast(el, W.SectionProperties), cx)
                        Continue For
                    End If
                    sec.Body.AppendChild(LoadBlock(el, cx))
                    Dim sp = el.Descendants(Of W.SectionProperties)().FirstOrDefault()
                    If TypeOf el Is W.Paragraph AndAlso sp IsNot Nothing Then
                        EndSection(sec, sp, cx)
                        sec = NewSection(doc)
                    End If
                Next
                If sec.mSectPr Is Nothing AndAlso sec.Body.HasChildNodes Then EndSection(sec, New W.SectionProperties(), cx)
                If sec.mSectPr Is Nothing Then sec.Remove()
                ' Only these core properties, plus company and page count, are read; custom
                ' document properties are not loaded here, unlike Aspose.Words.
                Dim pp = wd.PackageProperties
                With doc.BuiltInDocumentProperties
                    .Title = If(pp.Title, "")
                    .Author = If(pp.Creator, "")
                    .Comments = If(pp.Description, "")
                    .Keywords = If(pp.Keywords, "")
                    .LastSavedBy = If(pp.LastModifiedBy, "")
                    .CreatedTime = If(pp.Created, DateTime.MinValue)
                    .LastSavedTime = If(pp.Modified, DateTime.MinValue)
                    Dim ext = wd.ExtendedFilePropertiesPart
                    If ext IsNot Nothing AndAlso ext.Properties IsNot Nothing Then
                        If ext.Properties.Company IsNot Nothing Then .Company = ext.Properties.Company.Text
                        If ext.Properties.Pages IsNot Nothing Then Integer.TryParse(ext.Properties.Pages.Text, .Pages)
                    End If
                End With
            End Using
        End Sub

        Private Shared Function NewSection(doc As Document) As Section
            Dim s As New Section(doc)
            s.AppendChild(New Body(doc))
            doc.AppendChild(s)
            Return s
        End Function

        Private Shared Sub EndSection(sec As Section, sp As W.SectionProperties, cx As Ctx)
            sec.mSectPr = DirectCast(sp.CloneNode(True), W.SectionProperties)
            If Not sec.Body.HasChildNodes Then sec.Body.AppendChild(New Paragraph(cx.Doc))
            Dim main = DirectCast(cx.Part, MainDocumentPart)
            For Each ref In sp.Elements(Of W.HeaderFooterReferenceType)()
                Dim isHeader = TypeOf ref Is W.HeaderReference
                Dim kind = If(ref.Type Is Nothing, W.HeaderFooterValues.Default, ref.Type.Value)
                Dim t = If(kind = W.HeaderFooterValues.First, If(isHeader, HeaderFooterType.HeaderFirst, HeaderFooterType.FooterFirst),
                        If(kind = W.HeaderFooterValues.Even, If(isHeader, HeaderFooterType.HeaderEven, HeaderFooterType.FooterEven),
                        If(isHeader, HeaderFooterType.HeaderPrimary, HeaderFooterType.FooterPrimary)))
                Dim part = main.GetPartById(ref.Id.Value)
                Dim hf As New HeaderFooter(cx.Doc, t) With {.mPartId = ref.Id.Value, .mPackage = cx.Doc.mPackage}
                Dim hcx As New Ctx With {.Doc = cx.Doc, .Part = part}
                For Each el In BodyBlocks(part.RootElement.ChildElements)
                    hf.AppendChild(LoadBlock(el, hcx))
                Next
                sec.AppendChild(hf)
            Next
        End Sub

        ''' <summary>Paragraphs, tables and section properties, with content controls unwrapped.</summary>
        Private Shared Iterator Function BodyBlocks(els As IEnumerable(Of OpenXmlElement)) As IEnumerable(Of OpenXmlElement)
            For Each el In els
                If TypeOf el Is W.Paragraph OrElse TypeOf el Is W.Table OrElse TypeOf el Is W.SectionProperties Then
                    Yield el
                ElseIf el.LocalName = "sdt" OrElse el.LocalName = "sdtContent" OrElse el.LocalName = "customXml" Then
                    For Each c In BodyBlocks(el.ChildElements)
                        Yield c
                    Next
                End If
            Next
        End Function

        Private Shared Function LoadBlock(el As OpenXmlElement, cx As Ctx) As Node
            If TypeOf el Is W.Table Then Return LoadTable(DirectCast(el, W.Table), cx)
            Dim p = DirectCast(el, W.Paragraph)
            Dim para As New Paragraph(cx.Doc)
            If p.ParagraphProperties IsNot Nothing Then
                para.mPPr = DirectCast(p.ParagraphProperties.CloneNode(True), W.ParagraphProperties)
                para.mPPr.RemoveAllChildren(Of W.SectionProperties)()
            End If
            LoadInlines(p.ChildElements, para, cx)
            Return para
        End Function

        Private Shared Function LoadTable(tbl As W.Table, cx As Ctx) As Table
            Dim t As New Table(cx.Doc)
            If tbl.GetFirstChild(Of W.TableProperties)() IsNot Nothing Then t.mTblPr = DirectCast(tbl.GetFirstChild(Of W.TableProperties)().CloneNode(True), W.TableProperties)
            If tbl.GetFirstChild(Of W.TableGrid)() IsNot Nothing Then t.mGrid = DirectCast(tbl.GetFirstChild(Of W.TableGrid)().CloneNode(True), W.TableGrid)
            For Each tr In tbl.Elements(Of W.TableRow)()
                Dim row As New Row(cx.Doc)
                If tr.TableRowProperties IsNot Nothing Then row.mTrPr = DirectCast(tr.TableRowProperties.CloneNode(True), W.TableRowProperties)
                For Each tc In tr.Elements(Of W.TableCell)()
                    Dim cell As New Cell(cx.Doc)
                    If tc.TableCellProperties IsNot Nothing Then cell.mTcPr = DirectCast(tc.TableCellProperties.CloneNode(True), W.TableCellProperties)
                    For Each el In BodyBlocks(tc.ChildElements)
                        cell.AppendChild(LoadBlock(el, cx))
                    Next
                    row.AppendChild(cell)
                Next
                t.AppendChild(row)
            Next
            Return t
        End Function

        Private Shared Sub LoadInlines(els As IEnumerable(Of OpenXmlElement), para As Paragraph, cx As Ctx)
            For Each el In els
                ' Inline elements not matched below, such as bookmarks, comments and deleted
                ' revision text, are dropped, and tracked insertions are unwrapped as plain
                ' content; Aspose.Words keeps bookmarks, comments and revisions as nodes.
                Select Case el.LocalName
                    Case "r"
                        LoadRun(DirectCast(el, W.Run), para, cx)
                    Case "hyperlink", "fldSimple"
                        ' Both become a complete field, as Word itself stores fields.
                        Dim code As String
                        If TypeOf el Is W.SimpleField Then
                            code = DirectCast(el, W.SimpleField).Instruction.Value
                        Else
                            Dim h = DirectCast(el, W.Hyperlink)
                            Dim url = If(h.Id Is Nothing, Nothing, cx.Part.HyperlinkRelationships.FirstOrDefault(Function(r) r.Id = h.Id.Value))
                            code = If(url IsNot Nothing, " HYPERLINK """ & url.Uri.OriginalString & """ ", " HYPERLINK \l """ & If(h.Anchor Is Nothing, "", h.Anchor.Value) & """ ")
                        End If
                        para.AppendChild(New FieldStart(cx.Doc))
                        para.AppendChild(New Run(cx.Doc, code))
                        para.AppendChild(New FieldSeparator(cx.Doc))
                        LoadInlines(el.ChildElements, para, cx)
                        para.AppendChild(New FieldEnd(cx.Doc))
                    Case "ins", "smartTag", "customXml", "sdt", "sdtContent"
                        LoadInlines(el.ChildElements, para, cx)
                End Select
            Next
        End Sub

        Private Shared Sub LoadRun(r As W.Run, para As Paragraph, cx As Ctx)
            Dim sb As New StringBuilder
            Dim add = Sub(n As Inline)
                          If r.RunProperties IsNot Nothing Then n.mRPr = DirectCast(r.RunProperties.CloneNode(True), W.RunProperties)
                          para.AppendChild(n)
                      End Sub
            Dim flush = Sub()
                            If sb.Length > 0 Then add(New Run(cx.Doc, sb.ToString()))
                            sb.Clear()
                        End Sub
            For Each c In r.ChildElements
                Select Case c.LocalName
                    Case "t", "instrText" : sb.Append(c.InnerText)
                    Case "tab", "ptab" : sb.Append(ControlChar.Tab)
                    Case "cr" : sb.Append(ControlChar.LineBreak)
                    Case "noBreakHyphen" : sb.Append(ChrW(30))
                    Case "softHyphen" : sb.Append(ChrW(31))
                    Case "br"
                        Dim t = DirectCast(c, W.Break).Type
                        sb.Append(If(t Is Nothing, ControlChar.LineBreak, If(t.Value = W.BreakValues.Page, ControlChar.PageBreak,
                                  If(t.Value = W.BreakValues.Column, ControlChar.ColumnBreak, ControlChar.LineBreak))))
                    Case "fldChar"
                        flush()
                        Dim fc = DirectCast(c, W.FieldChar)
                        Dim kind = fc.FieldCharType.Value
                        Dim n As FieldChar = If(kind = W.FieldCharValues.Begin, New FieldStart(cx.Doc),
                                             If(kind = W.FieldCharValues.Separate, DirectCast(New FieldSeparator(cx.Doc), FieldChar), New FieldEnd(cx.Doc)))
                        n.mFldChar = DirectCast(fc.CloneNode(True), W.FieldChar)
                        add(n)
                        Dim ff = fc.GetFirstChild(Of W.FormFieldData)()
                        If ff IsNot Nothing Then
                            Dim nm = ff.GetFirstChild(Of W.FormFieldName)()
                            add(New FormField(cx.Doc) With {.Name = If(nm Is Nothing OrElse nm.Val Is Nothing, "", nm.Val.Value)})
                        End If
                    ' Drawings, pictures and embedded objects stay as raw run XML tied to the part
                    ' they came from, and SaveBlock leaves them out when saving into another
                    ' package or part; Aspose.Words parses them into shapes and carries their
                    ' images across documents on import.
                    Case "drawing", "pict", "object"
                        flush()
                        Dim raw As New W.Run()
                        If r.RunProperties IsNot Nothing Then raw.AppendChild(r.RunProperties.CloneNode(True))
                        raw.AppendChild(c.CloneNode(True))
                        add(New Drawing.Shape(cx.Doc) With {.mXml = raw.OuterXml, .mPackage = cx.Doc.mPackage, .mPartUri = cx.Part.Uri.ToString()})
                End Select
            Next
            flush()
        End Sub

        ' ---------------------------------------------------------------- writing

        Friend Shared Function Save(doc As Document) As Byte()
            Dim ms As New MemoryStream
            If doc.mPackage IsNot Nothing Then
                ms.Write(doc.mPackage, 0, doc.mPackage.Length)
            Else
                Using wd = WordprocessingDocument.Create(ms, WordprocessingDocumentType.Document)
                    Dim main = wd.AddMainDocumentPart()
                    main.Document = New W.Document(New W.Body())
                    ' A document with no source package is saved with a style part that holds only
                    ' document defaults and no named styles such as Normal, whereas a blank
                    ' Aspose.Words document writes its built-in styles.
                    main.AddNewPart(Of StyleDefinitionsPart)().Styles = New W.Styles(New W.DocDefaults(New W.RunPropertiesDefault(New W.RunPropertiesBaseStyle(
                        New W.RunFonts With {.Ascii = "Times New Roman", .HighAnsi = "Times New Roman"}, New W.FontSize With {.Val = "24"}))))
                End Using
            End If
            Using wd = WordprocessingDocument.Open(ms, True)
                Dim main = wd.MainDocumentPart
                Dim cx As New Ctx With {.Doc = doc, .Part = main}
                Dim body As New W.Body()
                Dim used As New HashSet(Of String)
                Dim secs = doc.Sections.Items().Cast(Of Section)().ToList()
                For i = 0 To secs.Count - 1
                    Dim sec = secs(i)
                    For Each n In sec.Body.mChildren
                        body.AppendChild(SaveBlock(n, cx))
                    Next
                    Dim sp = If(sec.mSectPr Is Nothing, New W.SectionProperties(), DirectCast(sec.mSectPr.CloneNode(True), W.SectionProperties))
                    sp.RemoveAllChildren(Of W.HeaderReference)()
                    sp.RemoveAllChildren(Of W.FooterReference)()
                    For Each hf In sec.HeadersFooters.Items().Cast(Of HeaderFooter)().Reverse()
                        sp.PrependChild(SaveHeaderFooter(hf, main, doc, used))
                    Next
                    If i < secs.Count - 1 Then
                        Dim lastP = TryCast(body.LastChild, W.Paragraph)
                        If lastP Is Nothing Then lastP = body.AppendChild(New W.Paragraph())
                        If lastP.ParagraphProperties Is Nothing Then lastP.PrependChild(New W.ParagraphProperties())
                        lastP.ParagraphProperties.RemoveAllChildren(Of W.SectionProperties)()
                        Put(lastP.ParagraphProperties, sp)
                    Else
                        body.AppendChild(sp)
                    End If
                Next
                main.Document.Body = body
                For Each p In main.HeaderParts.Cast(Of OpenXmlPart)().Concat(main.FooterParts).ToList()
                    If Not used.Contains(main.GetIdOfPart(p)) Then main.DeletePart(p)
                Next
                main.Document.Save()
                Dim pp = wd.PackageProperties
                With doc.BuiltInDocumentProperties
                    pp.Title = .Title
                    pp.Creator = .Author
                    pp.Description = .Comments
                    pp.Keywords = .Keywords
                    pp.LastModifiedBy = .LastSavedBy
                    If .CreatedTime <> DateTime.MinValue Then pp.Created = .CreatedTime
                    If .LastSavedTime <> DateTime.MinValue Then pp.Modified = .LastSavedTime
                    Dim ext = If(wd.ExtendedFilePropertiesPart, wd.AddExtendedFilePropertiesPart())
                    If ext.Properties Is Nothing Then ext.Properties = New DocumentFormat.OpenXml.ExtendedProperties.Properties()
                    ext.Properties.Company = New DocumentFormat.OpenXml.ExtendedProperties.Company(.Company)
                    ext.Properties.Pages = New DocumentFormat.OpenXml.ExtendedProperties.Pages(.Pages.ToString())
                    ext.Properties.Save()
                End With
            End Using
            Return ms.ToArray()
        End Function

        ''' <summary>Writes into the part it was read from when that part is in this package, else into a new part.</summary>
        Private Shared Function SaveHeaderFooter(hf As HeaderFooter, main As MainDocumentPart, doc As Document, used As HashSet(Of String)) As W.HeaderFooterReferenceType
            Dim part As OpenXmlPart = Nothing
            If hf.mPackage IsNot Nothing AndAlso hf.mPackage Is doc.mPackage AndAlso Not used.Contains(hf.mPartId) Then
                part = main.Parts.Where(Function(pr) pr.RelationshipId = hf.mPartId).Select(Function(pr) pr.OpenXmlPart).FirstOrDefault()
            End If
            If part Is Nothing Then part = If(hf.IsHeader, DirectCast(main.AddNewPart(Of HeaderPart)(), OpenXmlPart), main.AddNewPart(Of FooterPart)())
            Dim id = main.GetIdOfPart(part)
            used.Add(id)
            Dim cx As New Ctx With {.Doc = doc, .Part = part}
            Dim root As OpenXmlCompositeElement = If(hf.IsHeader, DirectCast(New W.Header(), OpenXmlCompositeElement), New W.Footer())
            For Each n In hf.mChildren
                root.AppendChild(SaveBlock(n, cx))
            Next
            If Not root.HasChildren Then root.AppendChild(New W.Paragraph())
            If hf.IsHeader Then DirectCast(part, HeaderPart).Header = DirectCast(root, W.Header) Else DirectCast(part, FooterPart).Footer = DirectCast(root, W.Footer)
            Dim kind = If(hf.HeaderFooterType = HeaderFooterType.HeaderFirst OrElse hf.HeaderFooterType = HeaderFooterType.FooterFirst, W.HeaderFooterValues.First,
                       If(hf.HeaderFooterType = HeaderFooterType.HeaderEven OrElse hf.HeaderFooterType = HeaderFooterType.FooterEven, W.HeaderFooterValues.Even, W.HeaderFooterValues.Default))
            If hf.IsHeader Then Return New W.HeaderReference With {.Id = id, .Type = kind}
            Return New W.FooterReference With {.Id = id, .Type = kind}
        End Function

        Private Shared Function SaveBlock(n As Node, cx As Ctx) As OpenXmlElement
            If TypeOf n Is Table Then Return SaveTable(DirectCast(n, Table), cx)
            Dim para = DirectCast(n, Paragraph)
            Dim p As New W.Paragraph()
            If para.mPPr IsNot Nothing Then p.AppendChild(para.mPPr.CloneNode(True))
            ' True on the stack while inside a field code, whose text is written as w:instrText.
            Dim fields As New Stack(Of Boolean)
            For Each c In para.mChildren
                Dim r As New W.Run()
                Dim rpr = DirectCast(c, Inline).mRPr
                If rpr IsNot Nothing Then r.AppendChild(rpr.CloneNode(True))
                Select Case c.NodeType
                    Case NodeType.Run
                        If DirectCast(c, Run).Text = "" Then Continue For
                        AppendText(r, DirectCast(c, Run).Text, fields.Count > 0 AndAlso fields.Peek())
                    Case NodeType.FieldStart, NodeType.FieldSeparator, NodeType.FieldEnd
                        Dim fc = DirectCast(c, FieldChar)
                        Dim kind = If(c.NodeType = NodeType.FieldStart, W.FieldCharValues.Begin, If(c.NodeType = NodeType.FieldSeparator, W.FieldCharValues.Separate, W.FieldCharValues.End))
                        r.AppendChild(If(fc.mFldChar IsNot Nothing, fc.mFldChar.CloneNode(True), New W.FieldChar With {.FieldCharType = kind}))
                        If c.NodeType <> NodeType.FieldStart AndAlso fields.Count > 0 Then fields.Pop()
                        If c.NodeType <> NodeType.FieldEnd Then fields.Push(c.NodeType = NodeType.FieldStart)
                    Case NodeType.Shape
                        Dim s = DirectCast(c, Drawing.Shape)
                        ' Relationship ids inside the XML hold only in the part it came from.
                        If s.mPackage Is Nothing OrElse s.mPackage IsNot cx.Doc.mPackage OrElse s.mPartUri <> cx.Part.Uri.ToString() Then Continue For
                        r = New W.Run(s.mXml)
                    Case Else
                        Continue For
                End Select
                p.AppendChild(r)
            Next
            Return p
        End Function

        Private Shared Sub AppendText(r As W.Run, text As String, isCode As Boolean)
            Dim sb As New StringBuilder
            Dim flush = Sub()
                            If sb.Length = 0 Then Return
                            If isCode Then
                                r.AppendChild(New W.FieldCode(sb.ToString()) With {.Space = SpaceProcessingModeValues.Preserve})
                            Else
                                r.AppendChild(New W.Text(sb.ToString()) With {.Space = SpaceProcessingModeValues.Preserve})
                            End If
                            sb.Clear()
                        End Sub
            For Each ch In text
                Dim el As OpenXmlElement = Nothing
                Select Case ch
                    Case ControlChar.Tab(0) : el = New W.TabChar()
                    Case ControlChar.LineBreak(0), ChrW(13), ChrW(10) : el = New W.Break()
                    Case ControlChar.PageBreak(0) : el = New W.Break With {.Type = W.BreakValues.Page}
                    Case ControlChar.ColumnBreak(0) : el = New W.Break With {.Type = W.BreakValues.Column}
                    Case ChrW(30) : el = New W.NoBreakHyphen()
                    Case ChrW(31) : el = New W.SoftHyphen()
                    Case ChrW(7) : Continue For
                    Case Else : sb.Append(ch) : Continue For
                End Select
                flush()
                r.AppendChild(el)
            Next
            flush()
        End Sub

        Private Shared Function SaveTable(t As Table, cx As Ctx) As OpenXmlElement
            Dim tbl As New W.Table()
            tbl.AppendChild(If(t.mTblPr IsNot Nothing, t.mTblPr.CloneNode(True), New W.TableProperties(New W.TableWidth With {.Type = W.TableWidthUnitValues.Auto, .Width = "0"})))
            Dim cols = t.Rows.Items().Select(Function(r) DirectCast(r, Row).mChildren.Count).DefaultIfEmpty(1).Max()
            tbl.AppendChild(If(t.mGrid IsNot Nothing, t.mGrid.CloneNode(True), New W.TableGrid(Enumerable.Range(0, cols).Select(Function(i) New W.GridColumn With {.Width = (9000 \ cols).ToString()}))))
            For Each row As Row In t.Rows
                Dim tr As New W.TableRow()
                If row.mTrPr IsNot Nothing Then tr.AppendChild(row.mTrPr.CloneNode(True))
                For Each cell As Cell In row.Cells
                    Dim tc As New W.TableCell()
                    If cell.mTcPr IsNot Nothing Then tc.AppendChild(cell.mTcPr.CloneNode(True))
                    For Each n In cell.mChildren
                        tc.AppendChild(SaveBlock(n, cx))
                    Next
                    ' A cell must end with a paragraph.
                    If Not TypeOf tc.LastChild Is W.Paragraph Then tc.AppendChild(New W.Paragraph())
                    tr.AppendChild(tc)
                Next
                tbl.AppendChild(tr)
            Next
            Return tbl
        End Function
    End Class

End Namespace
