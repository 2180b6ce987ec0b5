Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.IO.Path
Imports System.Environment
Imports System.Security.Cryptography

Imports System.Text
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms

Imports HtmlAgilityPack
Imports System.Management
Imports Infragistics.Win

''' <summary>
''' Collects general helpers that share one instance's state. It reads the operating system caption
''' through WMI and decides whether the OS counts as a new, non-server version. It converts between
''' Date values, integer yyyymmdd and hhmmss forms and dd-mm-yyyy strings. It strips markup from
''' HTML text and keeps key|value settings in a text file under the roaming application-data folder,
''' with a registry-based older pair alongside. EncryptValue and DecryptValue try the private AES
''' pair first and fall back to the TripleDES fields, which are the only writers of the shared
''' encryptedValue and decryptedValue. Among the date and number helpers, DtDate finishes through
''' Dtdmy, Dt2Date reverses Date2Dt and strDate2t, and DecimalMinutes and IntegerPart both clean
''' their input with Cnumeric first.
''' </summary>
Public Class standard
    ''' <summary>
    ''' 24-byte key for the TripleDES fallback path in EncryptValue and DecryptValue; both
    ''' directions read this same array, so changing it stops existing fallback ciphertext from
    ''' decrypting.
    ''' </summary>
    Protected KEY_192() As Byte = {&H1, &H2, &H3, &H4, &H5, &H6, &H7, &H8, &H9, &HA, &HB, &HC, &HD, &HE, &HF, &H10, &H11, &H12, &H13, &H14, &H15, &H16, &H17, &H18}
    ''' <summary>
    ''' IV paired with KEY_192 on the same fallback path; like the key, it must stay identical
    ''' between encryption and decryption.
    ''' </summary>
    Protected IV_192() As Byte = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}

    ''' <summary>
    ''' Shared TripleDES provider; each call builds a fresh encryptor or decryptor from it with
    ''' KEY_192 and IV_192, so no transform state carries over between calls.
    ''' </summary>
    Protected cryptoProvider As New TripleDESCryptoServiceProvider

	''' <summary>
	''' AES IV and key kept as text and converted with UTF-8 on every call; the IV must encode to 16
	''' bytes and the key to a valid AES key length (16, 24 or 32 bytes), or the provider throws.
	''' </summary>
	Const AesIV128 As String = "AES_IV_PLACEHLD!"
	Const AesKey128 As String = "AES_KEY_PLACEHLD"

    ''' <summary>
    ''' Last results of the TripleDES path, overwritten on every call; two threads sharing one
    ''' instance can see each other's values here.
    ''' </summary>
    Protected encryptedValue As String
    Protected decryptedValue As String

    ''' <summary>
    ''' Queries Win32_OperatingSystem and returns Caption and OSArchitecture joined by " - ". If
    ''' several objects come back, the last one wins, and any WMI failure is swallowed, leaving an
    ''' empty string.
    ''' </summary>
    Public Function OSVersionInfo() As String

        Dim res As String = ""

        Try

            Dim objOS As New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")

            Dim collSys As System.Management.ManagementObjectCollection = objOS.Get()

            If Not (objOS Is Nothing) Then

                For Each prop As System.Management.ManagementObject In collSys
                    res = prop("Caption").ToString() & " - " & prop("OSArchitecture").ToString()
                Next

            End If

        Catch ex As Exception
        End Try

        Return res

    End Function

    ''' <summary>
    ''' Returns True only when the OS major version is 10 or higher and the WMI caption is not
    ''' recognised as a server edition. The caption is read the same way as in OSVersionInfo; if WMI
    ''' fails it stays empty, and then only the version check decides.
    ''' </summary>
    Public Function HasNewBrowser() As Boolean
        Dim res As String = ""

        Try

            Dim objOS As New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")

            Dim collSys As System.Management.ManagementObjectCollection = objOS.Get()

            If Not (objOS Is Nothing) Then

                For Each prop As System.Management.ManagementObject In collSys
                    res = prop("Caption").ToString() & " - " & prop("OSArchitecture").ToString()
                Next

            End If

        Catch ex As Exception
        End Try

        'If not Win10 or newer than get the old browser
        Dim isServer As Boolean = False
        ' Any caption containing "server" or one of the three year strings counts as a server. The
        ' InStr positions in the year tests are used directly as Booleans, so any nonzero position
        ' is True. For example, a caption with "2016" at position 20 sets isServer.
        If InStr(res.ToLower, "server", CompareMethod.Text) > 0 OrElse InStr(res.ToLower, "2012", CompareMethod.Text) OrElse InStr(res.ToLower, "2016", CompareMethod.Text) OrElse InStr(res.ToLower, "2019", CompareMethod.Text) Then
            isServer = True
        End If
        If Environment.OSVersion.Version.Major >= 10 AndAlso isServer = False Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the whole file into an array sized from the stream length. An empty file gives Dim
    ''' buffer(-1), a zero-length array. Errors on opening go straight to the caller.
    ''' </summary>
    Public Function createFileBuffer(ByVal filePath As String) As Byte()
        Dim fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
        Dim buffer(fs.Length - 1) As Byte
        fs.Read(buffer, 0, fs.Length)
        fs.Close()
        Return buffer
    End Function

    ''' <summary>
    ''' Parses the input with HtmlAgilityPack and keeps only the document's InnerText, then rewrites
    ''' any characters that could still be read as markup.
    ''' </summary>
    Public Function CleanHtml(strHtml As String) As String
        Dim oHTMLDoc As New HtmlAgilityPack.HtmlDocument
        oHTMLDoc.LoadHtml(strHtml)

        Try
            ' The innermost Replace runs first. "<!", "</", "<?" and "<" followed by a letter
            ' become "[". Then every ">" becomes "]", "--" becomes "-", any "<" still left becomes
            ' "[", and "%" and "&" become "-". Because of CompareMethod.Text, the lowercase passes
            ' already catch uppercase letters. Example: text "x < y & 5%" keeps its "<" until the
            ' bare-"<" pass and ends as "x [ y - 5-".
            Return Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(oHTMLDoc.DocumentNode.InnerText, "<!", "[!",,,CompareMethod.Text), "</", "[/",,,CompareMethod.Text), "<?", "[?",,,CompareMethod.Text), "<a", "[a",,,CompareMethod.Text), "<b", "[b",,,CompareMethod.Text), "<c", "[c",,,CompareMethod.Text), "<d", "[d",,,CompareMethod.Text), "<e", "[e",,,CompareMethod.Text), "<f", "[f",,,CompareMethod.Text), "<g", "[g",,,CompareMethod.Text), "<h", "[h",,,CompareMethod.Text), "<i", "[i",,,CompareMethod.Text), "<j", "[j",,,CompareMethod.Text), "<k", "[k",,,CompareMethod.Text), "<l", "[l",,,CompareMethod.Text), "<m", "[m",,,CompareMethod.Text), "<n", "[n",,,CompareMethod.Text), "<o", "[o",,,CompareMethod.Text), "<p", "[p",,,CompareMethod.Text), "<q", "[q",,,CompareMethod.Text), "<r", "[r",,,CompareMethod.Text), "<s", "[s",,,CompareMethod.Text), "<t", "[t",,,CompareMethod.Text), "<u", "[u",,,CompareMethod.Text), "<v", "[v",,,CompareMethod.Text), "<w", "[w",,,CompareMethod.Text), "<x", "[x",,,CompareMethod.Text), "<y", "[y",,,CompareMethod.Text), "<z", "[z",,,CompareMethod.Text), "<a".ToUpper(), "[a".ToUpper(),,,CompareMethod.Text), "<b".ToUpper(), "[b".ToUpper(),,,CompareMethod.Text), "<c".ToUpper(), "[c".ToUpper(),,,CompareMethod.Text), "<d".ToUpper(), "[d".ToUpper(),,,CompareMethod.Text), "<e".ToUpper(), "[e".ToUpper(),,,CompareMethod.Text), "<f".ToUpper(), "[f".ToUpper(),,,CompareMethod.Text), "<g".ToUpper(), "[g".ToUpper(),,,CompareMethod.Text), "<h".ToUpper(), "[h".ToUpper(),,,CompareMethod.Text), "<i".ToUpper(), "[i".ToUpper(),,,CompareMethod.Text), "<j".ToUpper(), "[j".ToUpper(),,,CompareMethod.Text), "<k".ToUpper(), "[k".ToUpper(),,,CompareMethod.Text), "<l".ToUpper(), "[l".ToUpper(),,,CompareMethod.Text), "<m".ToUpper(), "[m".ToUpper(),,,CompareMethod.Text), "<n".ToUpper(), "[n".ToUpper(),,,CompareMethod.Text), "<o".ToUpper(), "[o".ToUpper(),,,CompareMethod.Text), "<p".ToUpper(), "[p".ToUpper(),,,CompareMethod.Text), "<q".ToUpper(), "[q".ToUpper(),,,CompareMethod.Text), "<r".ToUpper(), "[r".ToUpper(),,,CompareMethod.Text), "<s".ToUpper(), "[s".ToUpper(),,,CompareMethod.Text), "<t".ToUpper(), "[t".ToUpper(),,,CompareMethod.Text), "<u".ToUpper(), "[u".ToUpper(),,,CompareMethod.Text), "<v".ToUpper(), "[v".ToUpper(),,,CompareMethod.Text), "<w".ToUpper(), "[w".ToUpper(),,,CompareMethod.Text), "<x".ToUpper(), "[x".ToUpper(),,,CompareMethod.Text), "<y".ToUpper(), "[y".ToUpper(),,,CompareMethod.Text), "<z".ToUpper(), "[z".ToUpper(),,,CompareMethod.Text), ">", "]",,,CompareMethod.Text), "--", "-",,,CompareMethod.Text), "<", "[",,,CompareMethod.Text), "%", "-",,,CompareMethod.Text), "&", "-",,,CompareMethod.Text)
        Catch ex As Exception
            ' Only the replacement chain is guarded. A failure there returns the raw input, not
            ' the text extracted from it.
            Return strHtml
        End Try
    End Function

    ''' <summary>
    ''' Packs the date part into an integer yyyymmdd by zero-padding the year to 4 digits and the
    ''' month and day to 2 each; the time of day is ignored. Example: 5 March 2024 becomes
    ''' "20240305", then 20240305. 1 January 1900 is treated as empty and gives 0.
    ''' </summary>
    Public Function Date2Dt(wDate As Date) As Integer
        Dim Wdate_ As String
        Wdate_ = Right(("0000" & wDate.Year.ToString), 4) & Right(("00" & wDate.Month.ToString), 2) & Right(("00" & wDate.Day.ToString), 2)
        If Wdate_ = "19000101" Then
            Return 0
        Else
            Return Convert.ToInt32(Wdate_)
        End If
    End Function

    ''' <summary>
    ''' Builds an hhmmss string from the 24-hour hour, minute and second, padding each one-digit
    ''' part with a leading zero. Example: 7:05:30 gives "070530".
    ''' </summary>
    Public Function strDate2t(wDate As Date) As String
        Dim wOra As String
        Dim wMin As String
        Dim wSec As String
        wOra = Hour(wDate)
        wMin = Minute(wDate)
        wSec = Second(wDate)
        If Len(wOra) = 1 Then
            wOra = "0" & wOra
        End If
        If Len(wMin) = 1 Then
            wMin = "0" & wMin
        End If
        If Len(wSec) = 1 Then
            wSec = "0" & wSec
        End If
        Return wOra & wMin & wSec
    End Function

    ''' <summary>
    ''' Opens the current user's browser-emulation feature-control key, creating it and its parent
    ''' if they are missing. It then stores the DWORD 11001 under three executable names; this
    ''' setting is read per process name. Every registry error is swallowed, so without write access
    ''' nothing changes and nothing is reported.
    ''' </summary>
    Public Sub SetBrowserMode()
        Try

            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Internet Explorer\", True)
            If regKey Is Nothing Then
                regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Internet Explorer\", Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree)
            End If

            Dim regKey2 As Microsoft.Win32.RegistryKey
            regKey2 = regKey.OpenSubKey("Main\FeatureControl\FEATURE_BROWSER_EMULATION\", True)
            If regKey2 Is Nothing Then
                regKey2 = regKey.CreateSubKey("Main\FeatureControl\FEATURE_BROWSER_EMULATION\", Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree)
            End If

            'HKEY_CURRENT_USER\Software\Microsoft\Internet Explorer

            regKey2.SetValue("Outlook.exe", "11001", Microsoft.Win32.RegistryValueKind.DWord)
            regKey2.SetValue("Winword.exe", "11001", Microsoft.Win32.RegistryValueKind.DWord)
            regKey2.SetValue("Excel.exe", "11001", Microsoft.Win32.RegistryValueKind.DWord)

            regKey2.Close()
            regKey.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes to a plain text file in the roaming application-data folder, one "key|value" per
    ''' line, even though the method name mentions the registry. The file is created empty if absent
    ''' and read whole. Every line whose first field matches the key case-insensitively is replaced,
    ''' and the pair is appended only when nothing matched. The whole list is then written back, and
    ''' any failure is swallowed.
    ''' </summary>
    Public Sub SetRegSetting(key As String, value As String)
        Try
            Dim WordTemplatesPath As String = System.Environment.GetFolderPath(SpecialFolder.ApplicationData)
            If Not File.Exists(WordTemplatesPath & "\ElbeTro_Settings.cic") Then
                Dim thetxt As FileStream = File.Create(WordTemplatesPath & "\ElbeTro_Settings.cic")
                thetxt.Close()
            End If

            Dim iniFile As String = WordTemplatesPath & "\ElbeTro_Settings.cic"
            Dim Lines As String() = System.IO.File.ReadAllLines(iniFile)
            Dim Settings As New List(Of String)

            For Each s As String In Lines
                Settings.Add(s)
            Next

            Dim i As Integer = 0
            Dim existFound As Boolean = False
            Do While i < Settings.Count
                Try
                    If Settings(i).Split("|")(0).ToLower = key.ToLower Then
                        existFound = True
                        Settings(i) = key & "|" & value
                    End If
                Catch ex As Exception

                End Try
                i += 1
            Loop
            ' Without this append, a new key would never reach the file; the loop above only
            ' rewrites existing lines.
            If existFound = False Then Settings.Add(key & "|" & value)
            System.IO.File.WriteAllLines(iniFile, Settings)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the same file as SetRegSetting, creating it empty if it is missing. The loop keeps
    ''' scanning after a hit, so the last matching line wins, and only the second "|" field is used
    ''' as the value. A missing key or an empty value falls back to fixed per-key defaults and then
    ''' to defaultValue. The Boolean and numeric defaults reach the String return through implicit
    ''' conversion, so callers get "False", "True" or "0".
    ''' </summary>
    Public Function GetRegSetting(key As String, Optional defaultValue As String = "") As String

        Dim value As String = ""
        Try
            Dim WordTemplatesPath As String = System.Environment.GetFolderPath(SpecialFolder.ApplicationData)
            If Not File.Exists(WordTemplatesPath & "\ElbeTro_Settings.cic") Then
                Dim thetxt As FileStream = File.Create(WordTemplatesPath & "\ElbeTro_Settings.cic")
                thetxt.Close()
            End If
            Dim Lines As String() = System.IO.File.ReadAllLines(WordTemplatesPath & "\ElbeTro_Settings.cic")
            Dim i As Integer = 0
            Dim existFound As Boolean = False
            For Each s As String In Lines
                Try
                    ' A matching line with no "|" makes Split(...)(1) throw after existFound is
                    ' already True. The inner Catch then leaves value unchanged, so an empty value
                    ' still falls to the defaults below.
                    If s.Split("|")(0).ToLower = key.ToLower Then
                        existFound = True
                        value = s.Split("|")(1)
                    End If
                Catch ex As Exception

                End Try
                i += 1
            Next

            ' Under Option Compare Text, these key tests are case-insensitive, like the lowercase
            ' match above.
            If existFound = False OrElse value = "" Then
                If key = "isEnabled" Then Return False
                If key = "isConverted" Then Return True
                If key = "AutoBookMe" Or key = "AutoBookMeWord" Then Return True
                If key = "AutoStoreMe" Or key = "AutoStoreMeWord" Then Return False
                If key = "TimerEnabled" Or key = "ChangeNormalDotM" Then Return False
                If key = "Language" Then Return 0

                Return defaultValue

            Else
                Return value
            End If


        Catch ex As Exception
            ' Any file error gives an empty string, not defaultValue.
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Stores the setting as a string value under a per-user registry subkey, creating the subkey
    ''' when it does not exist. Unlike the file-based pair, exceptions here reach the caller.
    ''' </summary>
    Public Sub SetRegSettingOld(key As String, value As String)
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ElbeTro\Settings\", True)
        If regKey Is Nothing Then
            regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\ElbeTro\Settings\", Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree)
        End If

        regKey.SetValue(key, value, Microsoft.Win32.RegistryValueKind.String)
        regKey.Close()
    End Sub

    ' <summary>
    ' Get Registry Setting
    ' </summary>
    Public Function GetRegSettingOld(key As String, Optional defaultValue As String = "") As String
        ' Reads the subkey written by SetRegSettingOld. When the subkey is missing, the same
        ' per-key defaults as GetRegSetting apply, then defaultValue. When only the value is
        ' missing, the defaults are set as strings, and an unlisted key returns an empty string
        ' rather than defaultValue.
        Dim value As String = ""
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ElbeTro\Settings\", True)
            If regKey Is Nothing Then
                If key = "isEnabled" Then Return False
                If key = "isConverted" Then Return True
                If key = "AutoBookMe" Or key = "AutoBookMeWord" Then Return True
                If key = "AutoStoreMe" Or key = "AutoStoreMeWord" Then Return False
                If key = "TimerEnabled" Or key = "ChangeNormalDotM" Then Return False
                If key = "Language" Then Return 0

                Return defaultValue
            End If

            If Not regKey.GetValue(key) Is Nothing Then
                value = regKey.GetValue(key).ToString
            Else
                If key = "isEnabled" Then
                    value = "False"
                ElseIf key = "isConverted" Then
                    value = "True"
                ElseIf key = "AutoBookMe" Or key = "AutoBookMeWord" Then
                    value = "True"
                ElseIf key = "AutoStoreMe" Or key = "AutoStoreMeWord" Then
                    value = "False"
                ElseIf key = "TimerEnabled" Or key = "ChangeNormalDotM" Then
                    value = "False"
                ElseIf key = "Language" Then
                    Return 0
                End If
            End If

            regKey.Close()


        Catch ex As Exception
            ' On any failure, it waits one second and repeats the whole read once; if the retry
            ' also fails, the result is empty. The retry's missing-subkey branch has no "Language"
            ' case, so there that key returns defaultValue.
            Threading.Thread.Sleep(1000)
            Try
                Dim regKey As Microsoft.Win32.RegistryKey
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ElbeTro\Settings\", True)
                If regKey Is Nothing Then
                    If key = "isEnabled" Then Return False
                    If key = "isConverted" Then Return True
                    If key = "AutoBookMe" Or key = "AutoBookMeWord" Then Return True
                    If key = "AutoStoreMe" Or key = "AutoStoreMeWord" Then Return False
                    If key = "TimerEnabled" Or key = "ChangeNormalDotM" Then Return False
                    Return defaultValue
                End If

                If Not regKey.GetValue(key) Is Nothing Then
                    value = regKey.GetValue(key).ToString
                Else
                    If key = "isEnabled" Then
                        value = "False"
                    ElseIf key = "isConverted" Then
                        value = "True"
                    ElseIf key = "AutoBookMe" Or key = "AutoBookMeWord" Then
                        value = "True"
                    ElseIf key = "AutoStoreMe" Or key = "AutoStoreMeWord" Then
                        value = "False"
                    ElseIf key = "TimerEnabled" Or key = "ChangeNormalDotM" Then
                        value = "False"
                    ElseIf key = "Language" Then
                        Return 0
                    End If
                End If

                regKey.Close()
            Catch ex2 As Exception
                value = ""
            End Try
        End Try

        Return value
    End Function

    ''' <summary>
    ''' Encrypts with AES unless useOld is True; if AES throws, the TripleDES path runs instead.
    ''' That path returns Base64 with "+" and "=" swapped for fixed marker strings, which
    ''' DecryptValue turns back; "/" is left as is.
    ''' </summary>
    Public Function EncryptValue(value As String, Optional useOld As Boolean = False) As String
        If useOld = False Then
            Try
                Return EncryptValueAES(value)
            Catch ex As Exception

            End Try
        End If

        Try
            ' In VB string comparison, Nothing equals "", so both tests catch the same inputs. The
            ' AES call above gets them unchecked: "" encrypts to one padded block, while Nothing
            ' makes GetBytes throw and ends here as "".
            If value = "" Or value = Nothing Then Return ""

            Dim memStream As New MemoryStream
            Dim cryStream As New CryptoStream(memStream, cryptoProvider.CreateEncryptor(KEY_192, IV_192), CryptoStreamMode.Write)

            Dim sWriter As New StreamWriter(cryStream)
            sWriter.Write(value)
            ' Flush pushes the writer's buffered text (UTF-8 by default) into the crypto stream
            ' before FlushFinalBlock adds the padding; in the opposite order, the buffered text
            ' would miss the final block.
            sWriter.Flush()

            cryStream.FlushFinalBlock()
            memStream.Flush()

            ' GetBuffer can be longer than the data written, so only memStream.Length bytes are
            ' encoded.
            encryptedValue = Convert.ToBase64String(memStream.GetBuffer(), 0, memStream.Length)

            Return Replace(Replace(encryptedValue, "+", "99xx99xx99xx"), "=", "99yy99yy99yy")
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Tries AES first and falls back to TripleDES only when AES Base64 decoding or unpadding
    ''' throws. The fallback reverses EncryptValue's marker strings before decoding.
    ''' </summary>
    Public Function DecryptValue(value As String, Optional useOld As Boolean = False) As String
        If useOld = False Then
            Try
                Return DecryptValueAES(value)
            Catch ex As Exception

            End Try
        End If

        Try
            ' Bad Base64, a padding error or a wrong key lands in the Catch and gives an empty
            ' string.
            Dim encStream() As Byte = Convert.FromBase64String(Replace(Replace(value, "99xx99xx99xx", "+"), "99yy99yy99yy", "="))

            Dim memStream As New MemoryStream(encStream)
            Dim cryStream As New CryptoStream(memStream, cryptoProvider.CreateDecryptor(KEY_192, IV_192), CryptoStreamMode.Read)

            Dim sReader As New StreamReader(cryStream)
            decryptedValue = sReader.ReadToEnd

            Return decryptedValue

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Encrypts the UTF-16 (Encoding.Unicode) bytes of the value with AES in CBC mode and PKCS7
    ''' padding, and returns plain Base64 without the marker swap. The key and IV are fixed, so the
    ''' same input gives the same output on every call. Example: a 3-character string is 6 bytes,
    ''' pads to one 16-byte block and gives 24 Base64 characters.
    ''' </summary>
    Private Function EncryptValueAES(ByVal value As String) As String
        Dim mAES As New AesCryptoServiceProvider

        mAES.IV = System.Text.Encoding.UTF8.GetBytes(AesIV128)
        mAES.Key = System.Text.Encoding.UTF8.GetBytes(AesKey128)
        mAES.Mode = CipherMode.CBC
		mAES.Padding = PaddingMode.PKCS7

		Dim encr As String

		Dim mb() As Byte = System.Text.Encoding.Unicode.GetBytes(value)

		Using aesTransform = mAES.CreateEncryptor()
			encr = Convert.ToBase64String(aesTransform.TransformFinalBlock(mb, 0, mb.Length))
		End Using


		Return encr
	End Function
	''' <summary>
	''' Reverses EncryptValueAES: it Base64-decodes, decrypts with the same key, IV, mode and
	''' padding, and reads the bytes back as UTF-16. Bad Base64 or padding throws to DecryptValue,
	''' which then tries the TripleDES path.
	''' </summary>
	Private Function DecryptValueAES(ByVal value As String) As String
        Dim mAES As New AesCryptoServiceProvider

        mAES.IV = System.Text.Encoding.UTF8.GetBytes(AesIV128)
        mAES.Key = System.Text.Encoding.UTF8.GetBytes(AesKey128)
        mAES.Mode = CipherMode.CBC
		mAES.Padding = PaddingMode.PKCS7

		Dim res As String
		Dim encr() As Byte = Convert.FromBase64String(value)

		Using aesTransform = mAES.CreateDecryptor
			Dim decr() As Byte = aesTransform.TransformFinalBlock(encr, 0, encr.Length)
			res = System.Text.Encoding.Unicode.GetString(decr)

		End Using
		Return res
	End Function

#Region "CALLBACK"
	''' <summary>
	''' Installs CertificateValidationCallBack as the process-wide ServicePointManager validator, or
	''' clears it when revert is True so default validation applies again. The setting covers every
	''' later HTTPS request in the application domain, not just calls made through this instance.
	''' </summary>
	Public Sub DoSSLCallBack(Optional ByVal revert As Boolean = False)
		' Validation

		If revert Then
			ServicePointManager.ServerCertificateValidationCallback = Nothing
		Else
			ServicePointManager.ServerCertificateValidationCallback = AddressOf CertificateValidationCallBack
		End If

    End Sub
    ''' <summary>
    ''' Returns True when there are no policy errors, or when the only flag is
    ''' RemoteCertificateChainErrors and each chain status is NoError or an UntrustedRoot on a
    ''' certificate whose subject equals its issuer. A name mismatch or a missing certificate
    ''' changes the flags value, so the exact equality test fails and the result is False.
    ''' </summary>
    Private Shared Function CertificateValidationCallBack(
		ByVal sender As Object,
		ByVal certificate As X509Certificate,
		ByVal chain As X509Chain,
		ByVal sslPolicyErrors As SslPolicyErrors
	) As Boolean

        ' If the certificate is a valid, signed certificate, return true.
        If sslPolicyErrors = SslPolicyErrors.None Then Return True
		' If there are errors in the certificate chain, look at each error to determine the cause.
		If sslPolicyErrors = SslPolicyErrors.RemoteCertificateChainErrors Then
		If (chain IsNot Nothing AndAlso chain.ChainStatus IsNot Nothing) Then
			For Each status In chain.ChainStatus
				' Subject and issuer are compared on the end certificate, not on the chain
				' element, so this test gives the same answer for every status in the loop.
				If (certificate.Subject = certificate.Issuer) AndAlso (status.Status = X509ChainStatusFlags.UntrustedRoot) Then
					' Self-signed certificates with an untrusted root are valid. 
					Continue For
				Else
				If (status.Status <> X509ChainStatusFlags.NoError) Then
					' If there are any other errors in the certificate chain, the certificate is invalid,
					' so the method returns false.
					Return False
				End If
				End If
			Next
		End If

			' When processing reaches this line, the only errors in the certificate chain are 
			' untrusted root errors for self-signed certificates. These certificates are valid
			' for default Exchange server installations, so return true.
			Return True
		Else
			' In all other cases, return false.
			Return False
		End If
	End Function
#End Region

    ''' <summary>
    ''' Formats an integer yyyymmdd as "dd-mm-yyyy", left-padding to 8 digits. Zero is shown as
    ''' "01-01-9999", and a value longer than 8 digits keeps only its last 8. Example: 20240305
    ''' gives "05-03-2024".
    ''' </summary>
    Public Function DateDt(Wdt As Long) As String
        Dim Wdate_ As String = ""
        If Wdt <> 0 Then
            Wdate_ = Right(("00000000" & CStr(Wdt)), 8)
        Else
            Wdate_ = "99990101"
        End If

        Return Right(Wdate_, 2) & "-" & Mid(Wdate_, 5, 2) & "-" & Left(Wdate_, 4)
    End Function

    'Restituisce il long corrispondente ad una data formato dd-mm-aaaa aa-mm-gg [ dd-mm-aa]
    Public Function DtDate(Wdate As String) As Long
        ' Converts a date string to a yyyymmdd Long; blanks, bare separator pairs and "0" give 0
        ' before any parsing.
        If Wdate = "" Or Wdate = "//" Or Wdate = "--" Or Wdate = ".." Or Wdate = "0" Then
            DtDate = 0
            Exit Function
        End If

        Dim wSplit, wSeparator As String

        Try
            ' Each CDate probe parses with the current culture, and a parse failure only skips
            ' that probe. A date that parses to 1 January 1900 maps to 0.
            If Year(CDate(Wdate)) = 1900 And Month(CDate(Wdate)) = 1 And DateAndTime.Day(CDate(Wdate)) = 1 Then
                Return 0
            End If
        Catch ex As Exception

        End Try

        Try
            If Year(CDate(Wdate)) = 0 And Month(CDate(Wdate)) = 1 And DateAndTime.Day(CDate(Wdate)) = 1 Then
                Return 0
            End If
        Catch ex As Exception

        End Try

        Try
            If Year(CDate(Wdate)) = 99 And Month(CDate(Wdate)) = 1 And DateAndTime.Day(CDate(Wdate)) = 1 Then
                Return 99990101
            End If
        Catch ex As Exception

        End Try

        Dim wtok1
        Try
            ' When CDate succeeds, the separator and tokens come from the parsed date's culture
            ' short-date form; otherwise the Catch splits the raw text. Either way, the code below
            ' reads token 0 as the day, token 1 as the month and token 2 as the year.
            If InStr(1, CDate(Wdate).ToShortDateString, "/", vbTextCompare) > 0 Then
                wSeparator = "/"
            ElseIf InStr(1, CDate(Wdate).ToShortDateString, "-", vbTextCompare) > 0 Then
                wSeparator = "-"
            ElseIf InStr(1, CDate(Wdate).ToShortDateString, ".", vbTextCompare) > 0 Then
                wSeparator = "."
            Else
                Return 0
            End If
            wtok1 = Split(CDate(Wdate).ToShortDateString, wSeparator, , vbTextCompare)
        Catch ex As Exception
            Try
                If InStr(1, Wdate, "/", vbTextCompare) > 0 Then
                    wSeparator = "/"
                ElseIf InStr(1, Wdate, "-", vbTextCompare) > 0 Then
                    wSeparator = "-"
                ElseIf InStr(1, Wdate, ".", vbTextCompare) > 0 Then
                    wSeparator = "."
                Else
                    Return 0
                End If
            Catch exx As Exception
                Return 0
            End Try

            wtok1 = Split(Wdate, wSeparator, , vbTextCompare)
        End Try

        ' Exactly three tokens are required; anything else gives 0.
        If UBound(wtok1) <> 2 Then Return 0

        ' The year token is trimmed and cut to 4 characters, which drops a time part that follows
        ' a space, as in "2024 10:00".
        wSplit = Left(Trim(CStr(wtok1(2))), 4)
        If InStr(1, wSplit, " ", vbTextCompare) > 0 Then
            wSplit = Replace(wSplit, " ", "")
        End If
        ' Two-digit years pivot at 29: 00 to 29 become 20xx and 30 to 99 become 19xx. 1-1-00
        ' becomes 1900, so it maps to 0 below, and 1-1-99 widens to "9999". Example: "05-03-24"
        ' gives year "2024", then 20240305. A non-numeric day or month makes CLng throw to the
        ' caller.
        If Len(wSplit) < 3 Then
            If CLng(wtok1(0)) = 1 And CLng(wtok1(1)) = 1 And wSplit = 99 Then
                wSplit = "99" & wSplit
            Else
                If CLng(wSplit) <= 29 Then
                    If CLng(wtok1(0)) = 1 And CLng(wtok1(1)) = 1 And wSplit = 0 Then
                        wSplit = "19" & wSplit
                    Else
                        wSplit = "20" & wSplit
                    End If
                Else
                    wSplit = "19" & wSplit
                End If
            End If
        End If

        ' A result of 19000101 is reported as 0, matching how Date2Dt treats that date.
        If Dtdmy(wtok1(0), wtok1(1), wSplit) = 19000101 Then
            DtDate = 0
        Else
            DtDate = Dtdmy(wtok1(0), wtok1(1), wSplit)
        End If

    End Function

    ''' <summary>
    ''' Bounds one year inside each end of the DateTimePicker range. The integer fields below repeat
    ''' them as separate parts, 1-1-1754 and 31-12-9997, and Dt2Date falls back to DateStartOn.
    ''' </summary>
    Public ReadOnly DateStartOn As Date = DateAdd(DateInterval.Year, 1, DateTimePicker.MinimumDateTime)
    Public ReadOnly DateEndOn As Date = DateAdd(DateInterval.Year, -1, DateTimePicker.MaximumDateTime)
    Public ReadOnly DayStartOn As Integer = 1I
    Public ReadOnly MonthStartOn As Integer = 1I
    Public ReadOnly YearStartOn As Integer = 1754I
    Public ReadOnly DayEndOn As Integer = 31I
    Public ReadOnly MonthEndOn As Integer = 12I
    Public ReadOnly YearEndOn As Integer = 9997I

    ''' <summary>
    ''' Builds a Date from an integer yyyymmdd or yymmdd plus an optional hhmmss. Year 9999 is
    ''' clamped to 9997, and six-digit values pivot at 30: 300305 gives 2030, while 990305 gives
    ''' 1999. Any other length, zero or a negative gives DateStartOn. An invalid month or day makes
    ''' New Date throw.
    ''' </summary>
    Public Function Dt2Date(Wdt As Integer, Optional Wtime As Integer = 0, Optional forceDate As Boolean = False) As Date
        Dim wYear As Integer
        Dim wMonth As Integer
        Dim wDay As Integer

        If Wdt > 0 And Len(CStr(Wdt)) = 8 Then
            wYear = Convert.ToInt32(Left(CStr(Wdt), 4))
            If wYear = 9999 Then
                wYear = 9997
            End If
            wMonth = Convert.ToInt32(Mid(CStr(Wdt), 5, 2))
            wDay = Convert.ToInt32(Mid(CStr(Wdt), 7, 2))
        ElseIf Wdt > 0 And Len(CStr(Wdt)) = 6 Then
            wYear = 1900
            If Val(Left(CStr(Wdt), 2)) > 30 Then
                wYear = wYear + Val(Left(CStr(Wdt), 2))
            Else
                wYear = 2000 + Val(Left(CStr(Wdt), 2))
            End If
            wMonth = Convert.ToInt32(Mid(CStr(Wdt), 3, 2))
            wDay = Convert.ToInt32(Mid(CStr(Wdt), 5, 2))
        Else
            wYear = DateStartOn.Year
            wMonth = DateStartOn.Month
            wDay = DateStartOn.Day
        End If

        Dim wHour As Integer
        Dim wMin As Integer
        Dim wSec As Integer
        If Wtime > 0 Then
            ' Left-padding to 6 digits lets short times parse: 93000 becomes "093000", read as
            ' 09:30:00. Out-of-range parts are clamped, the hour to 0 and the minute and second to
            ' 59.
            Dim Wtime_ As String = Right("000000" & CStr(Wtime), 6)
            wHour = Convert.ToInt32(Left(Wtime_, 2))
            If wHour > 23 Then wHour = 0
            wMin = Convert.ToInt32(Mid(Wtime_, 3, 2))
            If wMin > 59 Then wMin = 59
            wSec = Convert.ToInt32(Right(Wtime_, 2))
            If wSec > 59 Then wSec = 59
        Else
            wHour = 9
            wMin = 0
            wSec = 0
        End If
        ' With no time given, the result is 09:00:00 local, unless forceDate asks for a bare
        ' midnight date.
        If Wtime = 0 And forceDate = True Then
            Return New Date(wYear, wMonth, wDay)
        Else
            Return New Date(wYear, wMonth, wDay, wHour, wMin, wSec, DateTimeKind.Local)
        End If
    End Function

    ''' <summary>
    ''' Packs day, month and year arithmetically with no range checks: 5, 3, 2024 gives 20240000 +
    ''' 300 + 5 = 20240305. A day of -1 gives 0.
    ''' </summary>
    Public Function Dtdmy(wDay As Long, wMonth As Long, Wyear As Long) As Long
        If wDay = -1 Then
            Dtdmy = 0
            Exit Function
        End If
        Dtdmy = Wyear * 10000 + wMonth * 100 + wDay
    End Function

    ''' <summary>
    ''' Returns the first two digits after the decimal point as a signed integer. "1.5" pads to "50"
    ''' and gives 50; "-2.07" gives -7. Input with no decimal point leaves the function with the
    ''' Integer default 0.
    ''' </summary>
    Public Function DecimalMinutes(Wstring As String) As Integer
        ' Cnumeric keeps the culture's decimal separator, and turning a comma into "." lets the
        ' InStr below find it in either culture.
        Dim Wstring_ As String = Replace(Cnumeric(Wstring), ",", ".")
        Dim Wsigno As Integer
        Dim Wlen As Long

        If Len(Wstring_) = 0 Then Exit Function
        Wlen = InStr(1, Wstring_, ".", vbTextCompare)
        If Wlen = 0 OrElse (Wstring_ = "." Or Wstring_ = "-." Or Wstring_ = "+.") Then Exit Function
        If InStr(1, Wstring_, "-", vbTextCompare) = 0 Then
            Wsigno = 1
        Else
            Wsigno = -1
        End If

        Wstring_ = Left(Mid(Wstring_, CInt(Wlen + 1)) & "00", 2)
        DecimalMinutes = CInt(Val(Wstring_) * Wsigno)
    End Function

    ''' <summary>
    ''' Returns the part before the decimal point as an Integer, so "12.9" gives 12 and "-3.5" gives
    ''' -3. A sign or zero alone gives 0.
    ''' </summary>
    Public Function IntegerPart(Wstring As String) As Integer
        Dim Wstring_ As String

        Wstring_ = Cnumeric(Wstring)
        If Len(Wstring_) = 0 Then
            Exit Function
        End If
        If Wstring_ = "." Or Wstring_ = ".0" Or Wstring_ = "0." Or Wstring_ = "0" Or Wstring_ = "+" Or Wstring_ = "+0" Or Wstring_ = "-" Or Wstring_ = "-0" Then
            IntegerPart = 0
            Exit Function
        End If

        Dim Wlen As Integer
        Wlen = InStr(1, Wstring_, ".", vbTextCompare)
        If Wlen > 0 Then
            Wstring_ = Left(Wstring_, Wlen - 1)
        End If
        IntegerPart = CInt(Val(Wstring_))
    End Function

    ''' <summary>
    ''' Reduces any value to a numeric-looking string. Group separators and spaces are dropped, then
    ''' only digits, the first culture decimal separator and one "-" at the very start or end are
    ''' kept. With "." decimals and "," groups, " -1,234.5x" gives "-1234.5". If nothing is kept,
    ''' the result is "0". Wvalue must not be Nothing, since ToString is called on it.
    ''' </summary>
    Public Function Cnumeric(Wvalue As Object) As String
        Dim decimalChar As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim thousandChar As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator

        Dim retVal As String = Wvalue.ToString.Replace(thousandChar, "").Trim
        retVal = retVal.Replace(" ", "")
        Dim wstr As String = ""
        Dim W1 As Integer = retVal.Length
        Dim bFoundDot As Boolean = False
        Dim bFoundMinus As Boolean = False
        If W1 = 0 Then Return "0"

        For i As Integer = 0 To W1 - 1
            If IsNumeric(retVal.Substring(i, 1)) Then
                wstr &= retVal.Substring(i, 1)
            Else
                If retVal.Substring(i, 1) = decimalChar Then
                    If bFoundDot = False Then
                        wstr &= retVal.Substring(i, 1)
                        bFoundDot = True
                    End If
                ElseIf retVal.Substring(i, 1) = "-" Then
                    If bFoundMinus = False Then
                        If i = 0 OrElse i = W1 - 1 Then
                            wstr &= retVal.Substring(i, 1)
                            bFoundMinus = True
                        End If
                    End If
                End If
            End If
        Next

        If Len(wstr) = 0 Then
            Return "0"
        Else
            Return wstr
        End If
    End Function

End Class
