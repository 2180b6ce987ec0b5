Imports BrileRio
Imports System.Text
Imports System.IO


''' <summary>
''' Helpers on paths and VB file numbers. Most errors go to Qnuc.qSysErr with a numeric code, and
''' functions with Werryel can return a neutral value instead.
''' </summary>
Public Module qFile

  ''' <summary>
  ''' The QFO_ values select the open mode in qFileOpen.
  ''' </summary>
  Public Const QFO_READ          As Integer = 1         'File test Open option: Read
  Public Const QFO_WRITE         As Integer = 2         'File test Open option: Write
  Public Const QFO_RW            As Integer = 3         'File test Open option: read/Write
  Public Const QFO_RANDOM        As Integer = 4         'File bas.Open option: random access for read/write

  Public Const NO                As Integer = 0
  Public Const YES               As Integer = 1

  ''' <summary>
  ''' Set by qFileAttrib on top of the file attributes to mark that the entry exists.
  ''' </summary>
  Public Const QFILEEEXISTS      As Int32 = &H40000000  'Attribute add-on: files exists

  Public Const QTAGTMPFIL = "<TF>"

  Declare Function yGetVolumeInformation Lib "kernel32" _
          Alias "GetVolumeInformationA" ( _
          ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, _
          ByVal nVolumeNameSize As Long, ByVal lpVolumeSerialNumber As Long, _
          ByVal lpMaximumComponentLength As Long, ByVal lpFileSystemFlags As Long, _
          ByVal lpFileSystemNameBuffer As String, _
          ByVal nFileSystemNameSize As Long) As Long


  ''' <summary>
  ''' Used by qFileTime for the day and time conversions.
  ''' </summary>
  Dim dbObject As Db = New Db
  Dim allObject As New All

  Public Sub qDirMake(ByVal Wdirnam As String)

    Dim wstatus     As Integer
    Dim wdirnamwork As String

    wdirnamwork = Wdirnam

    ' The walk works on the path without its trailing backslash, so "C:\A\" is handled as "C:\A".
    If Wdirnam.EndsWith("\") Then
      wdirnamwork = Mid$(Wdirnam, 1, Len(Wdirnam) - 1)
    End If

    ' A single MkDir is tried first. The level-by-level walk runs only when it fails, as when a
    ' parent folder is missing.
    On Error Resume Next : MkDir(wdirnamwork) : wstatus = Err.Number : On Error GoTo 0

    If wstatus = 0 Then Exit Sub

    Dim l As Integer = 1
    Dim i As Integer = 1

    ' The drive letter and its root backslash are skipped, so the walk never tries to create "C:"
    ' or "C:\".
    If Mid$(wdirnamwork, 2, 1) = ":" Then
      i = 3
    End If

    If Mid$(wdirnamwork, i, 1) = "\" Then
      i = i + 1
    End If

    ' Each pass makes one more level; for "C:\A\B" it tries "C:\A", then "C:\A\B". Existing levels
    ' are left alone. A level that cannot be made is reported with both the full target and the
    ' failing prefix.
    Do While i <= Len(wdirnamwork)

      l = InStr(i, wdirnamwork, "\", CompareMethod.Binary) - i

      If l < 0 Then l = Len(wdirnamwork) - i + 1
      Dim wdirtry As String = Mid$(wdirnamwork, 1, i + l - 1)

      If Not Directory.Exists(wdirtry) Then

        On Error Resume Next : MkDir(wdirtry) : wstatus = Err.Number : On Error GoTo 0

        If wstatus <> 0 Then
          Qnuc.qSysErr(23127, "dir=" + wdirnamwork, "Trying=" + wdirtry +
                       ", VBerr=" + CStr(wstatus))
        End If

      End If

      i = i + l + 1

    Loop

  End Sub

  Public Sub qDiskInfo(ByVal Wdiskid As String, _
                       Optional ByVal Wvolnam As String = "", _
                       Optional ByVal Wsysnam As String = "", _
                       Optional ByVal Wsernum As Integer = 0, _
                       Optional ByVal Wnammax As Integer = 0, _
                       Optional ByVal Wsysflg As Integer = 0)

    Dim wdrvpat      As String
    Dim wdrvlab      As String
    Dim wnullab      As String
    Dim wrtncod      As Long
    Dim wvolume      As Long
    Dim wmaximu      As Long
    Dim wflags       As Long

    ' Only the first character is used as the drive letter, so "D:\data" asks for "D:\".
    wdrvpat = Mid$(Wdiskid, 1, 1) + ":\"

    wdrvlab = Space(128)
    wnullab = Space(128)

    wrtncod = yGetVolumeInformation(wdrvpat, wdrvlab, Len(wdrvlab),
                                      wvolume, wmaximu, wflags, wnullab, 
                                      Len(wnullab))

    ' A zero return means the call failed, and the Windows error code comes from Err.LastDllError.
    If wrtncod = 0 Then
      Qnuc.qSysErr(23072, Wdiskid + ", Status=" + CStr(Err.LastDllError), "")
    End If

    Wvolnam = Qnuc.qBuf4AZ(wdrvlab)
    Wsysnam = Qnuc.qBuf4AZ(wnullab)
    Wsernum = CInt(wvolume)
    Wnammax = CInt(wmaximu)
    Wsysflg = CInt(wflags)

  End Sub

  '************************************************************************************
  ' Get the path of the diskid requested
  '************************************************************************************
  Public Function qDiskPath(Optional ByVal Wdiskid As String = "") As String

    Dim wdrvwan      As String
    Dim wdrvcur      As String
    Dim wdrvcls      As String
    Dim wstatus      As Integer

    wdrvwan = Mid$(Wdiskid, 1, 1)
    If wdrvwan = "" Then
      wdrvcur = CurDir$
      ' CurDir returns a root such as "C:\" with its backslash but a folder without one, so one is
      ' added only past three characters.
      If Len(wdrvcur) > 3 Then
        wdrvcur = wdrvcur + "\"
      End If
      qDiskPath = wdrvcur
    Else
      ' The current drive is switched to read its current folder, then switched back.
      wdrvcls = CurDir()               'store the current drive
      On Error Resume Next
      ChDrive(wdrvwan)
      wstatus = Err.Number
      On Error GoTo 0
      If wstatus <> 0 Then
        Qnuc.qSysErr(23079, wdrvwan + ", status " + CStr(wstatus), "")
      End If
      wdrvcur = CurDir$
      If Len(wdrvcur) > 3 Then
        wdrvcur = wdrvcur + "\"
      End If
      ChDrive(wdrvcls)
      wstatus = Err.Number
      qDiskPath = wdrvcur
    End If

  End Function


'************************************************************************************
' Move the indicated file pointer to the specified position.
' Calls VB "Seek"
'************************************************************************************
  Public Sub qFileAim(ByVal wFileNumber As Integer, ByVal Wfilpos As Integer)
    ' Positions on VB file numbers start at 1, and in Random mode the position is a record number.
    Seek(wFileNumber, Wfilpos)
  End Sub

'************************************************************************************
' First, check the File/Directory indentified by wFilename does exist.
' Requires the name of the file/Directory to get its attribute.
' Raise a Fatal Error if the File/Dir does not exist.
' If no error occures, return the attribute(s) value of the file given,
' and any add on.
'************************************************************************************
  Public Function qFileAttrib(ByVal wFilename As String, _
                              Optional ByVal Werryel As Boolean = True) As Integer

    Dim wstatus As Integer
    Dim wattrib As Integer
    Dim wresult As Integer

    On Error Resume Next
    wattrib = FileSystem.GetAttr(wFilename)
    wstatus = Err.Number
    wresult = 0
    On Error GoTo 0

    If wstatus <> 0 Then
      ' With Werryel True, every error is reported, including a missing file.
      If Werryel Then
        Qnuc.qSysErr(23331, "Status=" + CStr(wstatus), wFilename)
      Else
        Select Case wstatus
          Case 5                'file does not exist
            wresult = 0
          Case 53               'file does not exist
            wresult = 0
          Case 76                'path not found
            wresult = 0
          ' Error 75 means the entry is there but cannot be accessed, so only the exists bit is
          ' returned.
          Case 75                'path/file access error
            wresult = QFILEEEXISTS
          Case Else
            Qnuc.qSysErr(23472, "Status " + CStr(wstatus) + " testing file " +
                         wFilename, "")
        End Select
      End If
    Else
      ' The QFILEEEXISTS bit lets an existing file with no attributes still give a nonzero result;
      ' a read-only file gives &H40000001. A result of 0 then means not found.
      wresult = (wattrib Or QFILEEEXISTS)
    End If
  
    qFileAttrib = wresult

  End Function

'************************************************************************************
' First, check the file indentified by wFilename does exist.
' Requires the name of the file to set its attribute.
' Raise a Fatal Error if the File/Directory does not exists.
' If no error occures, set the attribute(s) value to the file given.
'************************************************************************************
  Public Sub qFileAttribSet(ByVal wFilename As String, ByVal wAttribute As Integer)
    SetAttr(wFilename, wAttribute)
  End Sub

'************************************************************************************
' 'File name carve
'                                                 return a file name to be tested,
'                                                    completeted with the path and
'                                   composed of the announced drive and diskid.
'     Ex: Testing a file named    system.dbf
'                           In    C:\Work
'         and, at the exectution,  you don't know the path. You can also give the
'         directory as parameter. Something like Trying(Wsomedir)
'         and at the exection, get   C:\Work\system.dbf
'
'         Ex: from a block RAM/disk: Trying("\System.dbf")
'************************************************************************************
Public Function qFileCarve(ByVal fileName As String,
                           Optional ByVal defaultDriveAndPath As String = "",
                           Optional ByVal defaultFileNameExtension As String = "") _
                           As String



  ' A name starting with "\\" is kept as a network path. A name with one leading "\" gets only the
  ' drive of the default path, so "\System.dbf" with "C:\Work\" gives "C:\System.dbf". A name
  ' without ":" is appended to the default path, and "report" with default extension "txt" becomes
  ' "report.txt". The extension test uses the name as given, so any existing extension is kept.
  Dim result As String
  Dim workDefaultDriveAndPath As String

  'Set default value (if no fileName specified)
  result = fileName

  ' An empty name returns "" without looking up the default path.
  If result = "" Then
    'No work
    qFileCarve = ""
    Exit Function
  End If

  'get good defaultDriveAndPath
  workDefaultDriveAndPath = defaultDriveAndPath
  ' qDiskPath ends with a backslash, so "C:\Work\" + "system.dbf" joins directly.
  If workDefaultDriveAndPath = "" Then
    workDefaultDriveAndPath = qDiskPath()
  End If


  'Look for drive in file name
  If InStr(1, fileName, "\\") = 1 Then
    'Include drive path. Bucket path and file name
    result = fileName
  ElseIf InStr(1, fileName, "\") = 1 Then
    'No drive part
    result = Mid(workDefaultDriveAndPath, 1, 2) + fileName
  ElseIf InStr(1, fileName, ":") = 0 Then
    'No drive part
    result = workDefaultDriveAndPath + fileName
  Else
    'full object name
    result = fileName
  End If


  'Look for extension

  If qFileExten(fileName) = "" And
     Trim(defaultFileNameExtension) <> "" Then
    'add extension
    result = result + "." + Trim(defaultFileNameExtension)
  End If

  qFileCarve = result


End Function


'************************************************************************************
' First, check the file identified by the number giver does exist.
' Requires the number file to close it.
' wait for Wfilnum, a file number
' If no error occures, close the file given.
'************************************************************************************
  Public Sub qFileClose(ByVal wFileNumber As Integer)
    FileClose(wFileNumber)
  End Sub

'************************************************************************************
' Copies the file wsource to wTarget.
'************************************************************************************
  Public Sub qFileCopy(ByVal wSource As String, ByVal wTarget As String)
    ' Only an identical spelling of both names skips the copy, and an existing target is
    ' overwritten.
    If wSource <> wTarget Then
      File.Copy(wSource, wTarget, True)
    End If
  End Sub

'************************************************************************************
' First, test the name of the file does not exist.
' Requires a string representing a file name to create.
' If exists, delete it.
' Raise a Fatal Error if the File can't be killed.
' Create the file given is it doesn't exists.
' The directory must be created before by qDirMake
'************************************************************************************
  Public Function qFileCreate(ByVal wFilename As String, 
                              Optional ByVal Werryel As Boolean = True) As Integer

    Dim wstatus     As Integer
    Dim wfilnum     As Integer
    Dim wdirpos     As Integer

    ' A Binary open keeps the bytes of an existing file, so the old file is deleted first to make
    ' the new one start empty.
    If qFileExist(wFilename) Then
      On Error Resume Next
      System.IO.File.Delete(wFilename)
      wstatus = Err.Number
      On Error GoTo 0
      If wstatus <> 0 Then
        If Werryel Then
          Qnuc.qSysErr(23102, "FileCreate " + wFilename + ", VBerr=" + 
                       CStr(wstatus), "")
        End If
        ' No file number has been taken yet, so 0 is returned.
        Exit Function
      End If
    End If

    wfilnum = FreeFile()

    On Error Resume Next
    FileOpen(wfilnum, wFilename, OpenMode.Binary, OpenAccess.ReadWrite)
    wstatus = Err.Number
    On Error GoTo 0

    ' A failed open is retried once, after creating the folder part before the last backslash.
    If wstatus <> 0 Then
      wdirpos = InStrRev(wFilename, "\")
      If wdirpos <> 0 Then
        qDirMake(Mid$(wFilename, 1, wdirpos - 1))
        On Error Resume Next
        FileOpen(wfilnum, wFilename, OpenMode.Binary, OpenAccess.ReadWrite)
        wstatus = Err.Number
        On Error GoTo 0
      End If
    End If

    ' With Werryel False, a failure returns 0 instead of a file number, and callers must test for
    ' 0.
    If wstatus <> 0 Then
      If Werryel Then
        Qnuc.qSysErr(23102, "FileCreate " + wFilename + ", VBerr=" + 
                     CStr(wstatus), "")
      End If
      wfilnum = 0
    End If

    qFileCreate = wfilnum

  End Function

'************************************************************************************
' Create a file Temporary For Filename
' Use Przm End Tmpfil to delete it.
'************************************************************************************
  Public Function qFileCreateTemp(Optional ByVal Wextens As String = "TXT", _
                                  Optional ByVal Wpurpos As String = "DEFAULT") As String

    Dim wfilnam As String = ""

    If wfilnam = "" Then
      Dim i As Integer
      ' Names run from TMP001 to TMP999 in the Qnuc.Qpattmp folder, and the first unused one is
      ' taken. With TMP001.TXT and TMP002.TXT present, the result is TMP003.TXT.
      For i = 1 To 999
        wfilnam = Qnuc.Qpattmp() + "TMP" + Format$(i, "000") + "." + Wextens
        If Not qFileExist(wfilnam) Then Exit For
      Next i
      If i >= 999 Then
        Qnuc.qSysErr(23032, wfilnam, "")
      End If
    End If

    ' The file is created empty and closed at once, which reserves the name; only the name is
    ' returned.
    Dim wfilnum As Integer = qFileCreate(wfilnam)
    qFileClose(wfilnum)

    qFileCreateTemp = wfilnam

  End Function


'************************************************************************************
' Delete All Of The Temporary Files for that session
'************************************************************************************
  Public Sub qFileCreateTempWipe(Optional ByVal wextens              As String = "TXT")

    Dim wfilnam     As String

    wfilnam = ""

    Dim i As Integer
    ' The wipe stops at the first missing number, so with TMP001 and TMP003 present only TMP001 is
    ' deleted. Deletion is forced, so read-only temp files are removed too.
    For i = 1 To 999
      wfilnam = Qnuc.Qpattmp() + "TMP" + Format$(i, "000") + "." + wextens
      If Not qFileExist(wfilnam) Then Exit For
      qFileDelete(wfilnam, True)
    Next i

  End Sub

'************************************************************************************
' get the day of file
' First, check again the file name with the qFile
'************************************************************************************
  Public Function qFileDate(ByVal wFilename As String) As Integer
    Return Qnuc.qDay4vb(FileDateTime(wFilename))
  End Function

'************************************************************************************
' First, testing the file exists, then, it checks the attributes.
' Requires a string representing a file name to delete.
' If exists, delete the file given.

' -    direct call of vb "Kill" function
' -    see also qFileCopy + qFileDelete
' -    see also qFileAttrib(file) + qFileAttrib(file, attrib)
'************************************************************************************
  Public Sub qFileDelete(ByVal wFilename As String, 
                         Optional ByVal Wforcer As Boolean = False)
    ' Resetting attributes to vbNormal lets Kill remove a read-only file.
    If Wforcer Then
      qFileAttribSet(wFilename, vbNormal)
    End If
    FileSystem.Kill(wFilename)
  End Sub

'************************************************************************************
' Test if a file exists and is 0 bytes long
'************************************************************************************
  Public Sub qFileDeleteIf0(ByVal wFilename As String)
    ' Only a file that exists and has zero length is deleted.
    If qFileExist(wFilename) Then
      If qFileSizeForName(wFilename) = 0 Then
        FileSystem.Kill(wFilename)
      End If
    End If
  End Sub

'************************************************************************************
' First, test the date files source and target to see which is newest
' before comparizon. Return yes if the source and target mismatch.
' See also qFileCopy + qFileDelete
'************************************************************************************
  Public Function qFileDiffer(ByVal Wsorfil As String, 
                              ByVal Wtarfil As String) As Boolean

    Dim wsourcedate As DateTime 
    Dim wtargetdate As DateTime

    wsourcedate = FileSystem.FileDateTime(Wsorfil)
    wtargetdate = FileSystem.FileDateTime(Wtarfil)

    ' Equal timestamps count as equal files without reading them. Otherwise the whole text of both
    ' files is compared, and a file that cannot be read counts as empty text.
    If wsourcedate = wtargetdate Then
      'file have the same time
      qFileDiffer = False
    Else
      Dim wsor As String = qFileGet(Wsorfil)
      Dim wtar As String = qFileGet(Wtarfil)
      If wsor = wtar Then
        qFileDiffer = False
      Else
        qFileDiffer = True
      End If
    End If

  End Function
'************************************************************************************
' Test the Existence of a file
' -    see also qFileCopy + qFileDelete
' -    see also qFileAttrib(file) + qFileAttrib(file, attrib)
'************************************************************************************
  Public Function qFileExist(ByVal Wfulnam As String) As Boolean
    qFileExist = System.IO.File.Exists(Wfulnam)
  End Function

'*****************************************************************************************************************
'
' Return only the extension part of the file name (without the dot)
'
'*****************************************************************************************************************
  Public Function qFileExten(ByVal Wfilnam) As String

    Dim wfiln As Integer
    Dim wexten As Integer

    ' The dot is looked for only after the last backslash, so "C:\a.b\file" has no extension, and
    ' "x.tar.gz" gives "gz".
    wfiln = InStrRev(Wfilnam, "\") + 1
    wexten = InStrRev(Mid$(Wfilnam, wfiln), ".")
    If wexten <> 0 Then
      qFileExten = Mid$(Wfilnam, wfiln + wexten)
    Else
      qFileExten = ""
    End If

  End Function

  Public Function qFileExtenDot(ByVal wFilename) As String
    Return System.IO.Path.GetExtension(wFilename)
  End Function

'************************************************************************************
' Determine if the filename has
'    the extension specified
'************************************************************************************
  Public Function qFileExtenMatch(ByVal wFilename As String, ByVal Wextens As String) _
    As Boolean

    Dim wwork As String
    wwork = Wextens
    ' "*" accepts every file name, and an empty Wextens falls back to the built-in list.
    If wwork = "*" Then
      qFileExtenMatch = True
      Exit Function
    End If
    If Wextens = "" Then
      wwork = ".FRM .BAS .CTL .VBG .VBP .VBW .C .CPP .H .HPP .H .CXX .TIP .VOX .SQL "
    End If

    Dim wextenfil As String = System.IO.Path.GetExtension(wFilename)

    ' The extension with its dot is searched as a substring of the list, so list entries carry
    ' their dot and are separated by spaces.
    If wwork.Contains(wextenfil) Then                'File Extension Match found
      qFileExtenMatch = True
    Else
      qFileExtenMatch = False
    End If

  End Function

'************************************************************************************
' Read in an Ascii File and return its whole content
' Parameter is the Source File Name & Path
'************************************************************************************
  Public Function qFileGet(ByVal Wfylnam As String) As String

    ' read the file whatever it's length
    ' found in a "functions collection" at MSDN
    Try
      ' Open file stream into Read Mode
      ' and special share mode ReadWrite
      Dim fs As FileStream = File.Open(Wfylnam, FileMode.Open,
                                       FileAccess.Read, FileShare.ReadWrite)

      ' File.Open uses FileShare.ReadWrite, so the file can be read while another process has it
      ' open for writing. Code page 1252 is the Windows ANSI code page, matching qFilePut.
      Dim sr As StreamReader = New StreamReader(fs, System.Text.Encoding.GetEncoding(1252))
      Dim Txt As String = sr.ReadToEnd
      sr.Close()
      fs.Close()

      qFileGet = Txt
    Catch ex As Exception
      ' A missing or unreadable file gives the same "" as an empty file.
      qFileGet = ""
    End Try
  End Function

'*****************************************************************************************************************
' Read in a Part of an Ascii File
' Parameters are
' 1. Source File Name & Path
' 2. position where to start reading
' 3. length to read, starting from wgetpos
'*****************************************************************************************************************
  Public Function qFileGetPart(wFilename As String, _
                               ByVal Wgetpos As Integer, _
                               ByVal Wgetlen As Integer) As String

    Dim wrecbuf   As String
    Dim wfilnum   As Integer

    ' The file is opened read-only with the default option and closed again before returning.
    wfilnum = qFileOpen(wFilename)
    wrecbuf = qFileRead(wfilnum, Wgetlen, Wgetpos)
    qFileClose(wfilnum)
    qFileGetPart = wrecbuf

  End Function

'************************************************************************************
' Test if a file name/mask matches a name mask
'************************************************************************************
  Public Function qFileMaskMatchName(ByVal Wmasker As String, 
                                     ByVal wFilename As String) As Boolean
    'NICK

    If Not qFileMaskPartial(qFileNick(Wmasker), qFileNick(wFilename)) Then
      ' Base name and extension are matched apart, so "*.TXT" needs base "*" and extension "TXT"
      ' to pass.
      qFileMaskMatchName = False
    ElseIf Not qFileMaskPartial(qFileExten(Wmasker), qFileExten(wFilename)) Then
      qFileMaskMatchName = False
    Else
      qFileMaskMatchName = True
    End If

  End Function

'************************************************************************************
' Test if a File name mach a mask
' *  is a wildcard for any length of characters
' ?  is a wildcard for one character
'************************************************************************************
  Public Function qFileMaskPartial(ByVal Wmasker As String, 
                                   ByVal Wtestme As String) As Boolean

    Dim i As Integer
    Dim wmaskletter As String
    Dim wtestletter  As String 

    i = 0

    ' Letters compare without case. "?" accepts any letter and also the end of the tested name, so
    ' "AB?" matches "AB". A "*" that meets a different letter accepts the rest, so "AB*" matches
    ' "ABCD".
    For i = 1 To Len(Wmasker)

      wmaskletter = UCase$(Mid$(Wmasker, i, 1))
      wtestletter = UCase$(Mid$(Wtestme, i, 1))

      If wmaskletter <> wtestletter Then
        If wmaskletter = "?" Then

        ElseIf wmaskletter = "*" Then
          qFileMaskPartial = True
          Exit Function
        Else
          qFileMaskPartial = False
          Exit Function
        End If
      End If
    Next i

    'if not valid no partial, check if too long
    If Len(Wtestme) > Len(Wmasker) Then
      ' Reached only when the whole mask was used up. A longer name fails here, so "AB" does not
      ' match "ABC".
      qFileMaskPartial = False
    Else
      qFileMaskPartial = True
    End If

  End Function

'*****************************************************************************************************************
' Return only the file name part of the full file name
'*****************************************************************************************************************
  Public Function qFileName(ByVal wFilename As String) As String

    Dim wfilepos As Integer

    wfilepos = InStrRev(wFilename, "\") + 1         'Look for file path

    ' Without a backslash, the part after a drive colon is used, so "C:a.txt" gives "a.txt".
    If wfilepos = 1 Then        'Try drive
      wfilepos = InStrRev(wFilename, ":") + 1
    End If

    qFileName = Mid$(wFilename, wfilepos)

  End Function

'*****************************************************************************************************************
' Remove Bad Characters Put In File Names By A Naive User
'*****************************************************************************************************************
  Public Function qFileNameClean(ByVal wFilename As String) As String

    Dim wgoodpath  As Boolean
    Dim wstrdst     As String
    Dim wletdst     As String
    Dim wletpos     As Integer
    Dim wletlen     As Integer

    ' Only option value 1 turns spaces into underscores; any other value keeps spaces.
    Select Case AllGlobal.DcmQid.qid_usepathunderscores
      Case 1                       ' New Option To Transfer Underscores To Paths
        wgoodpath = False
      Case Else                    ' Don't Clean Underscores, They Could Belong To The Path
        wgoodpath = True
    End Select

    wstrdst = ""
    wletlen = Len(wFilename)

    ' Backslashes pass through, so folder parts survive. With option 1, "C:\a b|c?.txt" becomes
    ' "C:\a_b_c^.txt".
    For wletpos = 1 To wletlen
      wletdst = Mid$(wFilename, wletpos, 1)                          'Get Letter
      Select Case wletdst
        Case "|"
          wletdst = "_"
        Case " "
          If wgoodpath Then                       'Transfer Only Underscores If Path
          Else
            wletdst = "_"
          End If
        Case "/"
          wletdst = "-"
        Case "*"
          wletdst = "$"
        Case "?"                      'Replace '?' With '^'
          wletdst = "^"
        ' A colon is kept only at position 2, as in "C:"; anywhere else it becomes "_".
        Case ":"
          If wletpos <> 2 Then
            wletdst = "_"
          End If
        Case "<", ">"               'Replace '<' With '^, Replace '>' With '^'
          wletdst = "^"
        Case ControlChars.Quote       ' Replace '"' With '^'
          wletdst = "^"
        Case ChrW(8217)                'Remove Microsoft Style Apostrophe
          wletdst = ""
        Case Chr(39)                  'Remove Apostrophe
          wletdst = ""
        Case vbTab                    'Eliminate tabs
          wletdst = ""
      End Select

      wstrdst = wstrdst + wletdst                           'set Next Letter

    Next wletpos

    qFileNameClean = wstrdst
  End Function

'************************************************************************************
' Take the incoming object name a create a fully qualified file name
' enter with
'   wfilnam - potentially partial object name
'     wdefpat - default path/drive
' exit with
'   full object name
'       filename of a file or
'   a  a Directory name enterd in the form '\...'
'     Examples: If default drive is c:
'        object name             full object name
'       myfile.suf ---           c:\myfile.suf
'       \what.xyz  ---           c:\what.xyz
'      d:\foo.t    ---           d:\foo.t
'4.20.01 new  2op if name already full file name,
'    recognize drive  if name starts with "c:\"
'4.20.01 new  2op also recognize unc if name starts
'"\\fileserver\"
'    handle \..\ indirections
'************************************************************************************
  Public Function qFileNameComplete(ByVal wFilename As String, 
                                    Optional ByVal Wdefpat As String = "") As String

    Dim wfilnam   As String = ""
    Dim wdefdrv   As String
    Dim wgrdnum   As Integer
    Dim wgrdpos   As Integer

    wdefdrv = Wdefpat

    If wdefdrv = "" Then        'Get default drive
      wdefdrv = qDiskPath("")
    End If

    ' A "\\" anywhere in the name, not only at the start, keeps the name unchanged.
    If InStr(1, wFilename, "\\", CompareMethod.Binary) <> 0 Then            'Look for UNC file name
      wfilnam = wFilename
    Else
      If Mid$(wFilename, 2, 1) = ":" Then        'Check For complete name already submitted;
        If Mid$(wFilename, 3, 1) = "\" Then
          wfilnam = wFilename
        Else
          ' A drive-relative name on another drive, like "D:foo", gets that drive's current folder
          ' from qDiskPath. On the default drive, the default path is used instead.
          If Mid$(wFilename, 1, 1) = Mid$(wdefdrv, 1, 1) Then      'Set drive if wrong or missing
            wfilnam = wdefdrv
          Else
            wfilnam = qDiskPath(wFilename)
          End If
          wfilnam = wfilnam + Mid$(wFilename, 3)
        End If
      Else
        If Mid$(wFilename, 1, 1) = "\" Then                      'Handle missing drive/directory name
          wfilnam = Mid$(wdefdrv, 1, 2) + wFilename
        Else
          wfilnam = wdefdrv + wFilename
        End If
      End If
    End If

    ' Each pass removes one "\name\..\" pair. For example, in "C:\A\B\..\C", "\..\" is found at 7
    ' and the backslash before it at 5, which keeps "C:\A\" + "C" = "C:\A\C". A match before
    ' position 5 ends the loop, so "C:\..\x" stays as it is.
    Do
      wgrdnum = InStr(1, wfilnam, "\..\", CompareMethod.Binary)
      If wgrdnum < 5 Then Exit Do
      wgrdpos = InStrRev(wfilnam, "\", wgrdnum - 1, CompareMethod.Binary)
      wfilnam = Mid$(wfilnam, 1, wgrdpos) + Mid$(wfilnam, wgrdnum + 4)
    Loop

    wfilnam = Qnuc.qBufTrans(wfilnam, "\.\", "\")                'Translate "\.\" to "\"

    ' A trailing "\.." drops the last folder, so "C:\A\B\.." becomes "C:\A". "C:\A\.." becomes
    ' "C:\" because a cut at position 3 keeps the root backslash.
    If Mid$(wfilnam, Len(wfilnam) - 2) = "\.." Then             'Fix "\.." at end of file name
      wgrdpos = InStrRev(wfilnam, "\", Len(wfilnam) - 3, CompareMethod.Binary)
      If wgrdpos <> 0 Then
        If wgrdpos > 3 Then wgrdpos = wgrdpos - 1
        wfilnam = Mid$(wfilnam, 1, wgrdpos)
      End If
    End If

    qFileNameComplete = wfilnam

  End Function

'*****************************************************************************************************************
' Return only the nickname part of the full file name
'*****************************************************************************************************************
  Public Function qFileNick(ByVal wFilename As String) As String

    Dim wstrptr As Integer
    Dim wstrlen As Integer
    Dim wextpos As Integer

    wstrptr = InStrRev(wFilename, "\") + 1            'Look for file path
    If wstrptr = 1 Then           'Try drive
      wstrptr = InStrRev(wFilename, ":") + 1
    End If
    ' The first dot after the folder part ends the base name, while qFileExten takes the last dot.
    ' So "a.b.c" gives "a" here and "c" there.
    wextpos = InStr(wstrptr, wFilename, ".", CompareMethod.Binary)          'Look for extension
    wstrlen = wextpos - wstrptr
    If wstrlen < 0 Then                 ' No Extension
      wstrlen = Len(wFilename) - wstrptr + 1
    End If
    qFileNick = Mid$(wFilename, wstrptr, wstrlen)                ' NICK

  End Function

'************************************************************************************
' function    open the file
'************************************************************************************
  Public Function qFileOpen(ByVal wFilename As String, _
                            Optional ByVal Woption As Integer = QFO_READ, _
                            Optional ByVal Wreclen As Integer = 0) As Integer

    Dim wfilnum As Integer

    ' A missing file is reported before a file number is taken.
    If Not File.Exists(wFilename) Then
      Qnuc.qSysErr(23003, "File not found " + wFilename, "")
    End If

    wfilnum = FreeFile()

    Select Case Woption
      Case QFO_READ
        FileOpen(wfilnum, wFilename, OpenMode.Binary, OpenAccess.Read)
      Case QFO_WRITE
        FileOpen(wfilnum, wFilename, OpenMode.Binary, OpenAccess.Write)
      Case QFO_RW
        FileOpen(wfilnum, wFilename, OpenMode.Binary, OpenAccess.ReadWrite)
      ' Random mode uses Wreclen as the record length and locks the file against other readers and
      ' writers.
      Case QFO_RANDOM
        FileOpen(wfilnum, wFilename, OpenMode.Random, OpenAccess.ReadWrite, 
                 OpenShare.LockReadWrite, Wreclen)
      Case Else                 'unknown File open option
        Qnuc.qSysErr(23004, "", "")   
    End Select

    qFileOpen = wfilnum

  End Function

'*****************************************************************************************************************
'
' Give the directory part of a file name
'
'*****************************************************************************************************************
  Public Function qFilePath(ByVal Wfilnam As String) As String

    Dim wfilepos As Integer

    ' The separator is kept: "C:\dir\a.txt" gives "C:\dir\", "C:a.txt" gives "C:", and a bare name
    ' gives "".
    wfilepos = InStrRev(Wfilnam, "\")
    If wfilepos = 0 Then
      wfilepos = InStrRev(Wfilnam, ":")
    End If
    qFilePath = Mid$(Wfilnam, 1, wfilepos)

  End Function

'************************************************************************************
' Append a buffer Wdatbuf of text to the end of the file
'       Wdatbuf is the buffer containing the text
'************************************************************************************
Public Sub qFilePaste(wFilename As String, 
                      ByVal Wdatbuf As String)
    ' The whole file is read and written back with the new text at the end, so the cost grows with
    ' the file size.
    Dim data As String = ""
    If qFileExist(wFilename) Then
        data = qFileGet(wFilename)
    End If
    qFilePut(wFilename, data & Wdatbuf)
End Sub

'*****************************************************************************************************************
'
' Extract bus name from path name
'
'*****************************************************************************************************************
  Public Function qFilePathToBus(ByVal Wfilpat As String) As String

    Dim wcal As String
    Dim wgrd As Integer

    qFilePathToBus = ""

    ' Only a network path has a server part, so "\\server\share\x" gives "server" and anything
    ' else gives "".
    If Mid$(Wfilpat, 1, 2) <> "\\" Then Exit Function

    wcal = Mid$(Wfilpat, 3)         'Expand cut
    wgrd = InStr(1, wcal, "\", CompareMethod.Binary)
    If wgrd <> 0 Then wcal = Mid$(wcal, 1, wgrd - 1)
    qFilePathToBus = wcal

  End Function

'************************************************************************************
'   Create a new file Wfylnam and put in a buffer Wtexbuf of text
'  Wfylnam is the file name
'   Wtexbuf is the buffer containing the data to put in the file
'************************************************************************************
  Public Sub qFilePut(ByVal Wfylnam As String, ByVal Wtexbuf As String)

    ' Append is False, so any existing content is replaced.
    Dim sw As StreamWriter = New StreamWriter(Wfylnam, False, System.Text.Encoding.GetEncoding(1252))
    sw.Write(Wtexbuf)
    sw.Close()
  End Sub


' Read From An Open File
' Parameters Are
'    1. numfile - File handle from a previous Open function
'    2. reclen - # of characters to be read from this file
'    3.   Optional Field: position in file to start reading
'************************************************************************************
' Move the file pointer to the specified position and 
'   read a buffer of the specified length from the file
'************************************************************************************
  Public Function qFileRead(ByVal wFileNumber As Integer, 
                            ByVal Wlength As Integer, 
                            Optional Wfilpos As Integer = 0) As String

    Dim wdatbuf As String = Space(Wlength)

    ' The buffer's length sets how many characters are read, from Wfilpos when it is given, else
    ' from the current position.
    If Wfilpos <> 0 Then Seek(wFileNumber, Wfilpos)
    FileSystem.FileGet(wFileNumber, wdatbuf)

    qFileRead = wdatbuf

  End Function

'*****************************************************************************************************************
' Find Relative Length Of File, e.g. Number of Bytes That Can Be Read
' by qFileRead, when positioning at position  + 1
'*****************************************************************************************************************
  Public Function qFileSize(ByVal wFileNumber As Integer) As Integer
    ' LOF gives the full length in bytes of the open file.
    Return FileSystem.LOF(wFileNumber)
  End Function

  Public Function qFileSizeForName(ByVal wFilename As String) As Integer
    Return FileSystem.FileLen(wFilename)
  End Function

'************************************************************************************
' First, testing the file name the name of the file. Requires a string representing
' a file name to create. If the attributes does verify, set the attributes to it.
' Return the time/date of the file given.
'************************************************************************************
  Public Sub qFileTime(ByVal wFilename As String, ByRef Wdaybuf As Integer, 
                       ByRef Wtimbuf As Integer)

    Dim wDateAndTime As DateTime
    ' Day and time are returned through the ByRef parameters.
    wDateAndTime = FileSystem.FileDateTime(wFilename)  ' retrieve the file
    Wdaybuf = dbObject.QQ.DateToDt(wDateAndTime) ' & return the DATETIME value
    Wtimbuf = dbObject.QQ.TimeToTm(wDateAndTime) ' & returen the DATETIME value
  End Sub

'************************************************************************************
' First, test the file id 0 >< 'WfileID'
' Write data to a file. Require the file identifier, the string buffer and the number
' of character to write. Check if the start file pointer is greater than the
' end of file one, if not write data into the file.
' Raise a fatal error if the file ID is 0, the filepos is invalid,
' number of character is 0. checks the file exists before appending data.
'************************************************************************************
  Public Sub qFileWrite(ByVal wFileNumber As Integer, ByVal Wdatbuf As String, 
                        Optional Wfilpos As Integer = 0)
    ' Position 0 writes at the current position; any other value seeks first.
    If Wfilpos <> 0 Then
      FileSystem.Seek(wFileNumber, Wfilpos)
      FileSystem.FilePut(wFileNumber, Wdatbuf)
    Else
      FileSystem.FilePut(wFileNumber, Wdatbuf)
    End If
  End Sub

'*****************************************************************************************************************
'
'   Name              :   File/Path Functions
'
'*****************************************************************************************************************

End Module
