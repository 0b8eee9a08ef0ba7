Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Text.RegularExpressions
Imports VSNetCodePrint2003.Main

Partial Friend Class clsCodeProcessor
    Implements IDisposable

    ''' <summary>
    ''' Component name handed to g_objTrace.SetContext, so that trace output from this routine is
    ''' labelled with this class.
    ''' </summary>
    Private Const COMPONENT_NAME As String = "clsCodeProcessor"

    ' ***********************************************************************************
    ' *  Language Parsing routines START
    ' ***********************************************************************************
    ' This routine will be called with text until all input is exausted
    ' ALL white space needs to be represented in the tokens.
    Friend Sub ParseSharpStatement(ByVal Language As enSupportedLanguages, ByVal Text As String, ByRef TokenArray As ArrayList, ByRef inHeader As Boolean, ByRef inAttribute As Boolean, ByRef inMultiLineComment As Boolean)

        Dim strCurrTrace As String = ""
        Dim objToken As System.Text.StringBuilder
        Dim strCurrentToken As String
        Dim strTempBuffer As String
        Dim strTemp As String
        Dim strBuffer As String
        Dim iLastEntry As Integer
        Dim strTestString As String
        Dim objToken1 As TokenEntry
        Dim objToken2 As TokenEntry
        Dim bAllWhiteSpace As Boolean
        Dim iTemp As Integer
        Dim objTemp As TokenEntry
        Dim bGotVerilogHexNumber As Boolean

        Try
            ' Sets the trace context before any parsing, so an error in any branch below is
            ' reported against this routine.
            g_objTrace.SetContext(COMPONENT_NAME, "ParseSharpStatement", "")
            strTempBuffer = ""
            strCurrentToken = ""
            strBuffer = ""
            strTemp = ""
            strTemp = Text
            ' An empty line still yields one EOL token, so the caller sees a line break for blank
            ' lines.
            If strTemp = "" Then
                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_EOL, "", inHeader, inAttribute))
                Return
            End If
            ' strCurrentToken always holds the character under examination; every branch must
            ' leave it at the first character it did not consume, or the main loop would skip or
            ' repeat input.
            strCurrentToken = GetNextChar(strTemp)
            iLastEntry = -1
            If inMultiLineComment Then
                objToken = New System.Text.StringBuilder
                Do While (True)
                    Select Case strCurrentToken
                        ' The comment runs to the line end: its text so far is emitted and
                        ' inMultiLineComment stays True for the next call. The line-end character
                        ' is still current, so the main loop then adds the EOL token.
                        Case vbCr, vbLf
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, objToken.ToString, inHeader, inAttribute))
                            Exit Do
                        Case "*"
                            objToken.Append(strCurrentToken)
                            ' A "*" without a following "/" has already been appended and the scan
                            ' simply goes on, so "a*b" inside a comment is kept intact.
                            If PeekNextChar(strTemp) = "/" Then
                                strCurrentToken = GetNextChar(strTemp)
                                objToken.Append(strCurrentToken)
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, objToken.ToString, inHeader, inAttribute))
                                inMultiLineComment = False
                                strCurrentToken = GetNextChar(strTemp)
                                Exit Do
                            End If
                        Case Else
                            objToken.Append(strCurrentToken)
                    End Select
                    strCurrentToken = GetNextChar(strTemp)
                Loop
            End If
            ' The main loop's only exit is a CR or LF character, so the text passed in must reach
            ' a line end.
            Do While (True)
                Select Case strCurrentToken
                    Case vbCr, vbLf
                        strCurrTrace = "Processing 'End of Line'"
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_EOL, "", inHeader, inAttribute))
                        Exit Do
                    ' Collects a run of spaces into one whitespace token; a tab is not matched
                    ' here and falls to the one-character text branch.
                    Case " "
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        Do
                            strCurrentToken = GetNextChar(strTemp)
                            Select Case strCurrentToken
                                Case " "
                                    objToken.Append(strCurrentToken)
                                Case Else
                                    Exit Do
                            End Select
                        Loop
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE, objToken.ToString, inHeader, inAttribute))
                    ' An identifier starts with a letter or underscore and continues with letters,
                    ' digits, "_" or "$", so "a1$" is one token.
                    Case "a" To "z", "A" To "Z", "_"
                        ' keyword
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        strCurrTrace = "Processing a keyword"
                        Do
                            strCurrentToken = GetNextChar(strTemp)
                            Select Case strCurrentToken
                                Case "a" To "z", "A" To "Z", "0" To "9", "_", "$"
                                    objToken.Append(strCurrentToken)
                                Case Else
                                    Exit Do
                            End Select
                        Loop
                        iLastEntry = TokenArray.Count - 1
                        ' Only when the list holds exactly two or three tokens are the last two
                        ' joined with the new word and tested as one keyword. For example, tokens
                        ' "X" and " " followed by word "Y" test "X Y"; if that is a keyword, both
                        ' are removed and one keyword token "X Y" replaces them.
                        If iLastEntry > 0 And iLastEntry <= 2 Then
                            strTestString = ""
                            objToken1 = TokenArray.Item(iLastEntry - 1)
                            objToken2 = TokenArray.Item(iLastEntry)
                            strTestString = objToken1.Value & objToken2.Value & objToken.ToString
                            If g_objKeywords.isKeyword(strTestString, Language) Then
                                TokenArray.RemoveRange(iLastEntry - 1, 2)
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_KEYWORD, strTestString, inHeader, inAttribute))
                            ElseIf g_objKeywords.isKeyword(objToken.ToString, Language) Then
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_KEYWORD, objToken.ToString, inHeader, inAttribute))
                            Else
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_IDENTIFIER, objToken.ToString, inHeader, inAttribute))
                            End If
                        Else
                            ' Any other list length tests only the word itself against the keyword
                            ' table for the given language.
                            If g_objKeywords.isKeyword(objToken.ToString, Language) Then
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_KEYWORD, objToken.ToString, inHeader, inAttribute))
                            Else
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_IDENTIFIER, objToken.ToString, inHeader, inAttribute))
                            End If
                        End If
                    ' Braces are emitted as keyword tokens and end the header state; inHeader is
                    ' cleared before the token is built, so the brace itself is recorded outside
                    ' the header.
                    Case "{", "}"
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        inHeader = False
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_KEYWORD, objToken.ToString, inHeader, inAttribute))
                        strCurrentToken = GetNextChar(strTemp)
                    ' A semicolon also ends the header state and is recorded with inHeader already
                    ' False.
                    Case ";"
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        inHeader = False
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, objToken.ToString, inHeader, inAttribute))
                        strCurrentToken = GetNextChar(strTemp)
                    Case "]"
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        ' The closing bracket is recorded with inAttribute still True, then the
                        ' flag is cleared, so the whole bracketed span, both brackets included,
                        ' carries the attribute mark.
                        If inAttribute Then
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, objToken.ToString, inHeader, inAttribute))
                            inAttribute = False
                        Else
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, objToken.ToString, inHeader, inAttribute))
                        End If
                        strCurrentToken = GetNextChar(strTemp)
                    ' A "[" opens an attribute only when every token already in the list is
                    ' visible whitespace, or the list is empty; "x[0]" therefore stays plain text.
                    Case "["
                        bAllWhiteSpace = True
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        For iTemp = TokenArray.Count - 1 To 0 Step -1
                            objTemp = TokenArray.Item(iTemp)
                            If objTemp.Kind <> TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE Then
                                bAllWhiteSpace = False
                                Exit For
                            End If
                        Next
                        ' inAttribute is set before the token is built, so the opening bracket
                        ' itself is marked as attribute text.
                        If bAllWhiteSpace Then
                            inAttribute = True
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, objToken.ToString, inHeader, inAttribute))
                        Else
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, objToken.ToString, inHeader, inAttribute))
                        End If
                        strCurrentToken = GetNextChar(strTemp)
                    ' A number is a run of digits and dots, so "1.2.3" is one token, while "0x1F"
                    ' becomes the number "0" followed by the identifier "x1F".
                    Case "0" To "9"
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        Do
                            strCurrentToken = GetNextChar(strTemp)
                            Select Case strCurrentToken
                                Case "0" To "9", "."
                                    objToken.Append(strCurrentToken)
                                Case Else
                                    Exit Do
                            End Select
                        Loop
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_NUMBER, objToken.ToString, inHeader, inAttribute))
                    ' An "&" followed by "H" starts a hex literal; otherwise it is a lone operator
                    ' token and the character already read after it is handled by the next pass of
                    ' the loop.
                    Case "&"
                        bGotVerilogHexNumber = False
                        strCurrTrace = "Processing a possible Hex value or && operator"
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        strCurrentToken = GetNextChar(strTemp)
                        ' Under Option Compare Text this test also accepts a lower-case "h". For
                        ' "&HFF" the token collects "&", "H", "F", "F" and stops at the first
                        ' character that is not a hex digit or "&".
                        If strCurrentToken = "H" Then
                            '   This should mean that we got a Verilog hex value, like: &HFF
                            bGotVerilogHexNumber = True
                            objToken.Append(strCurrentToken)
                            Do
                                strCurrentToken = GetNextChar(strTemp)
                                Select Case strCurrentToken
                                    Case "a" To "f", "A" To "F", "&"
                                        objToken.Append(strCurrentToken)
                                    Case "0" To "9"
                                        objToken.Append(strCurrentToken)
                                    Case Else
                                        Exit Do
                                End Select
                            Loop
                        End If
                        If bGotVerilogHexNumber Then
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_NUMBER, objToken.ToString, inHeader, inAttribute))
                        Else
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_OPERATOR, objToken.ToString, inHeader, inAttribute))
                        End If
                    ' A single "." is an operator token, except in collapsed outline output where
                    ' a remainder of exactly ".." makes the three dots one collapsible token.
                    Case "."
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        If isLineOutputAsCollapsedOutline() And (strTemp.Length = 2) And strTemp.Equals("..") Then
                            strCurrentToken = GetNextChar(strTemp)
                            objToken.Append(strCurrentToken)
                            strCurrentToken = GetNextChar(strTemp)
                            objToken.Append(strCurrentToken)
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COLLAPSIBLE_TEXT, objToken.ToString, inHeader, inAttribute))
                        Else
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_OPERATOR, objToken.ToString, inHeader, inAttribute))
                        End If
                        strCurrentToken = GetNextChar(strTemp)
                    Case "/"
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        If PeekNextChar(strTemp) = "/" Then
                            Dim oMatches As MatchCollection

                            '   Comment
                            oMatches = Regex.Matches(strTemp, "/[^\r]*", RegexOptions.IgnoreCase)
                            ' strTemp still begins with the second slash, so the first match runs
                            ' from it to just before the CR; for "// hi" followed by CR, the match
                            ' is "/ hi" and the token becomes "// hi".
                            If oMatches.Count >= 1 Then
                                Dim oMatch As Match

                                oMatch = oMatches.Item(0)
                                ' In collapsed outline output a comment ending in "..." is marked
                                ' collapsible instead of a plain comment.
                                If isLineOutputAsCollapsedOutline() And EndsWith(oMatch.Value, "...") Then
                                    objToken.Append(oMatch.Value)
                                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COLLAPSIBLE_TEXT, objToken.ToString, inHeader, inAttribute))
                                Else
                                    objToken.Append(oMatch.Value)
                                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, objToken.ToString, inHeader, inAttribute))
                                End If
                                ' Drops the matched text from the remainder, so the next character
                                ' read is the CR, which the main loop then turns into the EOL
                                ' token.
                                strTemp = Mid(strTemp, oMatch.Length + 1)
                                strCurrentToken = GetNextChar(strTemp)
                            End If
                        ElseIf PeekNextChar(strTemp) = "*" Then
                            strCurrentToken = GetNextChar(strTemp)
                            objToken.Append(strCurrentToken)
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, objToken.ToString, inHeader, inAttribute))
                            objToken = New System.Text.StringBuilder
                            strCurrentToken = GetNextChar(strTemp)
                            inMultiLineComment = True
                            Do While (True)
                                Select Case strCurrentToken
                                    Case vbCr, vbLf
                                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, objToken.ToString, inHeader, inAttribute))
                                        Exit Do
                                    Case "*"
                                        objToken.Append(strCurrentToken)
                                        If PeekNextChar(strTemp) = "/" Then
                                            strCurrentToken = GetNextChar(strTemp)
                                            objToken.Append(strCurrentToken)
                                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, objToken.ToString, inHeader, inAttribute))
                                            strCurrentToken = GetNextChar(strTemp)
                                            inMultiLineComment = False
                                            Exit Do
                                        End If
                                    Case Else
                                        objToken.Append(strCurrentToken)
                                End Select
                                strCurrentToken = GetNextChar(strTemp)
                            Loop
                        Else
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_OPERATOR, objToken.ToString, inHeader, inAttribute))
                            strCurrentToken = GetNextChar(strTemp)
                        End If
                    ' After the colon token, the remainder is saved in strBuffer before the next
                    ' character is taken, so the "REM " test sees the text that follows the colon,
                    ' leading spaces trimmed.
                    Case ":"
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_OPERATOR, objToken.ToString, inHeader, inAttribute))
                        strBuffer = strTemp
                        strCurrentToken = GetNextChar(strTemp)
                        If StartsWith(UCase(LTrim(strBuffer)), "REM ") Then
                            objToken = New System.Text.StringBuilder
                            objToken.Append(strCurrentToken)
                            ' The comment gathers every character up to a CR, starting with the
                            ' one already read after the colon, and leaves the CR current so the
                            ' main loop adds the EOL token.
                            Do While (True)
                                strCurrentToken = GetNextChar(strTemp)
                                Select Case strCurrentToken
                                    Case vbCr
                                        Exit Do
                                    Case Else
                                        objToken.Append(strCurrentToken)
                                End Select
                            Loop
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, objToken.ToString, inHeader, inAttribute))
                        End If
                    Case """", "'"
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        Dim bIn_Escape As Boolean = False

                        ' Only the quote character that opened the literal ends it, so "it's" is one
                        ' literal. A backslash escapes the next character, so in "a\"b" the inner
                        ' quote is kept, while "\\" is a literal backslash and lets the next quote close.
                        Do While (True)
                            ' The opening quote is already in the builder, and objToken.Chars(0)
                            ' is the character compared against to decide whether a quote closes
                            ' the literal.
                            strCurrentToken = GetNextChar(strTemp)
                            Select Case strCurrentToken
                                Case """", "'"
                                    objToken.Append(strCurrentToken)
                                    If Not bIn_Escape And strCurrentToken = objToken.Chars(0) Then
                                        ' Reading one more character leaves strCurrentToken on the
                                        ' first character after the literal for the main loop.
                                        strCurrentToken = GetNextChar(strTemp)
                                        Exit Do
                                    Else
                                        bIn_Escape = False
                                    End If
                                Case "\"
                                    If bIn_Escape Then
                                        bIn_Escape = False
                                    Else
                                        bIn_Escape = True
                                    End If
                                    objToken.Append(strCurrentToken)
                                ' A literal still open at the CR is emitted unclosed, and the CR
                                ' is left for the main loop to end the line.
                                Case vbCr
                                    Exit Do
                                Case Else
                                    bIn_Escape = False
                                    objToken.Append(strCurrentToken)
                            End Select
                        Loop
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_STRING, objToken.ToString, inHeader, inAttribute))
                    ' A "#" with the letters, digits, "_" and "$" that follow becomes one
                    ' preprocessor token, so "#if(" gives "#if" and then "(".
                    Case "#"
                        Dim bResetHeader As Boolean = True

                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        Do
                            strCurrentToken = GetNextChar(strTemp)
                            Select Case strCurrentToken
                                Case "a" To "z", "A" To "Z"
                                    objToken.Append(strCurrentToken)
                                Case "0" To "9", "_", "$"
                                    objToken.Append(strCurrentToken)
                                    bResetHeader = False
                                Case Else
                                    Exit Do
                            End Select
                        Loop
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_PREPROCESSOR_KEYWORD, objToken.ToString, inHeader, inAttribute))
                    ' Remaining single-character operators become one-character tokens each, so
                    ' "==" yields two "=" operator tokens.
                    Case "=", ".", "+", "<", ">", "-", "&", "/", "%", "!", "?", "~"
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_OPERATOR, objToken.ToString, inHeader, inAttribute))
                        strCurrentToken = GetNextChar(strTemp)
                    ' Parentheses and commas reach this branch and become one-character text
                    ' tokens.
                    Case ";", "{", "}", "[", "]", "(", ")", ","
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, objToken.ToString, inHeader, inAttribute))
                        strCurrentToken = GetNextChar(strTemp)
                    ' Every character not matched above still becomes a one-character text token,
                    ' so no input is dropped from the output.
                    Case Else
                        objToken = New System.Text.StringBuilder
                        objToken.Append(strCurrentToken)
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, objToken.ToString, inHeader, inAttribute))
                        strCurrentToken = GetNextChar(strTemp)
                End Select
            Loop
            ' Shrinks the list's capacity to its count once the line end has been reached.
            TokenArray.TrimToSize()
        Catch ex As Exception
            ' strCurrTrace holds the label of the last branch that set one, as context for the
            ' error report.
            ShowError(ex, strCurrTrace)
        End Try
    End Sub

End Class
