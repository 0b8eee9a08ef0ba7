' Splits one line of Basic source text into typed TokenEntry records and appends them to the
' caller's list, marking each with the header flag it was given and with whether an HTML tag is
' open. The dispatch works on the first character of each token. Each branch reads further
' characters through GetNextChar and leaves the character that ended its token in currentChar, so
' the next dispatch starts from that character without reading it again. The HTML tag flag is a
' Static local, so a '<' seen on one line still changes how '>' is tokenized on later calls to the
' same object. Option Compare Text makes the letter ranges and the "H" test in the Select Case
' blocks case-insensitive.
Option Compare Text
Option Strict On
Option Explicit On 
Imports Microsoft.VisualBasic
Imports System

Imports Microsoft.VisualBasic.Compatibility
Imports System.Diagnostics
Imports VSLangProj
Imports EnvDTE
Imports System.Text

Partial Friend Class clsCodeProcessor : Implements IDisposable


    ''' <summary>
    ''' TokenArray is only appended to here and never cleared, and its last entries are read back to
    ''' merge two-word keywords; inHeader is copied unchanged into every token.
    ''' </summary>
    Friend Sub ParseBasicStatement(ByVal Text As String, ByRef TokenArray As ArrayList, ByVal inHeader As Boolean)
        ' Names the branch in progress so the Catch block can say where a failure happened; it
        ' stays empty for branches that never set it.
        Dim strCurrTrace As String = ""
        ' Static, so the value survives between calls on the same instance: a line that opens an
        ' HTML tag without closing it leaves the flag True for the next line's tokens.
        Static inHTMLTag As Boolean = False
        Try
            'upddate the trace
            g_objTrace.SetContext(COMPONENT_NAME, "ParseBasicStatement", "")
            Dim tempText As String = ""
            Dim tempText2 As String = ""
            Dim currentChar As String = ""
            Dim s1 As String = ""
            Dim SB As StringBuilder
            'format the string 
            tempText = Text
            ' TrimEnd with no arguments removes trailing spaces, tabs and line breaks alike, so a
            ' line made only of those becomes empty here.
            tempText = tempText.TrimEnd 'get rid of whitespace after last valid character.
            ' An empty line yields a single TOKEN_EOL and returns early, skipping the TrimToSize
            ' at the end.
            If tempText = "" Then
                '!!!NOTE:  Should never occur - an EOL should always be passed as as separate line to  this function.
                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_EOL, "", inHeader, inHTMLTag))
                Exit Sub
            End If
            ' The dispatch loop ends normally only through the vbCr/vbLf case, and the comment and
            ' literal scanners stop only on vbCr, so they rely on GetNextChar yielding one of
            ' those once the text is used up.
            currentChar = GetNextChar(tempText)
' Branches that already hold the next character fall out of the Select and come back here without
' calling GetNextChar; single-character branches read ahead themselves.
NextChar:
            Select Case currentChar
                Case vbCr, vbLf 'we wont' process anything else in the current line. This line will contain the CRLF combo.
                    strCurrTrace = "Processing 'End of Line'"
                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_EOL, "", inHeader, inHTMLTag))
                    GoTo END_OF_LINE
                ' A run of spaces becomes one TOKEN_VISIBLE_WHITESPACE token; a tab does not match
                ' here and falls to Case Else as a one-character TOKEN_TEXT.
                Case " "
                    'process visible white-space
                    SB = New StringBuilder
                    SB.Append(currentChar)
PROCESS_KEYWORD_WS_LOOP:
                    currentChar = GetNextChar(tempText)
                    Select Case currentChar
                        Case " "
                            SB.Append(currentChar)
                        Case Else
                            GoTo PROCESS_KEYWORD_WS_LOOP_END
                    End Select
                    GoTo PROCESS_KEYWORD_WS_LOOP
' currentChar now holds the first character that is not a space, and the outer dispatch handles it
' next.
PROCESS_KEYWORD_WS_LOOP_END:
                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE, SB.ToString, inHeader, inHTMLTag))
                Case "a" To "z", "A" To "Z", "_"
PROCESS_AS_KEYWORD:
                    SB = New StringBuilder
                    SB.Append(currentChar)
                    ' Puts the character just read back in front of the unread remainder, so the
                    ' REM test sees the whole word: with 'R' of 'Rem x' consumed, tempText2 is
                    ' 'Rem x' again.
                    tempText2 = currentChar & tempText
                    '18 Jul 02 -   handle lines that start with REM ex:  'REM this is a comment...
                    If StartsWith(UCase(LTrim(tempText2)), "REM ") Then
                        ' The whole rest of the line, including the REM word, becomes one
                        ' TOKEN_COMMENT.
                        strCurrTrace = "Processing a REM line"
PROCESS_COMMENT:
                        currentChar = GetNextChar(tempText)
                        Select Case currentChar
                            ' Stops at vbCr without appending it; currentChar keeps vbCr, so the
                            ' next dispatch emits the TOKEN_EOL.
                            Case vbCr '--> End of Line!!
                            Case Else
                                SB.Append(currentChar)
                                GoTo PROCESS_COMMENT
                        End Select
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, SB.ToString, inHeader, inHTMLTag))
                    Else
                        ' Digits, '_' and '$' may continue a word but cannot start one; the
                        ' character that ends the word stays in currentChar.
                        strCurrTrace = "Processing a keyword "
                        'NOTE: Kwywords like Let, Set as well as DOT 'notation in  object calls are NOT processed here.)
PROCESS_KEYWORD_LOOP:
                        currentChar = GetNextChar(tempText)
                        Select Case currentChar
                            Case "a" To "z", "A" To "Z", "0" To "9", "_", "$"
                                SB.Append(currentChar)
                            Case Else
                                'done processing keyword or identifier.(must break out of Case loop)
                                GoTo VALIDATE_KEYWORD_LOOP_END
                        End Select
                        GoTo PROCESS_KEYWORD_LOOP
VALIDATE_KEYWORD_LOOP_END:
                        '18 Jan 2003
                        'Handle New End* One word "END BLOCK" keywords...
                        Dim iLastEntry As Integer = TokenArray.Count - 1
                        ' Merging is tried only when the list holds two or three tokens. The last
                        ' two token values are joined with this word and looked up, so 'End', ' '
                        ' followed by 'If' is tested as 'End If'. On a match the two are replaced
                        ' by one TOKEN_KEYWORD; otherwise the word alone is classed as keyword or
                        ' identifier.
                        If iLastEntry > 0 And iLastEntry <= 2 Then
                            Dim s As String = ""
                            With CType(TokenArray(iLastEntry - 1), TokenEntry)
                                s = .Value
                            End With
                            With CType(TokenArray(iLastEntry), TokenEntry)
                                s = s & .Value
                            End With
                            s = s & SB.ToString
                            If g_objKeywords.isKeyword(s, enSupportedLanguages.Basic) Then
                                TokenArray.RemoveRange(iLastEntry - 1, 2)
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_KEYWORD, s, inHeader, inHTMLTag))
                            Else
                                If g_objKeywords.isKeyword(SB.ToString, enSupportedLanguages.Basic) Then
                                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_KEYWORD, SB.ToString, inHeader, inHTMLTag))
                                Else
                                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_IDENTIFIER, SB.ToString, inHeader, inHTMLTag))
                                End If
                            End If
                        Else
                            ' Outside the two-to-three-token window the word is classified by
                            ' itself, so a two-word keyword later in a longer list stays as
                            ' separate tokens.
                            If g_objKeywords.isKeyword(SB.ToString, enSupportedLanguages.Basic) Then
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_KEYWORD, SB.ToString, inHeader, inHTMLTag))
                            Else
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_IDENTIFIER, SB.ToString, inHeader, inHTMLTag))
                            End If
                        End If
                    End If
                ' '<' is an HTML tag start only when the original line, with its leading blanks
                ' removed, begins with '<'; then every '<' on that line opens a tag, while in 'If
                ' a < b' it is an operator.
                Case "<"
                    'tag start
                    SB = New StringBuilder
                    SB.Append(currentChar)
                    'Don't treat literal as html tag!
                    If LTrim$(Text).StartsWith("<") Then
                        'It's an HTML tag
                        inHTMLTag = True
                        ' The flag was set just above, so the start delimiter itself is marked as
                        ' inside the tag.
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_HTML_TAG_DELIMITER_START, SB.ToString, inHeader, inHTMLTag))
                    Else
                        'it's an operator
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_OPERATOR, SB.ToString, inHeader, inHTMLTag))
                    End If
                    currentChar = GetNextChar(tempText)
                Case ">"
                    'tag end
                    SB = New StringBuilder
                    SB.Append(currentChar)
                    ' The flag may have been set by an earlier line; it is cleared before the
                    ' token is built, so the end delimiter is marked as outside the tag.
                    If inHTMLTag Then
                        inHTMLTag = False
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_HTML_TAG_DELIMITER_END, SB.ToString, inHeader, inHTMLTag))
                    Else
                        'just an operator
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_OPERATOR, SB.ToString, inHeader, inHTMLTag))
                    End If
                    currentChar = GetNextChar(tempText)
                ' Digits and dots are gathered without checking their order, so '1.2.3' becomes
                ' one TOKEN_NUMBER; a letter ends the number, so '10L' gives '10' and then a
                ' separate word 'L'.
                Case "0" To "9"
                    SB = New StringBuilder
                    SB.Append(currentChar)
NUMBER_PROCESSOR:
                    currentChar = GetNextChar(tempText)
                    Select Case currentChar
                        Case "0"c To "9"c
PROCESS_INT:            'just fall through and append the character
                        Case "."c
PROCESS_FLOAT:
                            'just fall through and append the character
                        Case Else
                            GoTo NUMBER_PROCESSOR_DONE
                    End Select

                    'Incorect numbers/float values arent' handled - they will be treated as text, not numeric.

                    SB.Append(currentChar)
                    GoTo NUMBER_PROCESSOR
NUMBER_PROCESSOR_DONE:
                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_NUMBER, SB.ToString, inHeader, inHTMLTag))
                Case "&"
                    'Handle hex values: "&Hbaddecaf"
                    strCurrTrace = "Processing a Hex value"
                    SB = New StringBuilder
                    SB.Append(currentChar)
                    currentChar = GetNextChar(tempText)
                    ' Only 'H' (or 'h', under Option Compare Text) after '&' starts a hex literal,
                    ' and its digits plus any trailing '&' are taken, as in '&HFF&'. Any other
                    ' character is not appended and stays in currentChar for the next dispatch, so
                    ' the '&' in 'a & b' is emitted alone as a TOKEN_NUMBER.
                    Select Case currentChar
                        Case "H"
                            SB.Append(currentChar)
HEX_PROCESSOR:
                            currentChar = GetNextChar(tempText)
                            Select Case currentChar
                                Case "a" To "f", "A" To "F", "&"
                                    SB.Append(currentChar)
                                    GoTo HEX_PROCESSOR
                                Case "0" To "9"
                                    SB.Append(currentChar)
                                    GoTo HEX_PROCESSOR
                                    'case else --> fall through
                            End Select
                        Case Else
                            'not a valid hex value - do nothing for now--> by adding it to the SB, it will be treatedas text.
                    End Select
                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_NUMBER, SB.ToString, inHeader, inHTMLTag))
                ' A lone '.' is emitted as TOKEN_NUMBER, so the dot in 'obj.Prop' gives a
                ' one-character number token, and '.2' yields '.' and then '2'.
                Case "."
                    'simple sequence of '.'s --> text; '1.1 + 10 * .2 ' --> number
                    SB = New StringBuilder
                    SB.Append(currentChar)
                    'Hack to deal with collapsible outliined text, starting  with '..E'
                    If isLineOutputAsCollapsedOutline() And tempText.Length = 2 And tempText.Equals("..") Then
                        'we're doing combsible outlining and comments use '..'
                        currentChar = GetNextChar(tempText)
                        ' Reached only when collapsible outlining is active and the unread
                        ' remainder is exactly '..', that is, when the rest of the line is '...';
                        ' the two extra dots are taken so that all three form one
                        ' TOKEN_COLLAPSIBLE_TEXT.
                        SB.Append(currentChar)
                        currentChar = GetNextChar(tempText)
                        SB.Append(currentChar)
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COLLAPSIBLE_TEXT, SB.ToString, inHeader, inHTMLTag))
                    Else
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_NUMBER, SB.ToString, inHeader, inHTMLTag))
                    End If
                    currentChar = GetNextChar(tempText)
                ' The comment runs to vbCr and keeps the apostrophe in its value.
                Case "'"
                    'process comment
                    SB = New StringBuilder
                    SB.Append(currentChar)
PROCESS_COMMENT2:
                    currentChar = GetNextChar(tempText)
                    Select Case currentChar
                        Case vbCr '--> End of Line!!
                        Case Else
                            SB.Append(currentChar)
                            GoTo PROCESS_COMMENT2
                    End Select
                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, SB.ToString, inHeader, inHTMLTag))
                Case ":"
                    SB = New StringBuilder
                    SB.Append(currentChar)
                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_OPERATOR, SB.ToString, inHeader, inHTMLTag))
                    ' The remainder after ':' is saved before reading on, so that a REM statement
                    ' after it, as in 'x = 1 : REM note', can be recognized as a comment.
                    tempText2 = tempText
                    currentChar = GetNextChar(tempText)
                    ' Without REM, currentChar already holds the character after ':', and the
                    ' outer dispatch handles it.
                    If StartsWith(UCase(LTrim(tempText2)), "REM ") Then
                        SB = New StringBuilder
                        ' The comment starts with the character already read, usually the space
                        ' after ':', so ': REM note' gives the comment token ' REM note'.
                        SB.Append(currentChar)
PROCESS_COMMENT3:
                        currentChar = GetNextChar(tempText)
                        Select Case currentChar
                            Case vbCr '--> End of Line!!
                            Case Else
                                SB.Append(currentChar)
                                GoTo PROCESS_COMMENT3
                        End Select
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, SB.ToString, inHeader, inHTMLTag))
                    End If
                    '****end case ":"
                Case """" 'quote (")
                    Dim currentCharIsEscaped As Boolean = False
                    'process string literal
                    SB = New StringBuilder
                    SB.Append(currentChar)
PROCESS_STR_LITERAL:
                    currentChar = GetNextChar(tempText)
                    Select Case currentChar
                        Case """" 'double quotes "
                            SB.Append(currentChar)
                            ' Basic has no backslash escapes, so every quote ends the literal, and
                            ' "a""b" comes out as two adjacent string tokens.
                            If currentCharIsEscaped Then
                                currentCharIsEscaped = False
                            Else
                                'end of string
                                currentChar = GetNextChar(tempText)
                                GoTo PROCESS_STR_LITERAL_DONE
                            End If
                        Case "\"
                            currentCharIsEscaped = False 'a backslash escapes nothing in Basic
                            SB.Append(currentChar)
                        ' An unterminated literal stops at vbCr without reading further; the token
                        ' lacks a closing quote and currentChar still holds vbCr, so the next
                        ' dispatch emits TOKEN_EOL.
                        Case vbCr '--> End of Line
                            'should never occur
                            GoTo PROCESS_STR_LITERAL_DONE
                        Case Else
                            currentCharIsEscaped = False
                            SB.Append(currentChar)
                    End Select
                    GoTo PROCESS_STR_LITERAL
PROCESS_STR_LITERAL_DONE:
                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_STRING, SB.ToString, inHeader, inHTMLTag))
                ' '#' is emitted alone and the run of letters, digits, '_' and '$' after it as a
                ' separate TOKEN_TEXT, so '#Region' gives '#' and 'Region'. If no such character
                ' follows, an empty TOKEN_TEXT is still added.
                Case "#"c
                    '24 Feb2003  - allow for preprocessor directives inline...
                    Dim out As Boolean = True
                    SB = New StringBuilder
                    SB.Append(currentChar)
                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_PREPROCESSOR_KEYWORD, SB.ToString, inHeader, inHTMLTag))
                    SB = New StringBuilder
PROCESS_PREPROCESSOR_DIRECTIVE:
                    currentChar = GetNextChar(tempText)
                    Select Case currentChar
                        Case "a"c To "z"c, "A"c To "Z"c
                            SB.Append(currentChar)
                            GoTo PROCESS_PREPROCESSOR_DIRECTIVE
                        Case "0"c To "9"c, "_"c
                            GoTo LABEL_ADD_CHAR_AND_CONTINUE
                        Case "$"c
LABEL_ADD_CHAR_AND_CONTINUE:
                            SB.Append(currentChar)
                            out = False
                            GoTo PROCESS_PREPROCESSOR_DIRECTIVE
                        Case Else
                            'done with directive!
                            'add it also!
                    End Select
                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, SB.ToString, inHeader, inHTMLTag))

                ' Any other single character, such as '=', '(' or a tab, becomes a one-character
                ' TOKEN_TEXT, and the next character is read for the dispatch.
                Case Else
                    'it could be an operator, etc.,..
                    SB = New StringBuilder
                    SB.Append(currentChar)
                    TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, SB.ToString, inHeader, inHTMLTag))
                    currentChar = GetNextChar(tempText)
            End Select
            GoTo NextChar
END_OF_LINE:
            ' Releases spare capacity in the caller's list once the line is complete.
            TokenArray.TrimToSize()
        Catch ex As Exception
            ' The error is reported with the last stage description and not rethrown, so the
            ' caller keeps whatever tokens were appended before the failure.
            ShowError(ex, strCurrTrace)
        End Try

    End Sub
End Class
