' Part of the Office stand-in (not Office): writes and reads the small Open XML packages that the
' Word and Excel stand-ins save, holding the text and the built-in document properties, and writes
' an opened package back with new properties.
Imports System.IO
Imports System.IO.Compression
Imports System.Xml.Linq

Namespace Microsoft.Office.Core

    Friend Module PackageFile
        Private ReadOnly W As XNamespace = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"
        Private ReadOnly CP As XNamespace = "http://schemas.openxmlformats.org/package/2006/metadata/core-properties"
        Private ReadOnly DC As XNamespace = "http://purl.org/dc/elements/1.1/"
        Private ReadOnly PR As XNamespace = "http://schemas.openxmlformats.org/package/2006/relationships"
        Private ReadOnly CT As XNamespace = "http://schemas.openxmlformats.org/package/2006/content-types"

        ' core.xml element for each built-in property the stand-ins keep
        Private ReadOnly CoreNames As String(,) = {{"Title", "title"}, {"Subject", "subject"}, {"Author", "creator"},
                                                   {"Keywords", "keywords"}, {"Comments", "description"}, {"Category", "category"}}

        Public Function DocumentXml(text As String) As XDocument
            Dim body As New XElement(W + "body")
            For Each line As String In If(text, "").Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).Split(vbCr(0))
                body.Add(New XElement(W + "p", New XElement(W + "r", New XElement(W + "t", New XAttribute(XNamespace.Xml + "space", "preserve"), line))))
            Next
            Return New XDocument(New XElement(W + "document", New XAttribute(XNamespace.Xmlns + "w", W.NamespaceName), body))
        End Function

        Private Function CoreXml(props As DocumentProperties) As XDocument
            Dim root As New XElement(CP + "coreProperties", New XAttribute(XNamespace.Xmlns + "cp", CP.NamespaceName), New XAttribute(XNamespace.Xmlns + "dc", DC.NamespaceName))
            For i As Integer = 0 To CoreNames.GetLength(0) - 1
                Dim ns As XNamespace = If(CoreNames(i, 1) = "keywords" OrElse CoreNames(i, 1) = "category", CP, DC)
                ' core.xml gets only these six properties. It has none of the dcterms created and
                ' modified dates that Word writes.
                root.Add(New XElement(ns + CoreNames(i, 1), CStr(props(CoreNames(i, 0)).Value)))
            Next
            Return New XDocument(root)
        End Function

        ''' <summary>Writes a package: mainPart is "word/document.xml" or "xl/workbook.xml".</summary>
        Public Sub Save(path As String, mainPart As String, mainType As String, mainXml As XDocument, props As DocumentProperties)
            If File.Exists(path) Then File.Delete(path)
            Using z As ZipArchive = ZipFile.Open(path, ZipArchiveMode.Create)
                Dim types As New XElement(CT + "Types",
                    New XElement(CT + "Default", New XAttribute("Extension", "rels"), New XAttribute("ContentType", "application/vnd.openxmlformats-package.relationships+xml")),
                    New XElement(CT + "Default", New XAttribute("Extension", "xml"), New XAttribute("ContentType", "application/xml")),
                    New XElement(CT + "Override", New XAttribute("PartName", "/" & mainPart), New XAttribute("ContentType", mainType)),
                    New XElement(CT + "Override", New XAttribute("PartName", "/docProps/core.xml"), New XAttribute("ContentType", "application/vnd.openxmlformats-package.core-properties+xml")))
                Dim rels As New XElement(PR + "Relationships",
                    New XElement(PR + "Relationship", New XAttribute("Id", "rId1"), New XAttribute("Type", "http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"), New XAttribute("Target", mainPart)),
                    New XElement(PR + "Relationship", New XAttribute("Id", "rId2"), New XAttribute("Type", "http://schemas.openxmlformats.org/package/2006/relationships/metadata/core-properties"), New XAttribute("Target", "docProps/core.xml")))
                Put(z, "[Content_Types].xml", New XDocument(types))
                Put(z, "_rels/.rels", New XDocument(rels))
                Put(z, mainPart, mainXml)
                Put(z, "docProps/core.xml", CoreXml(props))
            End Using
        End Sub

        ''' <summary>Writes an opened package back as it was read, with only docProps/core.xml replaced.</summary>
        Public Sub SaveOver(path As String, package As Byte(), props As DocumentProperties)
            File.WriteAllBytes(path, package)
            Using z As ZipArchive = ZipFile.Open(path, ZipArchiveMode.Update)
                z.GetEntry("docProps/core.xml")?.Delete()
                Put(z, "docProps/core.xml", CoreXml(props))
            End Using
        End Sub

        Private Sub Put(z As ZipArchive, name As String, x As XDocument)
            Using s As Stream = z.CreateEntry(name).Open()
                x.Save(s)
            End Using
        End Sub

        ''' <summary>Reads back the text of the main part's w:t elements and the core properties.</summary>
        Public Function Load(path As String, props As DocumentProperties) As String
            Dim text As New List(Of String)
            Using z As ZipArchive = ZipFile.OpenRead(path)
                For Each e As ZipArchiveEntry In z.Entries
                    If e.FullName = "word/document.xml" Then
                        Using s As Stream = e.Open()
                            For Each p As XElement In XDocument.Load(s).Descendants(W + "p")
                                ' Only w:t text is read back. Tabs and breaks (w:tab, w:br) inside
                                ' a paragraph are dropped, whereas Word reads them as tab and
                                ' line-break characters.
                                text.Add(String.Concat(p.Descendants(W + "t").Select(Function(t) t.Value)))
                            Next
                        End Using
                    ElseIf e.FullName = "docProps/core.xml" Then
                        Using s As Stream = e.Open()
                            Dim x As XDocument = XDocument.Load(s)
                            For i As Integer = 0 To CoreNames.GetLength(0) - 1
                                Dim el As XElement = x.Root.Elements().FirstOrDefault(Function(c) c.Name.LocalName = CoreNames(i, 1))
                                If el IsNot Nothing Then props(CoreNames(i, 0)) = el.Value
                            Next
                        End Using
                    End If
                Next
            End Using
            Return String.Join(vbCr, text)
        End Function
    End Module

End Namespace
