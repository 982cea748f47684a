Imports System.Text.RegularExpressions

''' <summary>
''' Checks a payment card number: its issuer from prefix and length, and the Luhn check digit.
''' </summary>
Public Class MoneyCard
    Private csNumber As String = ""

    ' Each issuer with the pattern of its prefixes and lengths. ECMAScript keeps \d to 0-9.
    Private Shared ReadOnly csTypes(,) As String = { _
        {"Visa", "^4(\d{12}|\d{15}|\d{18})$"}, _
        {"MasterCard", "^(5[1-5]\d{2}|222[1-9]|22[3-9]\d|2[3-6]\d{2}|27[01]\d|2720)\d{12}$"}, _
        {"American Express", "^3[47]\d{13}$"}, _
        {"Discover", "^(6011\d{12}|65\d{14}|64[4-9]\d{13}|622(12[6-9]|1[3-9]\d|[2-8]\d{2}|9[01]\d|92[0-5])\d{10})$"}, _
        {"Diners Club", "^3(0[0-5]|[689]\d)\d{11}$"}, _
        {"JCB", "^35(2[89]|[3-8]\d)\d{12}$"}}

    Public Property CardNumber() As String
        Get
            Return Me.csNumber
        End Get
        Set(ByVal value As String)
            Me.csNumber = value
        End Set
    End Property

    ''' <summary>
    ''' The number with the spaces and dashes between digit groups taken out.
    ''' </summary>
    Private ReadOnly Property Digits() As String
        Get
            If Me.csNumber Is Nothing Then Return ""
            Return Me.csNumber.Replace(" ", "").Replace("-", "")
        End Get
    End Property

    ''' <summary>
    ''' The issuer whose prefix and length the number fits, or an empty string.
    ''' </summary>
    Public ReadOnly Property CardType() As String
        Get
            Dim sDigits As String = Me.Digits
            For i As Integer = 0 To csTypes.GetUpperBound(0)
                If Regex.IsMatch(sDigits, csTypes(i, 1), RegexOptions.ECMAScript) Then Return csTypes(i, 0)
            Next
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' True when the number fits a card type and passes the Luhn check: every second digit from
    ''' the right is doubled, less 9 when over 9, and the sum of all digits is a multiple of 10.
    ''' </summary>
    Public ReadOnly Property IsValid() As Boolean
        Get
            If Me.CardType = "" Then Return False
            Dim sDigits As String = Me.Digits
            Dim iSum As Integer = 0
            For i As Integer = 0 To sDigits.Length - 1
                Dim iDigit As Integer = AscW(sDigits(sDigits.Length - 1 - i)) - AscW("0"c)
                If i Mod 2 = 1 Then
                    iDigit *= 2
                    If iDigit > 9 Then iDigit -= 9
                End If
                iSum += iDigit
            Next
            Return iSum Mod 10 = 0
        End Get
    End Property
End Class
