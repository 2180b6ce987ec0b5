' Stand-in for the document library that docMerger uses: formatting (font, paragraph format,
' page setup), document properties, options and the licence check. Formatting is read from and
' written into the OpenXml property elements each node keeps (w:rPr, w:pPr, w:sectPr).
Imports System.Drawing
Imports System.Globalization
Imports DocumentFormat.OpenXml
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace Aspose.Words

    ''' <summary>
    ''' Only formatting set directly in the wrapped element is read. The library's Font resolves
    ''' values inherited from styles, so in this stub an unset name reads as an empty string and an
    ''' unset size as 0, where the library gives the inherited value.
    ''' </summary>
    Public Class Font
        Private ReadOnly mGet As Func(Of OpenXmlCompositeElement)

        Friend Sub New(getProps As Func(Of OpenXmlCompositeElement))
            mGet = getProps
        End Sub

        Private Function P() As OpenXmlCompositeElement
            Return mGet()
        End Function

        Private Function [Get](Of T As OpenXmlElement)() As T
            Return P().GetFirstChild(Of T)()
        End Function

        Private Sub SetEl(Of T As OpenXmlElement)(el As T)
            Dim old = [Get](Of T)()
            If old IsNot Nothing Then old.Remove()
            If el IsNot Nothing Then Docx.Put(P(), el)
        End Sub

        Private Shared Function IsOn(v As OnOffValue) As Boolean
            Return v Is Nothing OrElse Not v.HasValue OrElse v.Value
        End Function

        Public Property Name As String
            Get
                Dim f = [Get](Of W.RunFonts)()
                Return If(f Is Nothing OrElse f.Ascii Is Nothing, "", f.Ascii.Value)
            End Get
            Set(value As String)
                SetEl(If(String.IsNullOrEmpty(value), Nothing, New W.RunFonts With {.Ascii = value, .HighAnsi = value, .ComplexScript = value}))
            End Set
        End Property

        Public Property Bold As Boolean
            Get
                Dim b = [Get](Of W.Bold)()
                Return b IsNot Nothing AndAlso IsOn(b.Val)
            End Get
            Set(value As Boolean)
                SetEl(If(value, New W.Bold(), Nothing))
            End Set
        End Property

        Public Property Italic As Boolean
            Get
                Dim i = [Get](Of W.Italic)()
                Return i IsNot Nothing AndAlso IsOn(i.Val)
            End Get
            Set(value As Boolean)
                SetEl(If(value, New W.Italic(), Nothing))
            End Set
        End Property

        ''' <summary>Size in points; 0 when the run does not set one.</summary>
        Public Property Size As Double
            Get
                Dim s = [Get](Of W.FontSize)()
                Return If(s Is Nothing, 0, Double.Parse(s.Val.Value, CultureInfo.InvariantCulture) / 2)
            End Get
            Set(value As Double)
                SetEl(If(value > 0, New W.FontSize With {.Val = CInt(value * 2).ToString(CultureInfo.InvariantCulture)}, Nothing))
            End Set
        End Property

        Public Property Color As Color
            Get
                Dim c = [Get](Of W.Color)()
                If c Is Nothing OrElse c.Val Is Nothing OrElse c.Val.Value = "auto" Then Return Color.Empty
                Return Color.FromArgb(Integer.Parse("FF" & c.Val.Value, NumberStyles.HexNumber))
            End Get
            Set(value As Color)
                SetEl(If(value.IsEmpty, Nothing, New W.Color With {.Val = (value.ToArgb() And &HFFFFFF).ToString("X6")}))
            End Set
        End Property

        ''' <summary>Word highlights take a named colour; the nearest one is used.</summary>
        Public Property HighlightColor As Color
            Get
                Dim h = [Get](Of W.Highlight)()
                If h Is Nothing OrElse h.Val.Value = W.HighlightColorValues.None Then Return Color.Empty
                Return Color.FromName(h.Val.Value.ToString())
            End Get
            Set(value As Color)
                If value.IsEmpty Then SetEl(Of W.Highlight)(Nothing) : Return
                Dim best = W.HighlightColorValues.Yellow, dist = Integer.MaxValue
                For Each v As W.HighlightColorValues In [Enum].GetValues(GetType(W.HighlightColorValues))
                    Dim c = Color.FromName(v.ToString())
                    If v = W.HighlightColorValues.None OrElse Not c.IsKnownColor Then Continue For
                    Dim d = (CInt(c.R) - value.R) ^ 2 + (CInt(c.G) - value.G) ^ 2 + (CInt(c.B) - value.B) ^ 2
                    If d < dist Then best = v : dist = CInt(d)
                Next
                SetEl(New W.Highlight With {.Val = best})
            End Set
        End Property

        Public Property Underline As Underline
            Get
                Dim u = [Get](Of W.Underline)()
                If u Is Nothing OrElse u.Val Is Nothing Then Return Underline.None
                Dim r As Underline
                Return If([Enum].TryParse(u.Val.Value.ToString(), True, r), r, Underline.Single)
            End Get
            Set(value As Underline)
                SetEl(If(value = Underline.None, Nothing, New W.Underline With {.Val = DirectCast([Enum].Parse(GetType(W.UnderlineValues), value.ToString()), W.UnderlineValues)}))
            End Set
        End Property

        ''' <summary>Language of the text as a Windows locale id (w:lang).</summary>
        Public Property LocaleId As Integer
            Get
                Dim l = [Get](Of W.Languages)()
                If l Is Nothing OrElse l.Val Is Nothing Then Return 0
                Return New CultureInfo(l.Val.Value).LCID
            End Get
            Set(value As Integer)
                Dim l = If([Get](Of W.Languages)(), New W.Languages())
                l.Val = New CultureInfo(value).Name
                SetEl(l)
            End Set
        End Property

        Public Sub ClearFormatting()
            P().RemoveAllChildren()
        End Sub
    End Class

    ''' <summary>
    ''' Like Font, this reads only the w:spacing set on the paragraph itself, so spacing that comes
    ''' from the paragraph's style reads as 0 in this stub, where the library returns the inherited
    ''' value.
    ''' </summary>
    Public Class ParagraphFormat
        Private ReadOnly mPPr As W.ParagraphProperties

        Friend Sub New(pPr As W.ParagraphProperties)
            mPPr = pPr
        End Sub

        Private Function Spacing() As W.SpacingBetweenLines
            If mPPr.SpacingBetweenLines Is Nothing Then Docx.Put(mPPr, New W.SpacingBetweenLines())
            Return mPPr.SpacingBetweenLines
        End Function

        ''' <summary>Points (stored in twips).</summary>
        Public Property SpaceAfter As Double
            Get
                Dim s = mPPr.SpacingBetweenLines
                Return If(s Is Nothing OrElse s.After Is Nothing, 0, CDbl(s.After.Value) / 20)
            End Get
            Set(value As Double)
                Spacing().After = CInt(value * 20).ToString()
            End Set
        End Property

        Public Property SpaceBefore As Double
            Get
                Dim s = mPPr.SpacingBetweenLines
                Return If(s Is Nothing OrElse s.Before Is Nothing, 0, CDbl(s.Before.Value) / 20)
            End Get
            Set(value As Double)
                Spacing().Before = CInt(value * 20).ToString()
            End Set
        End Property
    End Class

    ''' <summary>Page setup of one section, over its w:sectPr. Lengths in points.</summary>
    Public Class PageSetup
        Private ReadOnly mS As W.SectionProperties

        Friend Sub New(sectPr As W.SectionProperties)
            mS = sectPr
        End Sub

        Private Function Child(Of T As {OpenXmlElement, New})() As T
            Dim c = mS.GetFirstChild(Of T)()
            If c Is Nothing Then c = New T() : Docx.Put(mS, c)
            Return c
        End Function

        Private Function Margin() As W.PageMargin
            Dim m = mS.GetFirstChild(Of W.PageMargin)()
            If m Is Nothing Then
                m = New W.PageMargin With {.Top = 1440, .Bottom = 1440, .Left = 1440UI, .Right = 1440UI, .Header = 708UI, .Footer = 708UI, .Gutter = 0UI}
                Docx.Put(mS, m)
            End If
            Return m
        End Function

        Public Property SectionStart As SectionStart
            Get
                Dim t = mS.GetFirstChild(Of W.SectionType)()
                If t Is Nothing OrElse t.Val Is Nothing Then Return SectionStart.NewPage
                Select Case t.Val.Value
                    Case W.SectionMarkValues.Continuous : Return SectionStart.Continuous
                    Case W.SectionMarkValues.NextColumn : Return SectionStart.NewColumn
                    Case W.SectionMarkValues.EvenPage : Return SectionStart.EvenPage
                    Case W.SectionMarkValues.OddPage : Return SectionStart.OddPage
                    Case Else : Return SectionStart.NewPage
                End Select
            End Get
            Set(value As SectionStart)
                Dim v = W.SectionMarkValues.NextPage
                Select Case value
                    Case SectionStart.Continuous : v = W.SectionMarkValues.Continuous
                    Case SectionStart.NewColumn : v = W.SectionMarkValues.NextColumn
                    Case SectionStart.EvenPage : v = W.SectionMarkValues.EvenPage
                    Case SectionStart.OddPage : v = W.SectionMarkValues.OddPage
                End Select
                Child(Of W.SectionType)().Val = v
            End Set
        End Property

        Public Property LeftMargin As Double
            Get
                Return CDbl(Margin().Left.Value) / 20
            End Get
            Set(value As Double)
                Margin().Left = CUInt(value * 20)
            End Set
        End Property

        Public Property RightMargin As Double
            Get
                Return CDbl(Margin().Right.Value) / 20
            End Get
            Set(value As Double)
                Margin().Right = CUInt(value * 20)
            End Set
        End Property

        Public Property TopMargin As Double
            Get
                Return CDbl(Margin().Top.Value) / 20
            End Get
            Set(value As Double)
                Margin().Top = CInt(value * 20)
            End Set
        End Property

        Public Property BottomMargin As Double
            Get
                Return CDbl(Margin().Bottom.Value) / 20
            End Get
            Set(value As Double)
                Margin().Bottom = CInt(value * 20)
            End Set
        End Property

        Public Property PageWidth As Double
            Get
                Dim s = mS.GetFirstChild(Of W.PageSize)()
                Return If(s Is Nothing OrElse s.Width Is Nothing, 612, CDbl(s.Width.Value) / 20)
            End Get
            Set(value As Double)
                Child(Of W.PageSize)().Width = CUInt(value * 20)
            End Set
        End Property

        Public Property PageHeight As Double
            Get
                Dim s = mS.GetFirstChild(Of W.PageSize)()
                Return If(s Is Nothing OrElse s.Height Is Nothing, 792, CDbl(s.Height.Value) / 20)
            End Get
            Set(value As Double)
                Child(Of W.PageSize)().Height = CUInt(value * 20)
            End Set
        End Property

        ''' <summary>Printer tray for the first page (w:paperSrc w:first); 0 is the default tray.</summary>
        Public Property FirstPageTray As Integer
            Get
                Dim s = mS.GetFirstChild(Of W.PaperSource)()
                Return If(s Is Nothing OrElse s.First Is Nothing, 0, CInt(s.First.Value))
            End Get
            Set(value As Integer)
                Child(Of W.PaperSource)().First = CUShort(value)
            End Set
        End Property

        Public Property OtherPagesTray As Integer
            Get
                Dim s = mS.GetFirstChild(Of W.PaperSource)()
                Return If(s Is Nothing OrElse s.Other Is Nothing, 0, CInt(s.Other.Value))
            End Get
            Set(value As Integer)
                Child(Of W.PaperSource)().Other = CUShort(value)
            End Set
        End Property
    End Class

    Public Class LoadOptions
        Public Property Encoding As System.Text.Encoding
    End Class

    ''' <summary>
    ''' The licence check. This stand-in holds no key and accepts no licence: every call to
    ''' SetLicense throws, whatever it is given.
    ''' </summary>
    Public Class License
        Public Sub SetLicense(licenseName As String)
            Throw New InvalidOperationException("The licence '" & licenseName & "' is refused: this stand-in of the document library holds no licence key and accepts none.")
        End Sub

        Public Sub SetLicense(stream As IO.Stream)
            Throw New InvalidOperationException("The licence is refused: this stand-in of the document library holds no licence key and accepts none.")
        End Sub
    End Class

End Namespace

Namespace Aspose.Words.Properties

    ''' <summary>Core and extended document properties, read from and written to the package.</summary>
    Public Class BuiltInDocumentProperties
        Public Property Title As String = ""
        Public Property Author As String = ""
        Public Property Comments As String = ""
        Public Property Keywords As String = ""
        Public Property LastSavedBy As String = ""
        Public Property Company As String = ""
        Public Property Pages As Integer
        Public Property CreatedTime As DateTime
        Public Property LastSavedTime As DateTime

        Friend Function Copy() As BuiltInDocumentProperties
            Return DirectCast(MemberwiseClone(), BuiltInDocumentProperties)
        End Function
    End Class

End Namespace

Namespace Aspose.Words.Settings

    Public Enum MsWordVersion
        Word2007
        Word2010
        Word2013
        Word2016
        Word2019
    End Enum

    ''' <summary>Remembers the version asked for; the written package is the same for all.</summary>
    Public Class CompatibilityOptions
        Public ReadOnly Property OptimizedFor As MsWordVersion?
            Get
                Return mVersion
            End Get
        End Property
        Private mVersion As MsWordVersion?

        Public Sub OptimizeFor(version As MsWordVersion)
            mVersion = version
        End Sub
    End Class

End Namespace

Namespace Aspose.Words.Saving

    Public Enum OoxmlCompliance
        Ecma376_2006
        Iso29500_2008_Transitional
        Iso29500_2008_Strict
    End Enum

    Public MustInherit Class SaveOptions
        Public Property SaveFormat As SaveFormat = SaveFormat.Docx
    End Class

    ''' <summary>Always written as transitional .docx.</summary>
    Public Class OoxmlSaveOptions
        Inherits SaveOptions
        Public Property Compliance As OoxmlCompliance = OoxmlCompliance.Ecma376_2006
    End Class

End Namespace
