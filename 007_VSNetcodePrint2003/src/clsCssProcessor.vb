Option Compare Text
Option Explicit On
Option Strict On

Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Has only public fields and no constructor or methods, so whoever uses an instance sets and reads
''' each value directly.
''' </summary>
Class clsConnection
    Public Keyword As String
    Public isStartKeyword As Boolean
    Public isMiddleKeyword As Boolean
    Public isEndKeyword As Boolean
    Public xPos As Double
    Public xPosAdjustment As Double
    Public yStart As Double
    Public yPos As Double
    Public Continued As Boolean
    Public Linenumber As Integer
    Public Page As Integer
    Public Column As Integer
    Public Indentation As Integer
    Public Dead As Boolean  'A reference was found that was not "connected" properly
    Public PairMarker As Integer    ' Helper for Objective C. This "count" toggles for determining where a pair of keywords begin and end
End Class
Class clsCssProcessor
    Const COMPONENT_NAME As String = "clsCssProcessor"
    ''' <summary>
    ''' The caller's TokenArray is added to, not replaced, so tokens from consecutive lines build up
    ''' in one list; ParsingState and inMultiLineComment are both read on entry and may be changed
    ''' on return.
    ''' </summary>
    Friend Sub ParseStatement(ByVal Language As enSupportedLanguages, ByRef ParsingState As Parsing_State, ByVal Statement As String, ByRef TokenArray As System.Collections.ArrayList, ByRef inMultiLineComment As Boolean)
        Dim in_location As String = ""
        Try
            ' Passes the component and method name to the global trace object before any parsing
            ' starts.
            g_objTrace.SetContext(COMPONENT_NAME, "ParseStatement", "")

            Dim ch As String = ""
            Dim bCssParsing As Boolean = False
            Dim inValue As Boolean = False
            Dim S As String
            Dim i As Integer

            S = Statement

            'this could possibly generate an EOL token when there isn't really an EOL if the input is blank

            If S.TrimEnd() = "" Then
                ' TrimEnd strips trailing spaces, tabs and line breaks, so a line holding only
                ' whitespace yields just this one EOL token, and an open multi-line comment stays
                ' open across it.
                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_EOL, "", inValue, bCssParsing))
                Exit Sub
            End If

            ' Every branch below leaves ch holding the next unhandled character, which is why each
            ' pass of the outer loop starts with a Select on ch rather than a fresh read.
            ch = GetNextChar(S)

            i = -1

            If inMultiLineComment Then
                Dim sb As New StringBuilder()
                ' At a line end ch still holds the CR or LF, so the outer loop below adds the EOL
                ' token straight away.
                Do
                    Select Case ch
                        Case vbCr, vbLf
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, sb.ToString, inValue, bCssParsing))
                            Exit Do

                        Case "*"
                            sb.Append(ch)
                            If PeekNextChar(S) = "/" Then
                                ch = GetNextChar(S)
                                sb.Append(ch)
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, sb.ToString, inValue, bCssParsing))
                                inMultiLineComment = False
                                ch = GetNextChar(S)
                                Exit Do
                            End If

                        Case Else
                            sb.Append(ch)
                    End Select
                    ch = GetNextChar(S)
                Loop
            End If


            ' The only exits from this loop are a CR or LF character and an exception caught
            ' below.
            Do
                Select Case ch
                    Case vbCr, vbLf
                        in_location = "Processing 'End of Line'"


                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_EOL, "", inValue, bCssParsing))

                        Exit Do

                    ' A run of spaces becomes one whitespace token; tabs are not included here and
                    ' fall to Case Else as one-character text tokens. The inner loop stops on the
                    ' first non-space, which the next outer pass handles without another read.
                    Case " "
                        Dim sb As New StringBuilder()
                        sb.Append(ch)
                        Do
                            ch = GetNextChar(S)
                            Select Case ch
                                Case " "
                                    sb.Append(ch)
                                Case Else
                                    Exit Do
                            End Select
                        Loop
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE, sb.ToString, inValue, bCssParsing))

                    ' A word starts with a letter, underscore or dot and goes on with letters,
                    ' digits, underscore, comma or hyphen, so ".nav-bar" is one token while "a.b"
                    ' splits into "a" and ".b". Its kind comes from ParsingState alone: "color"
                    ' after "{" is a property name, and "red" after ":" is a property value.
                    Case "a" To "z", "A" To "Z", "_", "."
                        Dim sb As New StringBuilder()
                        sb.Append(ch)
                        Do
                            ch = GetNextChar(S)
                            Select Case ch
                                Case "a" To "z", "A" To "Z", "0" To "9", "_", ",", "-"
                                    sb.Append(ch)
                                Case Else
                                    Exit Do
                            End Select
                        Loop
                        Select Case ParsingState
                            Case Parsing_State.Parsing_selector
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_CSS_SELECTOR, sb.ToString, inValue, bCssParsing))

                            Case Parsing_State.Parsing_property_name
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_CSS_PROPERTY_NAME, sb.ToString, inValue, bCssParsing))

                            Case Parsing_State.Parsing_property_value
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_CSS_PROPERTY_VALUE, sb.ToString, inValue, bCssParsing))

                        End Select
                    ' The four punctuation branches each emit a one-character text token, read the
                    ' next character and move ParsingState: ":" to property value, "{" and ";" to
                    ' property name, and "}" back to selector. Traced on "p { color: red; }": "p"
                    ' is a selector, "color" a name and "red" a value, then ";" and "}" reset the
                    ' state for the next property or rule.
                    Case ":"

                        'might as well add a "punctuation" entry for us to deal with later during
                        '"continuization"
                        Dim sb As New StringBuilder()
                        sb.Append(ch)

                        inValue = False
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, sb.ToString, inValue, bCssParsing))

                        ch = GetNextChar(S)
                        ParsingState = Parsing_State.Parsing_property_value

                    Case "{"
                        'might as well add a "punctuation" entry for us to deal with later during
                        '"continuization"
                        Dim sb As New StringBuilder()
                        sb.Append(ch)

                        inValue = False
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, sb.ToString, inValue, bCssParsing))

                        ch = GetNextChar(S)
                        ParsingState = Parsing_State.Parsing_property_name

                    Case "}"
                        'might as well add a "punctuation" entry for us to deal with later during
                        '"continuization"
                        Dim sb As New StringBuilder()
                        sb.Append(ch)

                        inValue = False
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, sb.ToString, inValue, bCssParsing))

                        ch = GetNextChar(S)
                        ParsingState = Parsing_State.Parsing_selector

                    Case ";"
                        'might as well add a "punctuation" entry for us to deal with later during
                        '"continuization"
                        Dim sb As New StringBuilder()
                        sb.Append(ch)

                        inValue = False
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, sb.ToString, inValue, bCssParsing))

                        ch = GetNextChar(S)
                        ParsingState = Parsing_State.Parsing_property_name

                    ' A number is a digit followed by digits and dots, so "12.5px" gives "12.5"
                    ' and then "px" as a separate word, both classified by ParsingState; a leading
                    ' "-" is not part of it and arrives as its own text token through Case Else.
                    Case "0" To "9"
                        Dim sb As New StringBuilder()
                        sb.Append(ch)
                        Do
                            ch = GetNextChar(S)
                            Select Case ch
                                Case "0" To "9", "."
                                    sb.Append(ch)
                                Case Else
                                    Exit Do
                            End Select
                        Loop
                        Select Case ParsingState
                            Case Parsing_State.Parsing_selector
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_CSS_SELECTOR, sb.ToString, inValue, bCssParsing))

                            Case Parsing_State.Parsing_property_name
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_CSS_PROPERTY_NAME, sb.ToString, inValue, bCssParsing))

                            Case Parsing_State.Parsing_property_value
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_CSS_PROPERTY_VALUE, sb.ToString, inValue, bCssParsing))

                        End Select

                    Case "/"
                        Dim sb As New StringBuilder()

                        sb.Append(ch)

                        ' A "//" comment runs to the carriage return: the regex takes the first
                        ' "/" found in S through every character before the next CR, that text is
                        ' appended after the first slash, and Mid then drops that many characters
                        ' from the front of S before reading on.
                        If PeekNextChar(S) = "/" Then
                            Dim regSearch As MatchCollection = Regex.Matches(S, "/[^\r]*", RegexOptions.IgnoreCase)
                            Dim m As Match
                            If regSearch.Count >= 1 Then
                                m = regSearch(0)
                                sb.Append(m.Value)
                                TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, sb.ToString, inValue, bCssParsing))
                                S = Mid(S, m.Length + 1)
                                ch = GetNextChar(S)
                            End If
                        ElseIf PeekNextChar(S) = "*" Then
                            ch = GetNextChar(S)
                            sb.Append(ch)
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, sb.ToString, inValue, bCssParsing))
                            sb = New StringBuilder()
                            ch = GetNextChar(S)
                            inMultiLineComment = True

                            Do
                                Select Case ch
                                    Case vbCr, vbLf
                                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, sb.ToString, inValue, bCssParsing))

                                        Exit Do

                                    Case "*"
                                        sb.Append(ch)
                                        If PeekNextChar(S) = "/" Then
                                            ch = GetNextChar(S)
                                            sb.Append(ch)
                                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_COMMENT, sb.ToString, inValue, bCssParsing))
                                            inMultiLineComment = False
                                            ch = GetNextChar(S)
                                            Exit Do
                                        End If

                                    Case Else
                                        sb.Append(ch)
                                End Select
                                ch = GetNextChar(S)
                            Loop

                        Else
                            ' A lone slash, as in "font: 12px/1.5", becomes an operator token.
                            TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_OPERATOR, sb.ToString, inValue, bCssParsing))

                            ch = GetNextChar(S)

                        End If

                    ' Everything from the opening quote on is kept, including both quotes and any
                    ' backslashes, so 'it"s' comes out as one string token.
                    Case """", "'"

                        Dim sb As New StringBuilder()
                        Dim bEsc As Boolean = False

                        sb.Append(ch)
                        Do
                            'Get the next character
                            ch = GetNextChar(S)
                            Select Case ch
                                ' Only the quote character that opened the string ends it, unless a
                                ' backslash came right before it. The closing quote is kept in the
                                ' token and skipped past.
                                Case """", "'"
                                    sb.Append(ch)
                                    If bEsc Or ch <> sb.Chars(0) Then
                                        'last character was Escape, or this is the other quote, so we're still in the string
                                        bEsc = False
                                    Else
                                        'found the end
                                        ch = GetNextChar(S)
                                        Exit Do
                                    End If
                                Case "\"
                                    bEsc = True
                                    sb.Append(ch)
                                Case vbCr
                                    'nothing should cause us to get here unless our string has no ending.
                                    Exit Do
                                Case Else
                                    bEsc = False
                                    sb.Append(ch)
                            End Select
                        Loop

                        ' If a carriage return ended the string instead of a closing quote, ch
                        ' still holds that CR, so the outer loop emits the EOL token next.
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_STRING, sb.ToString, inValue, bCssParsing))

                    ' Any other character, such as "#", ">", ",", a tab or a leading hyphen,
                    ' becomes a one-character text token and leaves ParsingState unchanged, so
                    ' "#main" gives "#" and then "main" as a word.
                    Case Else    'default
                        Dim sb As New StringBuilder()
                        sb.Append(ch)
                        TokenArray.Add(New TokenEntry(TOKEN_KINDS.TOKEN_TEXT, sb.ToString, inValue, bCssParsing))

                        ch = GetNextChar(S)

                End Select

            Loop

            'to avoid wasted space at the end of tokenArray
            TokenArray.TrimToSize()

        Catch ex As Exception

            ' in_location is only set by the end-of-line branch, so failures elsewhere are
            ' reported with an empty location; tokens added before the exception stay in
            ' TokenArray.
            ShowError(ex, in_location)

        End Try
    End Sub

End Class
