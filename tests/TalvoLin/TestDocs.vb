Imports System.IO
Imports System.Reflection
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

''' <summary>Makes the small .docx templates of the docMerger tests and reads their text back.</summary>
Friend Module TestDocs

    Function TempFile(name As String) As String
        ' A fresh GUID folder per call keeps tests that use the same file name from sharing a
        ' file; the "N" format gives 32 hex digits without hyphens.
        Dim dir = Path.Combine(Path.GetTempPath(), "talvolin-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return Path.Combine(dir, name)
    End Function

    Function R(text As String) As W.Run
        ' Preserve keeps leading and trailing spaces such as " Start" or "Page ", which readers
        ' may otherwise drop from XML text.
        Return New W.Run(New W.Text(text) With {.Space = SpaceProcessingModeValues.Preserve})
    End Function

    Function P(text As String) As W.Paragraph
        ' The whole string goes into one run, so a marker is never split across runs.
        Return New W.Paragraph(R(text))
    End Function

    ''' <summary>
    ''' Each inner array is one row, and each string becomes one cell holding a single paragraph.
    ''' </summary>
    Function Tbl(ParamArray rows As String()()) As W.Table
        Dim t As New W.Table(New W.TableProperties())
        For Each cells In rows
            t.Append(New W.TableRow(cells.Select(Function(c) New W.TableCell(P(c)))))
        Next
        Return t
    End Function

    ''' <summary>A paragraph holding one complex field, e.g. HYPERLINK "url" or PAGE.</summary>
    Function FieldP(before As String, code As String, result As String, after As String) As W.Paragraph
        ' A complex field is the run sequence begin, code, separate, result, end; readers show the
        ' result and keep the code hidden.
        Return New W.Paragraph(R(before), New W.Run(New W.FieldChar With {.FieldCharType = W.FieldCharValues.Begin}),
            New W.Run(New W.FieldCode(code) With {.Space = SpaceProcessingModeValues.Preserve}),
            New W.Run(New W.FieldChar With {.FieldCharType = W.FieldCharValues.Separate}), R(result),
            New W.Run(New W.FieldChar With {.FieldCharType = W.FieldCharValues.End}), R(after))
    End Function

    ''' <summary>
    ''' Pass Nothing as header for a document without one.
    ''' </summary>
    Sub MakeDocx(path As String, header As String, ParamArray blocks As OpenXmlElement())
        Using wd = WordprocessingDocument.Create(path, WordprocessingDocumentType.Document)
            Dim main = wd.AddMainDocumentPart()
            Dim sp As New W.SectionProperties()
            If header IsNot Nothing Then
                Dim hp = main.AddNewPart(Of HeaderPart)()
                hp.Header = New W.Header(P(header))
                ' The header is linked through its relationship id as the default header of the
                ' single section.
                sp.Append(New W.HeaderReference With {.Id = main.GetIdOfPart(hp), .Type = W.HeaderFooterValues.Default})
            End If
            ' The section properties go after all blocks, since the body must end with them.
            main.Document = New W.Document(New W.Body(blocks.Concat({sp})))
        End Using
    End Sub

    ''' <summary>Non-empty body lines: a paragraph's text, or a table row as "cell|cell".</summary>
    Function BodyLines(path As String) As List(Of String)
        Dim lines As New List(Of String)
        Using wd = WordprocessingDocument.Open(path, False)
            For Each el In wd.MainDocumentPart.Document.Body.ChildElements
                If TypeOf el Is W.Paragraph Then
                    ' Only W.Text is concatenated, so field codes, which are W.FieldCode elements,
                    ' are left out while field results stay.
                    lines.Add(String.Concat(el.Descendants(Of W.Text)().Select(Function(t) t.Text)))
                ElseIf TypeOf el Is W.Table Then
                    For Each row In el.Elements(Of W.TableRow)()
                        lines.Add(String.Join("|", row.Elements(Of W.TableCell)().Select(Function(c) String.Concat(c.Descendants(Of W.Text)().Select(Function(t) t.Text)))))
                    Next
                End If
            Next
        End Using
        ' Lines that are empty or all whitespace are dropped, so removed content and blank cells
        ' leave no trace.
        Return lines.Where(Function(l) l.Trim() <> "").ToList()
    End Function

    ''' <summary>MergeDocuments keeps the current record block in a private field that the loop keys read.</summary>
    Sub SetCurrentCicData(m As TalvoLin.docMerger, data As String)
        PrivateField("currentCicData").SetValue(m, data)
    End Sub

    ''' <summary>A private field of docMerger (MergeDocuments sets them behind its licence check).</summary>
    Function PrivateField(name As String) As FieldInfo
        ' GetField returns Nothing when no private instance field has this name, and a caller's
        ' SetValue then throws NullReferenceException.
        Return GetType(TalvoLin.docMerger).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
    End Function

End Module
