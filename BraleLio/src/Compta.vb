' Builds a 12-digit reference from a header id with a two-digit mod-97 check, optionally shown as
' +++xxx/xxxx/xxxxx+++. It also maps a location, VAT regime and profession flag to an integer code
' read from a comma-separated file. That file is loaded on first use and cached in static
' variables for later calls.
Imports BrileRio.Qd

Public Module Compta
    Dim db As New BrileRio.Db

    ''' <summary>
    ''' for C and V
    ''' </summary>
    Public Function GMVerkoop(wHeaderId As String, Optional withChars As Boolean = False) As String
        Dim wGM As String
        Dim wCheck As String
        Dim wNum As Double
        Dim wHid As String

        wHid = db.QQ.NumericExcl(wHeaderId)
        ' Only the first 10 characters are kept, left-padded with zeros, then held as a number, so
        ' leading zeros drop. For example, "123" gives 123.
        wNum = Right("0000000000" & Left(wHid, 10), 10)
        ' The check is the remainder mod 97, written as two digits: 123 - 97*1 = 26, so wGM
        ' becomes "000000012326".
        wCheck = Format(wNum - 97 * Int(wNum / 97), "00")
        ' A zero remainder is written as 97, so the check is never "00".
        If wCheck = "00" Then wCheck = "97"
        wGM = Right("000000000000" & wNum & wCheck, 12)
        Try
            Dim fraction As Decimal
            ' This recomputes the remainder from the first 10 digits of wGM, to check the digits
            ' built above.
            fraction = CDec(wGM.ToString.Substring(0, Len(wGM) - 2)) / 97
            Dim multipleOf97 As Long
            multipleOf97 = CLng(Math.Floor(fraction)) * 97
            Dim Reste As Integer
            Reste = CLng(wGM.ToString.Substring(0, Len(wGM) - 2)) - multipleOf97
            If CDbl(Reste.ToString) <> CInt(Right(wGM.ToString, 2)) Then
                If Reste = 0 And Right(wGM.ToString, 2) = "97" Then
                Else
                    ' Any other mismatch replaces the check with the recomputed remainder, keeping
                    ' a leading zero if the old check had one.
                    If Left(Right(wGM.ToString, 2), 1) = "0" Then
                        wGM = wGM.ToString.Substring(0, Len(wGM) - 2) & "0" & Reste.ToString
                    Else
                        wGM = wGM.ToString.Substring(0, Len(wGM) - 2) & Reste.ToString
                    End If
                End If
            End If

            If withChars Then
                ' The 12 digits are split 3/4/5, e.g. "+++000/0000/12326+++".
                GMVerkoop = "+++" & Mid(wGM, 1, 3) & "/" & Mid(wGM, 4, 4) & "/" & Mid(wGM, 8, 5) & "+++"
            Else
                GMVerkoop = wGM
            End If
        Catch ex As Exception
            If withChars Then
                GMVerkoop = "+++" & Mid(wGM, 1, 3) & "/" & Mid(wGM, 4, 4) & "/" & Mid(wGM, 8, 5) & "+++"
            Else
                GMVerkoop = wGM
            End If
        End Try
    End Function

    'TVA en ARTICLES :
    ''' <summary>
    ''' 0 = compte as normal
    ''' 1 = always final
    ''' 2 = always final for a but
    ''' 3 = mandatory simplified
    ''' 4 = optional simplified
    ''' </summary>
    Public Function PartyIsVatdutyForSale(wLocation0123 As Integer, wBtwRegime As Integer, wBeroeps As Integer) As Integer
        'wBtwRegime : 1 = Franchise , 2 = durdentien normal non devoluble, 3 = avec report et devoluble,  4 = Cocontractant

        Static ok As Boolean = False
        Dim wFile As String
        Static w As Object
        Dim RetVatDuty As Integer

        ' The file is read from the folder returned by qPatPgm().
        wFile = qPatPgm() & "CliVatApplication.txt"

        If Not ok Then
            ' On a missing or malformed file, the function reports the error and returns 0.
            ' Because ok stays False, the next call tries loading again.
            If Not qFileExist(wFile) Then
                qSysErr(1, "PartyIsVatdutyForSale", wFile & " is not found. Fatal Error.")
                Exit Function
            End If

            ' Line breaks are removed before splitting, so the file must hold exactly 25
            ' comma-separated entries.
            w = Split(Trim(Replace(qFileGet(wFile), vbCrLf, "")), ",")
            If UBound(w) <> 24 Then
                qSysErr(1, "PartyIsVatdutyForSale", wFile & " has not a correct content. Fatal Error.")
                Exit Function
            End If

            ok = True
        End If

        ' Locations 1, 2 and 3 use entries starting at 7, 13 and 19. Within each group, regime 0/1
        ' adds 0, regime 2 adds 1, regime 3 adds 2 or 3, and regime 4 adds 4. For example,
        ' location 2, regime 3 and wBeroeps 0 read w(16).
        Select Case wLocation0123
            Case 1 'Case UEEU
                Select Case wBtwRegime
                    Case 0, 1 'Case Normal or Cocontractant
                        RetVatDuty = Val(w(7))
                    Case 2
                        RetVatDuty = Val(w(8))
                    Case 3
                        If wBeroeps = 1 Then
                            RetVatDuty = Val(w(9))
                        Else
                            RetVatDuty = Val(w(10))
                        End If
                    Case 4
                        RetVatDuty = Val(w(11))
                End Select
            Case 2 'Case Inside UE
                Select Case wBtwRegime
                    Case 0, 1 'Case Normal or Cocontractant
                        RetVatDuty = Val(w(13))
                    Case 2
                        RetVatDuty = Val(w(14))
                    Case 3
                        If wBeroeps = 1 Then
                            RetVatDuty = Val(w(15))
                        Else
                            RetVatDuty = Val(w(16))
                        End If
                    Case 4
                        RetVatDuty = Val(w(17))
                End Select
            Case 3
                Select Case wBtwRegime
                    Case 0, 1 'Case Normal or Cocontractant
                        RetVatDuty = Val(w(19))
                    Case 2
                        RetVatDuty = Val(w(20))
                    Case 3
                        If wBeroeps = 1 Then
                            RetVatDuty = Val(w(21))
                        Else
                            RetVatDuty = Val(w(22))
                        End If
                    Case 4
                        RetVatDuty = Val(w(23))
                End Select
        End Select

        ' Any other location or regime gives 0, and Val turns non-numeric entries into 0.
        PartyIsVatdutyForSale = RetVatDuty


    End Function

End Module
