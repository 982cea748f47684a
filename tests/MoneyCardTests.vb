''' <summary>
''' Checks Cytetix.MoneyCard directly and through Form1's card box, where typing updates the
''' validity and type labels at once. Spaces and dashes between digit groups are accepted but dots
''' make a number invalid, and a Luhn-passing number of the wrong length is invalid with an empty
''' type.
''' </summary>
Public Class MoneyCardTests

    <Fact()> _
    Public Sub CardNumberTypedOnForm1ShowsValidityAndType()
        Using f As TestWinControl.Form1 = ShowForm()
            f.txtCard.Text = "4111 1111 1111 111"
            Assert.Equal("NOT Valid", f.lblValid.Text)
            f.txtCard.Text = "4111 1111 1111 1111"
            Assert.Equal("Valid", f.lblValid.Text)
            Assert.Equal("Visa", f.lblCardType.Text)
        End Using
    End Sub

    <Theory()> _
    <InlineData("4111-1111-1111-1111", "Visa")> _
    <InlineData("5555 5555 5555 4444", "MasterCard")> _
    <InlineData("2221000000000009", "MasterCard")> _
    <InlineData("378282246310005", "American Express")> _
    <InlineData("6011111111111117", "Discover")> _
    <InlineData("30569309025904", "Diners Club")> _
    <InlineData("3530111333300000", "JCB")> _
    Public Sub NumberOfEachTypeIsValidUntilOneDigitChanges(ByVal sNumber As String, ByVal sType As String)
        Dim card As New Cytetix.MoneyCard With {.CardNumber = sNumber}
        Assert.True(card.IsValid)
        Assert.Equal(sType, card.CardType)

        Dim iLast As Integer = sNumber.Length - 1
        ' Raises the last digit by one, wrapping 9 to 0, so "…1111" ends in 2 and JCB's "…0000"
        ' ends in 1; the Luhn check catches any single-digit change, while the type is kept.
        card.CardNumber = sNumber.Substring(0, iLast) & ((AscW(sNumber(iLast)) - AscW("0"c) + 1) Mod 10)
        Assert.False(card.IsValid)
        Assert.Equal(sType, card.CardType)
    End Sub

    <Fact()> _
    Public Sub WrongLengthOtherCharactersAndEmptyAreNotValid()
        ' Passes the Luhn check, but a Visa number has 13, 16 or 19 digits.
        Dim card As New Cytetix.MoneyCard With {.CardNumber = "411111111111116"}
        Assert.False(card.IsValid)
        Assert.Equal("", card.CardType)

        ' Dots are not taken as group separators, unlike the spaces and dashes accepted above.
        card.CardNumber = "4111.1111.1111.1111"
        Assert.False(card.IsValid)

        card.CardNumber = ""
        Assert.False(card.IsValid)
        Assert.Equal("", card.CardType)
    End Sub

End Class
