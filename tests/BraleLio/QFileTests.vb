Imports System.IO
Imports BraleLio

<Collection("sql")>
Public Class QFileTests

    <Fact>
    Public Sub PutPasteGetAndNameParts()
        Dim dir As String = NewTempDir()
        ' qFileCarve joins folder, name and extension. qFilePut writes, qFilePaste appends without
        ' adding a line break, and a missing file reads as an empty string.
        Dim name As String = qFile.qFileCarve("report", dir, "txt")
        Assert.Equal(dir & "report.txt", name)
        qFile.qFilePut(name, "line1" & vbCrLf)
        qFile.qFilePaste(name, "line2")
        Assert.True(qFile.qFileExist(name))
        Assert.Equal("line1" & vbCrLf & "line2", qFile.qFileGet(name))
        Assert.Equal("", qFile.qFileGet(dir & "missing.txt"))
        ' The name-part functions work on the text alone, with backslashes, so the C: path need
        ' not exist.
        Assert.Equal("report", qFile.qFileNick("C:\CLI\TMP\report.txt"))
        Assert.Equal("txt", qFile.qFileExten("C:\CLI\TMP\report.txt"))
        Assert.Equal("C:\CLI\TMP\", qFile.qFilePath("C:\CLI\TMP\report.txt"))
        Assert.Equal("report.txt", qFile.qFileName("C:\CLI\TMP\report.txt"))
        ' Masks match without regard to case: * stands for any run of characters and ? for one
        ' character.
        Assert.True(qFile.qFileMaskMatchName("REP*.T?T", "C:\CLI\TMP\report.txt"))
        Assert.False(qFile.qFileMaskMatchName("REP*.DOC", "C:\CLI\TMP\report.txt"))
    End Sub

    <Fact>
    Public Sub GetPartReadsFromThePositionGiven()
        Dim name As String = NewTempDir() & "part.txt"
        File.WriteAllText(name, "ABCDEFGHIJ")
        ' Positions count from 1, so 3 is C. Position 0 is taken as the start, which gives ABC.
        Assert.Equal("CDEF", qFile.qFileGetPart(name, 3, 4))
        Assert.Equal("ABC", qFile.qFileGetPart(name, 0, 3))
    End Sub

    <Fact>
    Public Sub FilesAreWrittenInCodePage1252()
        Dim name As String = NewTempDir() & "ansi.txt"
        qFile.qFilePut(name, "Café Ongeacht")
        ' 13 characters in 13 bytes: é takes one byte in code page 1252, where UTF-8 would take
        ' two. Position 6 is the O.
        Assert.Equal(13L, New FileInfo(name).Length)
        Assert.Equal("Ongea", qFile.qFileGetPart(name, 6, 5))
        Assert.Equal("Café Ongeacht", qFile.qFileGet(name))
        Dim all As New All
        ' Writing empty content truncates the file to zero bytes.
        all.FilePutContent(name, "")
        Assert.Equal(0L, New FileInfo(name).Length)
    End Sub

    <Fact>
    Public Sub NameCompleteResolvesDriveAndDots()
        ' ".." drops the segment before it, and a relative name is joined to the base folder. A
        ' leading backslash goes to the base's drive root, and a UNC name stays as it is.
        Assert.Equal("C:\A\C", qFile.qFileNameComplete("C:\A\B\..\C", "C:\X\"))
        Assert.Equal("C:\X\sub\f.txt", qFile.qFileNameComplete("sub\.\f.txt", "C:\X\"))
        Assert.Equal("C:\f.txt", qFile.qFileNameComplete("\f.txt", "C:\X\"))
        Assert.Equal("\\srv\share\f.txt", qFile.qFileNameComplete("\\srv\share\f.txt", "C:\X\"))
        Assert.Equal("C:\A", qFile.qFileNameComplete("C:\A\B\..", "C:\X\"))
        Assert.Equal("C:\System.dbf", qFile.qFileCarve("\System.dbf", "C:\Work\"))
    End Sub

    <Fact>
    Public Sub TempFilesTakeTheFirstFreeNumberAndWipeStopsAtAGap()
        ' After TMP001 is deleted, the next temp file reuses that number. TMP003 is missing, so
        ' the wipe removes 001 and 002, stops at the gap and leaves TMP004.
        AllGlobal.PathTmp = NewTempDir()
        Dim first As String = qFile.qFileCreateTemp()
        Dim second As String = qFile.qFileCreateTemp()
        Assert.Equal(AllGlobal.PathTmp & "TMP001.TXT", first)
        Assert.Equal(AllGlobal.PathTmp & "TMP002.TXT", second)
        File.Delete(first)
        Assert.Equal(first, qFile.qFileCreateTemp())
        qFile.qFilePut(AllGlobal.PathTmp & "TMP004.TXT", "")
        qFile.qFileCreateTempWipe()
        Assert.False(File.Exists(first))
        Assert.False(File.Exists(second))
        Assert.True(File.Exists(AllGlobal.PathTmp & "TMP004.TXT"))
    End Sub

End Class
