' Renders one line of C# or J# source onto the VSPrinter page, as part of the partial
' clsCodeProcessor. Each line is tab-expanded first. Unless the call is a replay from the comment
' buffer, a comment-only line is queued in m_Comments, and the queue is flushed through
' FlushBufferedComments as soon as a non-comment line arrives. A code line then gets any pending
' divider and its line number. It is split into tokens by ParseSharpStatement, or replaced by the
' banner of a collapsed outline, and each token is drawn in the font for its kind. Along the way
' the offset of the first visible token is kept for connection drawing, identifiers are gathered
' into m_indexEntries, and markers in comments cause page breaks, column breaks or embedded
' bitmaps.
Option Compare Text

Imports System.IO
Imports System.Exception
Imports System.Security.Permissions
Imports EnvDTE
Imports VSLangProj
Imports AxVSPrinter7Lib
Imports VSNetcodePrint2003.Outlining
Imports VSNetcodePrint2003.SearchAndReplace

Partial Friend Class clsCodeProcessor
#Region "Constants &  variables"

#End Region

    ''' <summary>
    ''' Draws one source line at the printer's current position. inHeader is ByRef and is
    ''' overwritten from each token's flag, so the value left by the last token goes back to the
    ''' caller. SkipLineNumber suppresses the line-number output. CalledFromFlushComments marks a
    ''' replayed comment line, which bypasses the buffering step so that it is drawn instead of
    ''' being queued again.
    ''' </summary>
    Friend Function OutputSharpStatement(ByVal Language As enSupportedLanguages, _
                                    ByVal CurrentLineNumber As Integer, _
                                    ByVal Line As String, _
                                    ByVal MemberKind As vsCMElement, _
                                    ByVal statement As String, _
                                    ByRef inHeader As Boolean, _
                                    ByRef inAttribute As Boolean, _
                                    Optional ByVal SkipLineNumber As Boolean = False, _
                                    Optional ByVal CalledFromFlushComments As Boolean = False) As Integer

#Region "Local constants and variables"
        ' Offset from the left margin of the first visible token on the previously printed line.
        ' Being Static, it survives between calls, and 0 means no line has set it yet.
        Static m_PreviousCodeLineTokenX As Double
        Dim Action As String
        Dim LastTokenwasEOL As Boolean
        Dim ConnectionEnd As Boolean
        Dim ConnectionsAnalysed As Boolean
        Dim SharpText As String
        ' Offset of this line's first visible token from the left margin X1; it stays -1 until a
        ' token sets it.
        Dim TokenX As Double
        Dim CollapsedOutlineX As Double
        Dim index As Integer
        Dim LineToken As TokenEntry
        Dim LineWithTabsReplaced As String
        Dim ParsedItems As ArrayList
        Dim TrimmedLine As String
        Dim TrimmedLineNoAttributes As String
        Dim txt As String


#End Region
        ' Names the step in progress for ShowError; it stays empty until tokens are being fetched.
        Action = ""
        '*******************************************************************************
        '* 
        '* Expand tabs
        '* Parse a line of code
        '* Select next token
        '* 
        '*******************************************************************************
        Try
            '-------------------------------
            'initialize project information
            '-------------------------------
            g_objTrace.SetContext(COMPONENT_NAME, "OutputSharpStatement", "")


            '-------------------
            'prepare local vars
            '-------------------
            LineWithTabsReplaced = ""
            TrimmedLineNoAttributes = ""
            TrimmedLine = ""
            SharpText = ""
            ParsedItems = New ArrayList

            '--------------------------------
            'initialize static local variables
            '--------------------------------
            Static SkippedCommentLine As Boolean = False
            Static isInBlockComment As Boolean = False
            Static InLineComment As Boolean = False


            txt = ""
            ' Yields to the message loop so a cancel request can set g_fCancelPrinting before
            ' anything for this line is drawn.
            DoEvents() 'Let other things happen
            LastTokenwasEOL = False
            ConnectionEnd = False
            If g_fCancelPrinting Then Exit Function

            '*******************************************************************************
            'Replace tabs with spaces
            '*******************************************************************************
            Select Case Language
                ' Tabs are expanded with the tab size of the line's own language; for any other
                ' language TrimmedLine stays empty.
                Case enSupportedLanguages.CSHARP
                    TrimmedLine = ReplaceTabsWithSpaces(Line, g_objOptions.CSharpTabSize, enSupportedLanguages.NONE)

                Case enSupportedLanguages.JSHARP
                    TrimmedLine = ReplaceTabsWithSpaces(Line, g_objOptions.JSharpTabSize, enSupportedLanguages.NONE)

            End Select

            '*******************************************************************************
            'Set font to Text for use with white space
            '*******************************************************************************
            SetFonts(enFONTS.FONT_VISIBLE_WHITESPACE, inHeader, MemberKind)

            Select Case Language
                Case enSupportedLanguages.CSHARP
                    ' One indent level is measured as that many spaces in the whitespace font just
                    ' selected, so the connection drawer can turn indentation into printer units.
                    g_objDrawConnections.IndentSize = CInt(g_vsPrinter.get_TextWidth(Space(g_objOptions.CSharpIndentSize)))

                Case enSupportedLanguages.JSHARP
                    g_objDrawConnections.IndentSize = CInt(g_vsPrinter.get_TextWidth(Space(g_objOptions.JSharpIndentSize)))

            End Select

            '=============================================================
            'cache comment lines and exit
            '=============================================================
            If Not CalledFromFlushComments Then
                ' Detection uses the trimmed text, but the buffered entry keeps TrimmedLine with
                ' its leading spaces so indentation survives the replay.
                SharpText = TrimmedLine.Trim
                ' A blank line is buffered only while InLineComment shows that the previous line
                ' was buffered. Blank lines inside a comment block therefore stay with it, while a
                ' blank line after code falls through and prints normally.
                If SharpText.StartsWith("//") Or SharpText.StartsWith("/*") _
                 Or isInBlockComment Or (SharpText = "" And InLineComment) Then
                    ' Each entry packs the line number, member kind, language and text, separated
                    ' by vbCr, e.g. "12", kind, language, then "    // note".
                    m_Comments.Add(CStr(CurrentLineNumber) & vbCr & CStr(MemberKind) & vbCr & CStr(Language) & vbCr & TrimmedLine)

                    InLineComment = True
                    ' The tokens produced here are never drawn, because the function exits next.
                    ' The call is still made with isInBlockComment so that block-comment state can
                    ' follow the comment lines.
                    ParseSharpStatement(Language, TrimmedLine, ParsedItems, inHeader, inAttribute, isInBlockComment)
                    Exit Function
                End If
            End If
            InLineComment = False
            ' A code line ends the comment run, so the queued comments are printed first and
            ' appear above it. A replay call skips the flush so flushing does not re-enter itself.
            If Not CalledFromFlushComments Then FlushBufferedComments()
            m_CurrentIndentSpaces = 1

            ' m_CurrentIndentSpaces is a 1-based position and the loop stops on the first
            ' non-space. So "    int x;" gives 5, meaning four leading spaces, and an empty line
            ' leaves it at 1.
            Do While Mid(TrimmedLine, m_CurrentIndentSpaces, 1) = " " And TrimmedLine.Length > 0
                m_CurrentIndentSpaces += 1
            Loop


            ' Outlines are keyed by source line number. A line with no entry, or no outline table
            ' at all, clears m_CurrentOutline so an outline from an earlier line is not reused.
            If m_Outlines Is Nothing Then
                m_CurrentOutline = Nothing
            Else
                If m_Outlines.ContainsKey(CurrentLineNumber) Then
                    m_CurrentOutline = m_Outlines.Item(CurrentLineNumber)
                Else
                    m_CurrentOutline = Nothing
                End If
            End If

            If isLineOutputAsCollapsedOutline() Then
                CollapsedOutlineX = g_vsPrinter.CurrentX
            End If

            ' Under these two reset modes the printed number follows the source line number; other
            ' modes leave g_LineNumber untouched here.
            If g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER_START_OF_PROJECT_ITEM Or _
               g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER__NEVER Then
                g_LineNumber = CurrentLineNumber
            End If

            'output divider line(s) before the line number, so the code stays on the number's line
            If m_OutputDivider <> enDividers.MIN Then
                DrawDividerLine(m_OutputDivider, m_CurrentIndentSpaces)
                ' Resetting to MIN makes a requested divider a one-shot, drawn before this line
                ' only.
                m_OutputDivider = enDividers.MIN
            End If

            If Not SkipLineNumber Then OutputLineNumber()

            '*************************************
            'parse lines into an Arraylist of tokens
            '*************************************
            If isLineOutputAsCollapsedOutline() Then
                ' For a collapsed outline the banner stands in for the code. A plain "..." banner
                ' is appended to the real line, which is still tokenised. Any other banner becomes
                ' a single collapsible-text token indented by the line's leading spaces, e.g.
                ' indent position 5 puts four spaces before the banner.
                txt = m_CurrentOutline.BannerText

                If txt.Equals("...") Then
                    ' txt keeps " ..." so that the box drawn after the token loop is sized to the
                    ' appended text.
                    txt = " ..."
                    TrimmedLine = TrimmedLine & " ..."
                    ParseSharpStatement(Language, TrimmedLine, ParsedItems, inHeader, inAttribute, isInBlockComment)

                Else
                    If m_CurrentIndentSpaces > 1 Then
                        TrimmedLine = Space(m_CurrentIndentSpaces - 1) & txt
                    Else
                        TrimmedLine = txt
                    End If
                    LineToken.Value = TrimmedLine
                    LineToken.Kind = TOKEN_KINDS.TOKEN_COLLAPSIBLE_TEXT
                    LineToken.inHeader = False
                    LineToken.inAttribute = False
                    ParsedItems.Add(LineToken)
                    ParsedItems.TrimToSize()
                End If
            Else
                ParseSharpStatement(Language, TrimmedLine, ParsedItems, inHeader, inAttribute, isInBlockComment)
            End If

            ' With comments turned off, the first token that is not whitespace decides. A comment
            ' there drops the whole line, so only lines that begin with a comment are skipped, and
            ' trailing comments on code lines still print.
            If Not g_objOptions.General.PrintComments Then
                index = -1
                Do
                    LineToken = GetNextToken(ParsedItems, index)
                    If LineToken.Kind = TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE Then
                        Continue Do
                    End If
                    If LineToken.Kind = TOKEN_KINDS.TOKEN_COMMENT Then
                        SkippedCommentLine = True
                        Exit Function
                    End If
                    Exit Do
                Loop
            End If


            ConnectionsAnalysed = False

            Dim tokenIsColored As Boolean
            tokenIsColored = False


            m_LineNumberMargin = 0
            TokenX = -1
            If Len(TrimmedLine) = 0 Then
                TrimmedLine = vbCr
            End If

            ' Stays True while tokens are drawn and is cleared at the end-of-line token.
            m_PrintingCodeLine = True


            If Not LastTokenwasEOL Then
                index = -1
                ' Starting each line with a fresh previous token means the first word of a line is
                ' never taken as following . or !.
                m_PreviousToken = New TokenEntry

                Action = "Get next token"
                LineToken = GetNextToken(ParsedItems, index)

                ' If the line starts with whitespace, TokenX stays -1 here and is set later by the
                ' first visible token whose case checks for it.
                If LineToken.Kind <> TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE Then
                    g_vsPrinter.GetMargins()
                    TokenX = g_vsPrinter.CurrentX - g_vsPrinter.X1
                End If


                Do
                    SharpText = LineToken.Value

                    If LineToken.inAttribute Then inHeader = True
                    inHeader = LineToken.inHeader

                    Select Case LineToken.Kind
                        ' The end-of-line token stores the right edge in m_OutlinedLine.x2 for the
                        ' outline box and calls DrawPara once to finish the printed line.
                        Case TOKEN_KINDS.TOKEN_EOL
                            m_PrintingCodeLine = False
                            m_OutlinedLine.x2 = g_vsPrinter.CurrentX
                            DrawPara(" ")
                            Exit Do


                        Case TOKEN_KINDS.TOKEN_COLLAPSIBLE_TEXT
                            SetFonts(enFONTS.FONT_OUTLINES, inHeader, MemberKind)
                            DrawText(LineToken.Value)
                            m_OutlinedLine.x2 = g_vsPrinter.CurrentX

                        ' After a preprocessor keyword, the remainder up to the end-of-line token
                        ' is drawn in the plain text font, so names following the directive are
                        ' not coloured as code.
                        Case TOKEN_KINDS.TOKEN_PREPROCESSOR_KEYWORD
                            SetFonts(enFONTS.FONT_PREPROCESSOR_KEYWORD, inHeader, MemberKind)
                            DrawText(LineToken.Value)

                            'the rest of the line is not code
                            SetFonts(enFONTS.FONT_TEXT, inHeader, MemberKind)
                            Do
                                LineToken = GetNextToken(ParsedItems, index)
                                If LineToken.Kind = TOKEN_KINDS.TOKEN_EOL Then
                                    Exit Do
                                End If
                                DrawText(LineToken.Value)
                            Loop

                        Case TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE
                            DrawText(LineToken.Value)

                        Case TOKEN_KINDS.TOKEN_HTML_ATTRIBUTE_NAME
                            SetFonts(enFONTS.FONT_PREPROCESSOR_KEYWORD, True, MemberKind)
                            If TokenX = -1 Then
                                g_vsPrinter.GetMargins()
                                TokenX = g_vsPrinter.CurrentX - g_vsPrinter.X1
                                If m_PreviousCodeLineTokenX = 0 Then
                                    m_PreviousCodeLineTokenX = TokenX
                                End If
                            End If
                            DrawText(LineToken.Value)

                        Case TOKEN_KINDS.TOKEN_COMMENT
                            Dim tmp As String
                            tmp = ""

                            ' Each visible token kind uses the same lazy capture. The first of
                            ' them on a line sets TokenX, and on the first line seen, while
                            ' m_PreviousCodeLineTokenX is still 0, it seeds that value as well.
                            If TokenX = -1 Then
                                g_vsPrinter.GetMargins()
                                TokenX = g_vsPrinter.CurrentX - g_vsPrinter.X1
                                If m_PreviousCodeLineTokenX = 0 Then
                                    m_PreviousCodeLineTokenX = TokenX
                                End If
                            End If

                            ' Page markers are matched after spaces are removed, so "< Page Break
                            ' >" also splits the page. The line number is then printed again at
                            ' the top of the new page so the comment stays numbered.
                            tmp = LineToken.Value
                            tmp = Replace(tmp, " ", "")

                            If Includes(tmp, "<PageBreak>") Or _
                               Includes(tmp, "<NextPage>") Or _
                               Includes(tmp, "<NewPage>") Then
                                NewPage(False)
                                OutputLineNumber()
                                g_CurrentPageIsBlank = False
                            ElseIf ((Includes(LineToken.Value, "<ColumnBreak>") Or _
                                     Includes(LineToken.Value, "<NewColumn>") Or _
                                     Includes(LineToken.Value, "<NextColumn>")) And _
                                     g_objOptions.PageLayout.Columns > 1) Then
                                ' Column markers are matched on the unmodified text and act only
                                ' when the layout has more than one column. Either way the comment
                                ' text itself is still drawn below.
                                NewColumn()
                                OutputLineNumber()
                                g_CurrentPageIsBlank = False
                            End If


                            SetFonts(enFONTS.FONT_COMMENT, inHeader, MemberKind)
                            If LineToken.Value <> "" Then
                                Dim chars As Char() = LineToken.Value.ToCharArray()
                                Dim i As Integer
                                For i = 0 To chars.Length - 1
                                    DrawText(chars(i))
                                Next
                            End If

                            'need to search and get the <img tag and crete an outlined rectangular area instead of outputting text.
                            If Includes(LineToken.Value, "<Img") Then
                                Dim srcBmp As String = ""
                                Dim ImgText As String = ""
                                Dim ImgTextWhSp As String = ""
                                ImgTextWhSp = LineToken.Value
                                ImgTextWhSp = ImgTextWhSp.Replace(" ", "")
                                ' The file name is the text after "<Img " and "SRC=" up to ">",
                                ' with surrounding quotes stripped. It is then joined to the
                                ' bitmap directory with exactly one backslash: <Img SRC="a.bmp">
                                ' with directory Pics gives Pics\a.bmp.
                                srcBmp = Before(After(After(LineToken.Value, "<Img "), "SRC="), ">")
                                If StartsWith(srcBmp, """") Then
                                    srcBmp = After(srcBmp, """")
                                End If
                                If EndsWith(srcBmp, """") Then
                                    srcBmp = Before(srcBmp, """")
                                End If
                                If g_objOptions.Bitmaps.Directory.EndsWith("\") Then
                                    srcBmp = g_objOptions.Bitmaps.Directory & srcBmp
                                Else
                                    srcBmp = g_objOptions.Bitmaps.Directory & "\" & srcBmp
                                End If

                                ' If the file does not exist nothing more happens, and only the
                                ' comment text appears.
                                If IO.File.Exists(srcBmp) Then
                                    DrawPara("")
                                    With g_vsPrinter
                                        ' The picture sits on its own paragraph between the two
                                        ' DrawPara calls. When line numbers are printed, it starts
                                        ' right of the margin by the width of seven digits in the
                                        ' line-number font, which is selected before measuring.
                                        SetFonts(enFONTS.FONT_LINE_NUMBERS, False, EnvDTE.vsCMElement.vsCMElementFunction)
                                        Dim bmpX As Integer = CInt(.MarginLeft)
                                        If g_objOptions.LineNumbers.Print = True Then
                                            bmpX = .MarginLeft + getTextWidth("9999999")
                                        End If
                                        ExportPicture(bmpX, srcBmp, True)
                                        DrawPara("")
                                    End With
                                End If
                            End If

                        Case TOKEN_KINDS.TOKEN_STRING
                            If TokenX = -1 Then
                                g_vsPrinter.GetMargins()
                                TokenX = g_vsPrinter.CurrentX - g_vsPrinter.X1
                                If m_PreviousCodeLineTokenX = 0 Then
                                    m_PreviousCodeLineTokenX = TokenX
                                End If
                            End If

                            SetFonts(enFONTS.FONT_STRING, inHeader, MemberKind)
                            Dim chars As Char() = LineToken.Value.ToCharArray()
                            Dim i As Integer
                            For i = 0 To chars.Length - 1
                                DrawText(chars(i))
                            Next

                        Case TOKEN_KINDS.TOKEN_NUMBER
                            If TokenX = -1 Then
                                g_vsPrinter.GetMargins()
                                TokenX = g_vsPrinter.CurrentX - g_vsPrinter.X1
                                If m_PreviousCodeLineTokenX = 0 Then
                                    m_PreviousCodeLineTokenX = TokenX
                                End If
                            End If

                            SetFonts(enFONTS.FONT_NUMBER, inHeader, MemberKind)
                            DrawText(LineToken.Value)

                        Case TOKEN_KINDS.TOKEN_KEYWORD
                            If TokenX = -1 Then
                                g_vsPrinter.GetMargins()
                                TokenX = g_vsPrinter.CurrentX - g_vsPrinter.X1
                                If m_PreviousCodeLineTokenX = 0 Then
                                    m_PreviousCodeLineTokenX = TokenX
                                End If
                            End If
                            Dim OutputQuestionMark As Boolean
                            OutputQuestionMark = False

                            ' A word is coloured as a keyword only if it is not reached through .
                            ' or !, so in obj.string the member is printed and indexed as an
                            ' identifier.
                            If g_objKeywords.isKeyword(LineToken.Value, Language) _
                                  And m_PreviousToken.Value <> "." _
                                  And m_PreviousToken.Value <> "!" Then

                                SetFonts(enFONTS.FONT_KEYWORD, inHeader, MemberKind)
                                ' ConnectionEnd is read right after the isKeyword check. Once the
                                ' word has been drawn, it causes the closed connections to be
                                ' drawn.
                                ConnectionEnd = g_objKeywords.ConnectionEnd

                            Else
                                SetFonts(enFONTS.FONT_IDENTIFIER, inHeader, MemberKind)
                                ' Index entries are keyed by their text, so each name is added
                                ' only once. Names whose first character is not a letter, such as
                                ' _count, are left out.
                                If Not m_indexEntries.ContainsKey(LineToken.Value) Then
                                    Dim firstChar As Char = LineToken.Value(0)
                                    If Char.IsLetter(firstChar) Then
                                        m_indexEntries.Add(LineToken.Value, LineToken.Value)
                                    End If
                                End If

                            End If

                            If g_objOptions.General.PrintConnections Then
                                If Not g_objDrawConnections Is Nothing Then

                                    ' Connection analysis runs at most once per line, at its first
                                    ' keyword-kind token, and is handed the token list and current
                                    ' index.
                                    If ConnectionsAnalysed = False Then
                                        ConnectionsAnalysed = True
                                        ' On a header line indented deeper than the previous line,
                                        ' the stored offset moves to this line. It does not move
                                        ' if the line ends here or the next token starts with [.
                                        If inHeader Then
                                            If TokenX > m_PreviousCodeLineTokenX Then
                                                Dim LT As TokenEntry
                                                LT = PeekNextToken(ParsedItems, index)
                                                If LT.Kind <> TOKEN_KINDS.TOKEN_EOL And Not LT.Value.StartsWith("[") Then
                                                    m_PreviousCodeLineTokenX = TokenX
                                                End If
                                            End If
                                        End If
                                        If Not isLineOutputAsCollapsedOutline() Then
                                            g_objDrawConnections.AnalyseSharpStatementForConnections(Language, ParsedItems, index, LineToken, TokenX, inHeader)
                                        End If
                                    End If
                                End If
                            End If

                            DrawText(LineToken.Value)
                            If ConnectionEnd Then
                                g_objDrawConnections.DrawConnections(clsDrawConnections.ConnectionReasons.CLOSED_CONNECTIONS)
                            End If

                        ' Identifiers are added to the index by the same first-letter rule used
                        ' for non-keywords above.
                        Case TOKEN_KINDS.TOKEN_IDENTIFIER
                            'Figure out what color to draw this token identifier in
                            SetFonts(enFONTS.FONT_IDENTIFIER, inHeader, MemberKind)

                            DrawText(LineToken.Value)

                            If Not m_indexEntries.ContainsKey(LineToken.Value) Then
                                Dim firstChar As Char = LineToken.Value(0)
                                If Char.IsLetter(firstChar) Then
                                    m_indexEntries.Add(LineToken.Value, LineToken.Value)
                                End If
                            End If

                        Case TOKEN_KINDS.TOKEN_OPERATOR
                            SetFonts(enFONTS.FONT_OPERATOR, inHeader, MemberKind)
                            DrawText(LineToken.Value)

                        Case TOKEN_KINDS.TOKEN_TEXT
                            SetFonts(enFONTS.FONT_TEXT, inHeader, MemberKind)
                            DrawText(LineToken.Value)

                        ' Unknown kinds with empty text draw nothing and leave TokenX unset.
                        Case Else
                            SetFonts(enFONTS.FONT_IDENTIFIER, inHeader, MemberKind)

                            If LineToken.Value <> "" Then
                                If TokenX = -1 Then
                                    g_vsPrinter.GetMargins()
                                    TokenX = g_vsPrinter.CurrentX - g_vsPrinter.X1
                                    If m_PreviousCodeLineTokenX = 0 Then
                                        m_PreviousCodeLineTokenX = TokenX
                                    End If
                                End If
                                DrawText(LineToken.Value)
                            End If

                    End Select


                    Action = "Get next token"
                    LineToken = GetNextToken(ParsedItems, index)
                Loop

            End If
            ' Saved for the next call; a line whose tokens never set TokenX passes on -1.
            m_PreviousCodeLineTokenX = TokenX

            ' For a collapsed outline, a dim grey box with transparent fill is drawn around the
            ' banner. It runs from the stored right edge minus the width of txt to 30 units past
            ' that edge, and from one text height above the current Y to 20 units below it. Pen
            ' colour, brush colour and pen style are restored afterwards.
            If isLineOutputAsCollapsedOutline() Then
                Dim objGraph As AxVSPrinter
                Dim Y1 As Double
                Dim oldBrushColor As System.Drawing.Color
                Dim oldPenColor As System.Drawing.Color
                Dim oldPenStyle As Double
                Dim lPage As Long

                objGraph = g_vsPrinter
                Y1 = objGraph.CurrentY
                oldBrushColor = objGraph.BrushColor
                oldPenColor = objGraph.PenColor
                oldPenStyle = objGraph.PenStyle
                objGraph.PenWidth = 0
                objGraph.PenColor = Drawing.Color.DimGray
                objGraph.PenStyle = VSPrinter7Lib.PenStyleSettings.psSolid
                objGraph.BrushStyle = VSPrinter7Lib.BrushStyleSettings.bsTransparent
                lPage = objGraph.CurrentPage
                lPage = objGraph.get_FindText("...", False, lPage, lPage, m_OutlinedLine.y1)
                objGraph.DrawRectangle(m_OutlinedLine.x2 - objGraph.get_TextWidth(txt), _
                                       objGraph.CurrentY - objGraph.get_TextHeight("X"), _
                                       m_OutlinedLine.x2 + 30.0, _
                                       objGraph.CurrentY + 20)
                objGraph.PenColor = oldPenColor
                objGraph.BrushColor = oldBrushColor
                objGraph.PenStyle = oldPenStyle
                objGraph = Nothing
            End If

        Catch ex As Exception
            ' Errors are reported with the step recorded in Action, not rethrown.
            ShowError(ex, Action)
        End Try

    End Function
End Class
