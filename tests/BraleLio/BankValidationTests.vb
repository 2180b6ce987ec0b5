Imports BraleLio

Public Class BankValidationTests

    <Fact>
    Public Sub IbanCheck()
        ' A valid IBAN passes the mod-97 check. For BE68539007547034, the country and check digits
        ' move to the end and B and E become 11 and 14, giving 539007547034111468, and that number
        ' mod 97 is 1. Changing 68 to 69 breaks the check.
        Assert.Equal("", BankIsIban("BE68539007547034"))
        Assert.Equal("", BankIsIban("NL91ABNA0417164300"))
        Assert.Equal("", BankIsIban("LU280019400644750000"))
        Assert.Equal("International Bank Account Number seems to be incorrect (Iban)", BankIsIban("BE69539007547034"))
        Assert.Equal("2 letter country code must be in uppercase (ISO 3166)", BankIsIban("be68539007547034"))
        Assert.Equal("no 2 letter country code (ISO 3166)", BankIsIban("1268539007547034"))
    End Sub

    <Fact>
    Public Sub ToIbanAndFormat()
        Assert.Equal("BE68539007547034", BankToIBAN("BE", "539-0075470-34"))
        Assert.Equal("NL91ABNA0417164300", BankToIBAN("NL", "ABNA0417164300"))
        Assert.Equal("BE68539007547034", BankToIBAN("XX", "BE68539007547034"))   ' already an IBAN
        ' With True, the result is grouped by four and has a trailing space after the last full
        ' group, while BankFormat of the 18-character IBAN below ends without one.
        Assert.Equal("BE68 5390 0754 7034 ", BankToIBAN("BE", "539007547034", True))
        Assert.Null(BankToIBAN("B", "539007547034"))
        Assert.Equal("BE68539007547034", BankToIBAN("be", "539007547034"))
        Assert.Equal("NL91 ABNA 0417 1643 00", BankFormat("nl91 abna 0417 1643 00".ToUpper))
    End Sub

    <Fact>
    Public Sub ToBbanAndNationalChecks()
        Assert.Equal("539007547034", BankToBBAN("BE", "BE68539007547034"))
        Assert.Equal("539007547034", BankToBBAN("BE", "539007547034"))
        ' A Belgian BBAN ends with its first ten digits mod 97. Here 5390075470 mod 97 is 34, so a
        ' final 35 gives KO.
        Assert.Equal("KO", BankToBBAN("BE", "539007547035"))
        Assert.Equal("0417164300", BankToBBAN("NL", "NL91ABNA0417164300"))
        Assert.Equal("0019400644750000", BankToBBAN("LU", "LU280019400644750000"))
        Assert.Equal("KO", BankToBBAN("DE", "DE89370400440532013000"))
        Assert.Equal("KO", BankToBBAN("BE", "BE"))
        Assert.Equal("KO", BankToBBAN("BE", "BE6"))
        Assert.True(BankIsBE("539007547034"))
        Assert.False(BankIsBE("539007547035"))
        Assert.True(BankIsBE("000000009797"))                          ' remainder 0 needs check digits 97
        Assert.False(BankIsBE("000000009700"))
        ' Weighting the digits of 0417164300 from 10 down to 1 gives 154, a multiple of 11, while
        ' a last digit of 1 makes the sum 155.
        Assert.True(BankisNL("0417164300"))
        Assert.False(BankisNL("0417164301"))
        Assert.True(BankIsLU("0019400644750000"))
    End Sub
End Class
