' Masks HTML markup so it reads as plain bracketed text, and turns the brackets back into angle
' brackets. CleanHtml changes every "<" that is followed by "!", "/", "?" or a letter into "[",
' every ">" into "]" and every "&" into "-". RearrangeHtml changes every "[" back to "<" and every
' "]" back to ">", and deletes "¨". Running RearrangeHtml on CleanHtml's output restores the tags
' but not the ampersands. It also turns square brackets that were in the original text into angle
' brackets. Option Compare Text makes each Replace call below compare without regard to case.
Option Compare Text

Imports Microsoft.Office.Core
Imports Win = System.Windows
Imports System.Windows.Forms
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


    ''' <summary>
    ''' Each Replace call works on the result of the one before it. For example, "&lt;p&gt;A &amp;
    ''' B&lt;/p&gt;" becomes "[p&gt;A &amp; B[/p&gt;" after the tag passes, and then "[p]A - B[/p]".
    ''' A "&lt;" followed by a digit or a space is left alone, so "a &lt; 3" stays the same, but "a
    ''' &gt; 3" still becomes "a ] 3".
    ''' </summary>
    Public Function CleanHtml(ByVal strHtml As String) As String

        Try
            ' Balises Génériques
            CleanHtml = Replace(strHtml, "<!", "[!") ' "<!" doctype, commentaires etc..
            CleanHtml = Replace(CleanHtml, "</", "[/") ' "</" Balises de fermeture
            CleanHtml = Replace(CleanHtml, "<?", "[?") ' "<?"
            ' Text comparison means "<A" is matched here as well and comes out as "[a", so the tag
            ' letter may change case.
            CleanHtml = Replace(CleanHtml, "<a", "[a") ' "<a"
            CleanHtml = Replace(CleanHtml, "<b", "[b") ' "<b"
            CleanHtml = Replace(CleanHtml, "<c", "[c") ' "<c"
            CleanHtml = Replace(CleanHtml, "<d", "[d") ' "<d"
            CleanHtml = Replace(CleanHtml, "<e", "[e") ' "<e"
            CleanHtml = Replace(CleanHtml, "<f", "[f") ' "<f"
            CleanHtml = Replace(CleanHtml, "<g", "[g") ' "<g"
            CleanHtml = Replace(CleanHtml, "<h", "[h") ' "<h"
            CleanHtml = Replace(CleanHtml, "<i", "[i") ' "<i"
            CleanHtml = Replace(CleanHtml, "<j", "[j") ' "<j"
            CleanHtml = Replace(CleanHtml, "<k", "[k") ' "<k"
            CleanHtml = Replace(CleanHtml, "<l", "[l") ' "<l"
            CleanHtml = Replace(CleanHtml, "<m", "[m") ' "<m"
            CleanHtml = Replace(CleanHtml, "<n", "[n") ' "<n"
            CleanHtml = Replace(CleanHtml, "<o", "[o") ' "<o"
            CleanHtml = Replace(CleanHtml, "<p", "[p") ' "<p"
            CleanHtml = Replace(CleanHtml, "<q", "[q") ' "<q"
            CleanHtml = Replace(CleanHtml, "<r", "[r") ' "<r"
            CleanHtml = Replace(CleanHtml, "<s", "[s") ' "<s"
            CleanHtml = Replace(CleanHtml, "<t", "[t") ' "<t"
            CleanHtml = Replace(CleanHtml, "<u", "[u") ' "<u"
            CleanHtml = Replace(CleanHtml, "<v", "[v") ' "<v"
            CleanHtml = Replace(CleanHtml, "<w", "[w") ' "<w"
            CleanHtml = Replace(CleanHtml, "<x", "[x") ' "<x"
            CleanHtml = Replace(CleanHtml, "<y", "[y") ' "<y"
            CleanHtml = Replace(CleanHtml, "<z", "[z") ' "<z"
            'Majuscules
            CleanHtml = Replace(CleanHtml, "<a".ToUpper, "[a".ToUpper) ' "<A"
            CleanHtml = Replace(CleanHtml, "<b".ToUpper, "[b".ToUpper) ' "<B"
            CleanHtml = Replace(CleanHtml, "<c".ToUpper, "[c".ToUpper) ' "<C"
            CleanHtml = Replace(CleanHtml, "<d".ToUpper, "[d".ToUpper) ' "<D"
            CleanHtml = Replace(CleanHtml, "<e".ToUpper, "[e".ToUpper) ' "<E"
            CleanHtml = Replace(CleanHtml, "<f".ToUpper, "[f".ToUpper) ' "<F"
            CleanHtml = Replace(CleanHtml, "<g".ToUpper, "[g".ToUpper) ' "<G"
            CleanHtml = Replace(CleanHtml, "<h".ToUpper, "[h".ToUpper) ' "<H"
            CleanHtml = Replace(CleanHtml, "<i".ToUpper, "[i".ToUpper) ' "<I"
            CleanHtml = Replace(CleanHtml, "<j".ToUpper, "[j".ToUpper) ' "<J"
            CleanHtml = Replace(CleanHtml, "<k".ToUpper, "[k".ToUpper) ' "<K"
            CleanHtml = Replace(CleanHtml, "<l".ToUpper, "[l".ToUpper) ' "<L"
            CleanHtml = Replace(CleanHtml, "<m".ToUpper, "[m".ToUpper) ' "<M"
            CleanHtml = Replace(CleanHtml, "<n".ToUpper, "[n".ToUpper) ' "<N"
            CleanHtml = Replace(CleanHtml, "<o".ToUpper, "[o".ToUpper) ' "<O"
            CleanHtml = Replace(CleanHtml, "<p".ToUpper, "[p".ToUpper) ' "<P"
            CleanHtml = Replace(CleanHtml, "<q".ToUpper, "[q".ToUpper) ' "<Q"
            CleanHtml = Replace(CleanHtml, "<r".ToUpper, "[r".ToUpper) ' "<R"
            CleanHtml = Replace(CleanHtml, "<s".ToUpper, "[s".ToUpper) ' "<S"
            CleanHtml = Replace(CleanHtml, "<t".ToUpper, "[t".ToUpper) ' "<T"
            CleanHtml = Replace(CleanHtml, "<u".ToUpper, "[u".ToUpper) ' "<U"
            CleanHtml = Replace(CleanHtml, "<v".ToUpper, "[v".ToUpper) ' "<V"
            CleanHtml = Replace(CleanHtml, "<w".ToUpper, "[w".ToUpper) ' "<W"
            CleanHtml = Replace(CleanHtml, "<x".ToUpper, "[x".ToUpper) ' "<X"
            CleanHtml = Replace(CleanHtml, "<y".ToUpper, "[y".ToUpper) ' "<Y"
            CleanHtml = Replace(CleanHtml, "<z".ToUpper, "[z".ToUpper) ' "<Z"
            'Fermetures
            CleanHtml = Replace(CleanHtml, ">".ToUpper, "]".ToUpper) ' ">"
            CleanHtml = Replace(CleanHtml, "&".ToUpper, "-".ToUpper) ' "&"
        Catch ex As Exception
            ' On any exception the caller gets the input back unchanged, with nothing masked.
            CleanHtml = strHtml
        End Try

    End Function


    ''' <summary>
    ''' Reverses the bracket masking done by CleanHtml, working on the result of each step in turn.
    ''' For example, "[p]A - B[/p]" becomes "&lt;p&gt;A - B&lt;/p&gt;".
    ''' </summary>
    Private Function RearrangeHtml(strHtml As String) As String

        ' The exception is swallowed, so the result keeps the value of the last Replace that
        ' finished. If the first one fails, the result is Nothing.
        Try

            RearrangeHtml = Replace(strHtml, " [", " <").ToString
            RearrangeHtml = Replace(RearrangeHtml, "[", "<").ToString
            RearrangeHtml = Replace(RearrangeHtml, "/]", "/>").ToString
            RearrangeHtml = Replace(RearrangeHtml, " ]", " >").ToString
            RearrangeHtml = Replace(RearrangeHtml, "]", ">").ToString
            ' The "¨" character is dropped everywhere, including text outside tags.
            RearrangeHtml = Replace(RearrangeHtml, "¨", "").ToString

        Catch ex As Exception

        End Try
    End Function

End Class
