' Cleans, checks and builds bank account numbers and IBANs. BankToBBAN strips an IBAN prefix and
' picks a country check. Every IBAN routine follows the mod-97 scheme: BankAlphaUpperNumeric
' cleans the text, BankIbanToNumeric turns letters into two-digit numbers and BankIbanRemainder
' reduces the long digit string piecewise. BankBic looks up a BIC from the bank code inside a
' Belgian or Dutch IBAN through the module's one Db instance. The IBAN validators return an empty
' string when valid and an error text otherwise.
Imports BrileRio

Public Module BankValidation
    ''' <summary>
    ''' One instance shared by every function here; all db.QQ helper calls and the BIC query go
    ''' through it.
    ''' </summary>
    Private db As New Db()

    ''' <summary>
    ''' Returns the national account number when the country check passes, otherwise "KO"; an IBAN
    ''' of that country is first cut down to its national part.
    ''' </summary>
    Public Function BankToBBAN(ByVal IsoCountry As String, ByVal BBAN As String) As String
        Dim useBBAN As String = ""
        Const KO = "KO"
        Dim wBBAN As String = KO
        ' Input under three characters is rejected at once, which also keeps Substring(0, 2) below
        ' in range.
        If BBAN.Length < 3 Then Return KO
        Select Case IsoCountry
            Case "BE"
                If BBAN.Substring(0, 2) = "BE" Then
                    ' Mid is 1-based, so this skips the country code and both check digits:
                    ' BE68539007547034 becomes 539007547034.
                    useBBAN = Mid(BBAN, 5)
                Else
                    useBBAN = BBAN
                End If
                If BankIsBE(useBBAN) Then wBBAN = useBBAN
                Exit Select
            ' VB Case clauses don't fall through, so DE to IT and every country listed after NL
            ' run no code and return KO.
            Case "DE"
            Case "FI"
            Case "FR"
            Case "GR"
            Case "IE"
            Case "IT"
            Case "LU"
                If BBAN.Substring(0, 2) = "LU" Then
                    useBBAN = Mid(BBAN, 5)
                Else
                    useBBAN = BBAN
                End If
                ' A non-digit after the check digits means four more leading characters are
                ' skipped before the check.
                If Not IsNumeric(Mid(useBBAN, 1, 1)) Then
                    useBBAN = Mid(useBBAN, 5)
                End If
                If BankIsLU(useBBAN) Then wBBAN = useBBAN
                Exit Select
            Case "NL"
                If BBAN.Substring(0, 2) = "NL" Then
                    ' Skips NL, the check digits and the four-letter bank code: NL91ABNA0417164300
                    ' becomes 0417164300.
                    useBBAN = Mid(BBAN, 9)
                Else
                    useBBAN = BBAN
                End If
                If BankisNL(useBBAN) Then wBBAN = useBBAN
                Exit Select
            Case "AT"
            Case "PT"
            Case "ES"
            Case "DK"
            Case "GB"
            Case "SE"
            Case "AD"
            Case "GL"
            Case "IS"
            Case "LI"
            Case "MC"
            Case "NO"
            Case "PL"
            Case "SM"
            Case "CZ"
            Case "CH"
            Case "GP"
            Case "GY"
            Case "MQ"
            Case "RE"
            Case Else
                Exit Select
        End Select
        Return wBBAN
    End Function

    ''' <summary>
    ''' Truncating remainder on Decimal, so ten-digit numbers beyond Integer range fit; for positive
    ''' input it equals Mod, e.g. 5390075470 and 97 give 34. String arguments are converted
    ''' implicitly.
    ''' </summary>
    Public Function BankRemainder(ByVal noemer As Decimal, ByVal deler As Decimal) As Integer
        Return noemer - Fix(noemer / Fix(deler)) * Fix(deler)
    End Function

    ''' <summary>
    ''' Belgian check: the first ten digits mod 97 must equal the two digits after them, where 97
    ''' stands for a remainder of 0.
    ''' </summary>
    Public Function BankIsBE(ByVal BBAN As String) As Boolean
        If BBAN.Length < 12 Then Return False
        ' CInt throws if those two characters are not digits; characters after the twelfth are
        ' ignored.
        Dim wcontrolegetal As Integer = CInt(BBAN.Substring(10, 2))
        Dim wrestgetal As Integer = BankRemainder(BBAN.Substring(0, 10), 97)
        ' A remainder of 0 passes only with check 97, which the next test's Mod 97 turns into 0;
        ' 539007547034 gives 34 against 34 and is valid.
        If wrestgetal = 0 And Not wcontrolegetal = 97 Then Return False
        If Not wrestgetal = wcontrolegetal Mod 97 Then Return False
        Return True
    End Function

    Public Function BankIsLU(ByVal BBAN As String) As Boolean
        If (BBAN = "" OrElse BBAN <> "") Then Return True
        Dim wcontrolegetal As Integer = CInt(Mid(BBAN, 9, 2))
        Dim wrestgetal As Integer = BankRemainder(Mid(Mid(BBAN, 1, 8) + Left(Mid(BBAN, 9) + "0000", 4), 1, 12), 97)
        If wrestgetal = 0 And Not wcontrolegetal = 97 Then Return False
        If Not wrestgetal = wcontrolegetal Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Dutch eleven-test on at most ten digits, weighted from the length down to 1; seven digits or
    ''' fewer, or a leading 000, are accepted unchecked.
    ''' </summary>
    Public Function BankisNL(ByVal BBAN As String) As Boolean
        Dim wsum As Decimal
        Dim wproduct As Decimal
        Dim wnummer As Integer = BBAN.Length
        If (Mid(BBAN, 1, 3) = "000") Or wnummer <= 7 Then Return True
        If wnummer > 10 Then wnummer = 10
        ' Example 0417164300: 0*10+4*9+1*8+7*7+1*6+6*5+4*4+3*3+0*2+0*1 = 154 = 14*11, so it
        ' passes. Val turns a non-digit into 0.
        For wi As Integer = 0 To wnummer - 1 Step 1
            wproduct = (wnummer - wi) * Val(Mid(BBAN, wi + 1, 1))
            wsum = wsum + wproduct
        Next
        If BankRemainder(wsum, 11) = 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Trims and keeps only ASCII letters and digits; And binds tighter than Or, so each pair is a
    ''' range test on the character code. Blank input gives an empty string.
    ''' </summary>
    Public Function BankAlphaNumeric(ByVal wVatNumber As String) As String
        Dim wAlphaNumeric As String
        Dim wString As String = Trim(wVatNumber)
        If Len(wString) = 0 Then Return ""
        wAlphaNumeric = ""
        For i As Integer = 1 To Len(wString)
            If Asc(Mid(wString, i, 1)) >= 65 And Asc(Mid(wString, i, 1)) <= 90 Or
                 Asc(Mid(wString, i, 1)) >= 97 And Asc(Mid(wString, i, 1)) <= 122 Or
               Asc(Mid(wString, i, 1)) >= 48 And Asc(Mid(wString, i, 1)) <= 57 Then
                wAlphaNumeric = wAlphaNumeric & Mid(wString, i, 1)
            End If
        Next

        Return wAlphaNumeric
    End Function


    ''' <summary>
    ''' Keeps, in order, each character that db.QQ.IsDigit or db.QQ.IsAlphaUpper accepts; the IBAN
    ''' routines below use it to drop spaces and separators.
    ''' </summary>
    Public Function BankAlphaUpperNumeric(ByVal count As String) As String
        Dim result As String = ""
        For li As Integer = 1 To count.Length
            If db.QQ.IsDigit(Mid(count, li, 1)) = True Or
                db.QQ.IsAlphaUpper(Mid(count, li, 1)) = True Then
                result = result & Mid(count, li, 1)
            End If
        Next
        Return result
    End Function

    Public Function BankNumeric(ByVal count As String) As String
        Dim result As String = ""
        For li As Integer = 1 To count.Length
            If db.QQ.IsDigit(Mid(count, li, 1)) = True Then
                result = result & Mid(count, li, 1)
            End If
        Next
        Return result
    End Function


    ''' <summary>
    ''' Computes IBAN check digits: account, country and 00 become digits, are reduced mod 97 and
    ''' taken from 98. BE with 539007547034 gives 539007547034111400, remainder 30, so 68. A bad
    ''' country code gives 0.
    ''' </summary>
    Public Function BankIbanCountryCode(ByVal IsoCountry As String, ByVal BBAN As String) As Integer
        If IsoCountry.Length < 2 Then Return 0
        If db.QQ.IsAlphaUpper(Mid(IsoCountry, 1, 1)) = False Or
            db.QQ.IsAlphaUpper(Mid(IsoCountry, 2, 1)) = False Then Return 0
        Dim wibannumeric As String = BankIbanToNumeric(BankAlphaUpperNumeric(BBAN) & IsoCountry & "00")
        Dim wrestgetal As Integer = BankIbanRemainder(wibannumeric)
        Return 98 - wrestgetal
    End Function

    ''' <summary>
    ''' Mod 97 of a digit string of any length, nine digits at a time: each chunk is the carried
    ''' remainder followed by new digits, so it fits in Long. Empty or non-digit input makes CLng
    ''' throw.
    ''' </summary>
    Public Function BankIbanRemainder(ByVal wIbanCount As String) As Integer
        Dim wRemainder As Integer = 0
        Dim wString1 As String = ""
        Dim wi As Integer
        Dim wlen As Integer = Len(wIbanCount)
        wi = 1

        While True
            wRemainder = CLng(Mid(wString1 + Mid(wIbanCount, wi), 1, 9)) Mod 97
            ' Advances by the new digits just consumed, 9 minus the carried length. For
            ' 539007547034111400: 539007547 leaves 81, 810341114 leaves 10, 1000 leaves 30.
            wi += 9 - Len(wString1)
            If wi > wlen Then
                Exit While
            Else
                If Not wRemainder = 0 Then
                    wString1 = wRemainder
                Else
                    ' A zero remainder carries nothing, so the next chunk takes nine new digits.
                    wString1 = ""
                End If

            End If
        End While


        Return wRemainder
    End Function  ' BankIbanRemainder

    ''' <summary>
    ''' Replaces each character db.QQ.IsAlphaUpper accepts with its code minus 55, so A is 10, Z is
    ''' 35 and BE becomes 1114; other characters are copied unchanged.
    ''' </summary>
    Public Function BankIbanToNumeric(ByVal WibanAccount As String) As String
        Dim wNumeric As String = ""
        Dim wIbanLen As Integer = Len(WibanAccount)
        wNumeric = ""
        For i As Integer = 1 To wIbanLen
            If db.QQ.IsAlphaUpper(Mid(WibanAccount, i, 1)) = True Then
                wNumeric = wNumeric + CStr(Asc(Mid(WibanAccount, i, 1)) - 55)
            Else
                wNumeric = wNumeric + Mid(WibanAccount, i, 1)
            End If
        Next
        Return wNumeric
    End Function ' BankIbanToNumeric

    ''' <summary>
    ''' Checks a country code, check number and account given separately; returns an empty string
    ''' when valid, otherwise the first failing reason.
    ''' </summary>
    Public Function BankIsIbanOn(ByVal IsoCountry As String, ByVal controlNumber As Integer, ByVal BBAN As String) As String
        Dim wresult As String = ""
        Dim wAlphaNumeric As String = ""
        If Len(IsoCountry) < 2 Then
            wresult = "no 2 letter country code (ISO 3166)"
        ElseIf db.QQ.IsAlphaUpper(Mid(IsoCountry, 1, 1)) = False Or
            db.QQ.IsAlphaUpper(Mid(IsoCountry, 2, 1)) = False Then
            wresult = "2 letter country code must be in uppercase (ISO 3166)"
        ElseIf controlNumber < 0 Or controlNumber > 99 Then
            wresult = "Bank identifier must be between 0 and 99"
        Else
            wAlphaNumeric = BankAlphaUpperNumeric(BBAN)
            If Len(wAlphaNumeric) > 30 Or Len(wAlphaNumeric) < 3 Then
                wresult = "Basic Bank Account Number between minimum 3 and maximum 30 characters (0-9,A-Z)"
            Else
                ' Right pads the check number to two digits, 5 becoming 05; a correct IBAN leaves
                ' remainder 1.
                Dim wibannumeric As String = BankIbanToNumeric(wAlphaNumeric & IsoCountry & Right("00" & controlNumber, 2))
                Dim wrestgetal As Integer = BankIbanRemainder(wibannumeric)
                If wrestgetal <> 1 Then
                    wresult = "No valid International Bank Account Number (Iban)"
                Else
                    Return ""
                End If
            End If
        End If
        Return wresult

    End Function ' BankIsIbanOn 

    ''' <summary>
    ''' The country code is tested on the raw first two characters, then the rest is cleaned, so a
    ''' spaced form such as BE68 5390 0754 7034 is accepted.
    ''' </summary>
    Public Function BankIsIban(ByVal IbanNumber As String) As String
        Dim wresult As String = ""
        Dim wAlphaNumeric As String = ""
        If db.QQ.IsAlpha(Mid(IbanNumber, 1, 1)) = False Or
                db.QQ.IsAlpha(Mid(IbanNumber, 2, 1)) = False Then
            wresult = "no 2 letter country code (ISO 3166)"
        ElseIf db.QQ.IsAlphaUpper(Mid(IbanNumber, 1, 1)) = False Or
                db.QQ.IsAlphaUpper(Mid(IbanNumber, 2, 1)) = False Then
            wresult = "2 letter country code must be in uppercase (ISO 3166)"
        Else
            wAlphaNumeric = BankAlphaUpperNumeric(IbanNumber)
            If Len(wAlphaNumeric) < 7 Or Len(wAlphaNumeric) > 34 Then
                wresult = "Basic Bank Account Number between minimum 7 and maximum 34 characters (0-9,A-Z)"
            Else
                ' Moves country and check digits to the end before converting, as the mod-97 test
                ' requires.
                Dim wIban As String = Mid(wAlphaNumeric, 5) & Mid(wAlphaNumeric, 1, 4)
                Dim wibannumeric As String = BankIbanToNumeric(wIban)
                Dim wrestgetal As Integer = BankIbanRemainder(wibannumeric)
                If wrestgetal <> 1 Then
                    wresult = "International Bank Account Number seems to be incorrect (Iban)"
                Else
                    Return ""
                End If
            End If
        End If
        Return wresult

    End Function ' BankIsIban 

    ''' <summary>
    ''' Reduces an IBAN or plain number to digits: if the raw input starts with an uppercase ASCII
    ''' letter, country and check digits go, then a following four-character code equal to wBic, so
    ''' NL91ABNA0417164300 with ABNA gives 0417164300.
    ''' </summary>
    Public Function BankNumberWithoutIban(ByVal wBankNumber As String, ByVal wBic As String) As String
        Dim i As Integer
        Dim wAlphaNumeric As String = BankAlphaUpperNumeric(wBankNumber)
        Dim wNumeric As String = ""
        If Len(wAlphaNumeric) = 0 Then Return ""

        If Asc(Mid(wBankNumber, 1, 1)) >= 65 And Asc(Mid(wBankNumber, 1, 1)) <= 90 Then
            wAlphaNumeric = Mid(wAlphaNumeric, 5)
            If Mid(wAlphaNumeric, 1, 4) = wBic Then wAlphaNumeric = Mid(wAlphaNumeric, 5)
        End If
        wNumeric = ""
        For i = 1 To Len(wAlphaNumeric)
            If Asc(Mid(wAlphaNumeric, i, 1)) >= 48 And
                        Asc(Mid(wAlphaNumeric, i, 1)) <= 57 Then
                wNumeric = wNumeric & Mid(wAlphaNumeric, i, 1)
            End If
        Next i
        Return wNumeric

    End Function

    Public Function BankToIBAN(ByVal IsoCountry As String, ByVal BBAN As String, Optional printerversion As Boolean = False) As String
        ' A value that already passes BankIsIban is returned as given; a country that is not two
        ' letters gives Nothing.
        If BankIsIban(BBAN) = "" Then Return BBAN
        If IsoCountry <> "" And IsoCountry.Length = 2 And db.QQ.IsAlpha(IsoCountry) Then
            If db.QQ.IsAlpha(IsoCountry.Substring(1, 1)) Then

                Dim wibannumeric As String = BankIbanToNumeric(BankAlphaUpperNumeric(BBAN) & IsoCountry.ToUpper & "00")
                Dim wrestgetal As Integer = BankIbanRemainder(wibannumeric)
                Dim wControle As Integer = 98 - wrestgetal
                Dim controle As String = ""
                ' Pads check digits below 10 to two characters.
                If wControle < 10 Then
                    controle = "0" + CStr(wControle)
                Else
                    controle = CStr(wControle)
                End If
                If printerversion = False Then
                    Return IsoCountry.ToUpper & controle & BankAlphaUpperNumeric(BBAN)
                Else
                    ' BankFormat cleans the raw BBAN again, so both branches hold the same
                    ' characters, the printer form grouped by four.
                    Return BankFormat(IsoCountry.ToUpper & controle & BBAN)
                End If
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' A space follows every fourth cleaned character, so a 16-character IBAN ends in a trailing
    ''' space.
    ''' </summary>
    Public Function BankFormat(ByVal iban As String) As String
        Dim wIban As String = BankAlphaUpperNumeric(iban)
        Dim result As String = ""
        Dim i As Integer = 0
        For li As Integer = 1 To wIban.Length
            result += Mid(wIban, li, 1)
            i += 1
            If i = 4 Then
                result += " "
                i = 0
            End If
        Next
        Return result

    End Function

    ''' <summary>
    ''' Takes the bank code after the check digits of an IBAN longer than ten characters, three
    ''' characters for BE (539 from BE68539007547034) and four for NL (ABNA), and queries tbic for
    ''' it; other input gives an empty string.
    ''' </summary>
    Public Function BankBic(ByVal IBAN As String) As String
        If IBAN.StartsWith("BE") AndAlso IBAN.Length > 10 Then
            Return db.DbString("select bic_bic from tbic where bic_identification=" & db.QQ.SqlStr(IBAN.Substring(4, 3)))
        ElseIf IBAN.StartsWith("NL") AndAlso IBAN.Length > 10 Then
            Return db.DbString("select bic_bic from tbic where bic_identification=" & db.QQ.SqlStr(IBAN.Substring(4, 4)))
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Strips a VAT country prefix after cleaning: two leading characters passing IsAlphaUpper are
    ''' dropped, else one passing IsAlpha, so BE 0123.456.789 gives 0123456789.
    ''' </summary>
    Public Function BankRemoveCountryCode(ByVal wVatnumber As String) As String
        Dim wValue = BankAlphaNumeric(wVatnumber)
        If wValue.Length = 0 Then
            Return wValue
        ElseIf wValue.Length >= 2 AndAlso db.QQ.IsAlphaUpper(wValue(0)) AndAlso db.QQ.IsAlphaUpper(wValue(1)) Then
            Return wValue.Substring(2)
        ElseIf wValue.Length >= 2 AndAlso db.QQ.IsAlpha(wValue(0)) Then
            Return wValue.Substring(1)
        Else
            Return wValue
        End If
    End Function


End Module
