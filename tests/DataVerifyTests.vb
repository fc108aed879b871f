''' <summary>
''' Tests the SaUp and JuMin number checks and formatters, phone number regrouping, barcode and
''' email validation, and the password rule. Numbers are accepted with or without hyphens and always
''' come back hyphenated, and a wrong check digit is refused. A refused password must show a dialog.
''' </summary>
Public Class DataVerifyTests

    <Fact>
    Public Sub SaUpNumbIsCheckedAndFormatted()
        Dim result As String = Nothing
        Assert.True(DataVerify.FormatSaUpNumb("1234567891", result))
        Assert.Equal("123-45-67891", result)
        Assert.True(DataVerify.FormatSaUpNumb("123-45-67891", result))
        Assert.Equal("123-45-67891", result)
        ' Only the last digit differs from the accepted 1234567891, so the check digit alone
        ' causes the refusal.
        Assert.False(DataVerify.FormatSaUpNumb("1234567890", result))
        Assert.False(DataVerify.SaUpNumbCheck("123456789"))
        Assert.True(DataVerify.SaUpNumbCheck("620-94-10372"))
        Assert.True(DataVerify.SaUpNumbCheck("1149502047"))
    End Sub

    <Fact>
    Public Sub JuMinNumbIsCheckedAndFormatted()
        Dim result As String = Nothing
        Assert.True(DataVerify.FormatJuMinNumb("9001011234568", result))
        Assert.Equal("900101-1234568", result)
        Assert.True(DataVerify.FormatJuMinNumb("900101-1234568", result))
        Assert.Equal("900101-1234568", result)
        ' This differs from the accepted 9001011234568 only in its final check digit.
        Assert.False(DataVerify.FormatJuMinNumb("9001011234567", result))
        Assert.False(DataVerify.JuMinNumbCheck("900101123456"))
    End Sub

    ''' <summary>
    ''' Spaces and existing hyphens are ignored, and the digits are regrouped by their leading area
    ''' code. Numbers matching no pattern are left alone: 12345 comes back unchanged, and the digits
    ''' of 02-123 come back as 0-2123.
    ''' </summary>
    <Theory>
    <InlineData("0212345678", "02-1234-5678")>
    <InlineData("01012345678", "010-1234-5678")>
    <InlineData("15881234", "1588-1234")>
    <InlineData("010 1234-5678", "010-1234-5678")>
    <InlineData("12345", "12345")>
    <InlineData("02-123", "0-2123")>
    <InlineData(" 0212345678", "02-1234-5678")>
    Public Sub TelNumbIsFormatted(ByVal number As String, ByVal expected As String)
        Assert.Equal(expected, DataVerify.FormatTelNumb(number))
    End Sub

    <Fact>
    Public Sub BarCodeCheckDigitIsChecked()
        ' Weighting the first twelve digits 1,3,1,3… gives 8+24+0+3+2+9+4+15+6+21+8+27 = 127, and
        ' 10 − 7 = 3 matches the last digit. Ending in 0 fails, and eight digits are refused.
        Assert.True(DataVerify.BarCodeCheck("8801234567893"))
        Assert.False(DataVerify.BarCodeCheck("8801234567890"))
        Assert.False(DataVerify.BarCodeCheck("88012345"))
    End Sub

    <Fact>
    Public Sub EmailIsChecked()
        Assert.True(DataVerify.EmailCheck("user@example.com"))
        Assert.False(DataVerify.EmailCheck("user.example.com"))
        Assert.False(DataVerify.EmailCheck("us er@example.com"))
        Assert.False(DataVerify.EmailCheck(""))
    End Sub

    <Fact>
    Public Sub PasswordIsCheckedWithDialogOnRefusal()
        ' Answer closes any dialog with OK and returns its caption, or Nothing when none appeared.
        ' An accepted password shows no dialog, while a short one or a digits-only one does.
        Assert.Null(Answer(DialogResult.OK, Sub() Assert.True(DataVerify.PasswordCheck("abc123"))))
        Assert.NotNull(Answer(DialogResult.OK, Sub() Assert.False(DataVerify.PasswordCheck("ab1"))))
        Assert.NotNull(Answer(DialogResult.OK, Sub() Assert.False(DataVerify.PasswordCheck("123456"))))
    End Sub

End Class
