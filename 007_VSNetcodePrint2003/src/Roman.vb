' Converts an integer to its Roman numeral text. Thousands become repeated M, then the hundreds,
' tens and units digits are each looked up in two tables indexed by power of ten.
Option Compare Text
Option Strict On
Option Explicit On 


Module Roman
    
    ''' <summary>
    ''' Row i holds the single-unit symbol for 10^i, so index 0 is units.
    ''' </summary>
    Private UnitNumbers() As String = New String () {"I", "X", "C"}
    ''' <summary>
    ''' For digit position 10^i, row i holds the forms for digit 9, the five symbol, and digit 4, in
    ''' that order.
    ''' </summary>
    Private SpecialNumbers(,) As String = New String(2, 2) {{"IX", "V", "IV"}, {"XC", "L", "XL"}, {"CM", "D", "CD"}}
    
    Public Function NumberToRoman(ByVal Number As Object) As String
        Dim RomanValue As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim ArabicValue As Integer
        
        ' Only these three types are converted, and any other type, such as Long or Double, yields
        ' the empty string.
        If TypeOf Number Is Int32 Or TypeOf Number Is Int16 Or TypeOf Number Is Byte Then
        
            ArabicValue = CInt(Number)
        
        Else 'Not a number, return an empty string
        
            Return String.Empty
        
        End If
        
        ' For example, 1994 gives one M and leaves 994.
        Dim ThousandsRelated As Integer = ArabicValue \ 1000 'solving the thousands
        RomanValue.Append("M"c, ThousandsRelated)
        ArabicValue -= 1000 * ThousandsRelated
        
        Dim i As Integer
        ' Walks hundreds, tens and units: 994 gives CM, 94 gives XC and 4 gives IV, so 1994
        ' becomes MCMXCIV.
        For i = 2 To 0 Step - 1
            Dim factortodivide As Integer = CInt(10 ^ i)
            Dim factorrelated As Integer = ArabicValue \ factortodivide
            
            Select Case factorrelated
                Case 9
                    RomanValue.Append(SpecialNumbers(i, 0))
                Case 5 To 8
                    RomanValue.Append(SpecialNumbers(i, 1))
                    ' Digits 6 to 8 add one unit symbol per step past five, so 7 tens gives LXX.
                    RomanValue.Append(CChar(UnitNumbers(i)), factorrelated - 5)
                Case 4
                    RomanValue.Append(SpecialNumbers(i, 2))
                Case Else
                    RomanValue.Append(CChar(UnitNumbers(i)), factorrelated)
            End Select
            ' Removing the handled digit leaves only the lower positions for the next pass.
            ArabicValue -= factorrelated * factortodivide
        Next
        
        Return RomanValue.ToString
        
    End Function

End Module
