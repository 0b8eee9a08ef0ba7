Option Compare Text
Option Explicit On
Imports System.IO
Imports EnvDTE
Imports AxVSPrinter7Lib
Imports System.Text.RegularExpressions
Imports System.Web.HttpUtility
Imports System.Text.RegularExpressions.RegexOptions
Imports Microsoft.VisualBasic.ControlChars

Partial Friend Class clsCodeProcessor
    Implements IDisposable

#Region " Code Processor"

#Region " Declares "

    Private m_CurrentOutline As VSNetcodePrint2003.Outlining.Outline
    Private m_CurrentIndentSpaces As Integer
    Private m_fPreview As frmPreview  'Preview form

    Private m_indexEntries As SortedList
    Private m_LineNumberMargin As Integer

    Private m_PreviousToken As TokenEntry
    Private m_PrintingCodeLine As Boolean

    Private m_Comments As ArrayList
    Private m_Outlines As SortedList

    Private m_OutlinedLine As OutlinedLine
    Private m_OutputDivider As enDividers


#End Region


    ''' <summary>
    ''' Draws the line-number column for the current line when line numbers are enabled. It always
    ''' advances g_LineNumber, the project-item count and the member count, and reports progress
    ''' even when no number is printed.
    ''' </summary>
    Private Sub OutputLineNumber()
        Dim CodeLine As String = ""
        ' Persists between calls, so the line after a collapsed-outline marker is shifted down to
        ' line up with the marker bitmap.
        Static CollapsibleLineWasOutput As Boolean = False ' Boolean indicating whether the previous line was output as collapsed outline
        With g_objTrace
            Try
                .SetContext(COMPONENT_NAME, "OutputLineNumber", "")
                Dim szTemp As String = ""
                Dim szfilename As String = ""
                Dim outlineSymbol As String = ""
                m_LineNumberMargin = 0
                If (g_objOptions.LineNumbers.Print) Then
                    With g_vsPrinter
                        'Get the margin for line numbers
                        g_objTrace.LogTrace("Setfonts")
                        SetFonts(enFONTS.FONT_LINE_NUMBERS, False, EnvDTE.vsCMElement.vsCMElementFunction)
                        ' "Tg" has both an ascender and a descender, so TextHei gives the full
                        ' line height used in the page-fit check below.
                        .CalcText = "Tg" 'Add line down space
                        'Add a bm/clr check for the current printing format.
                        If (.CurrentY + .TextHei > .PageHeight - .MarginBottom) Then
                            If .Columns > 1 Then
                                .NewColumn()
                            Else
                                .NewPage()
                            End If
                            ' Reloads X1/X2/Y1/Y2 for the new page or column, so CurrentX starts
                            ' at the left edge.
                            .GetMargins()
                            .CurrentX = .X1
                        End If

                        'Force the margin for line numbers to be wide enough for any line number
                        m_LineNumberMargin = g_vsPrinter.get_TextWidth("999999999")

                        'Make sure the line number step is valid
                        If (g_objOptions.LineNumbers.LineStep = 0) Then
                            ' Prevents Mod by zero below. The value is written back into the
                            ' options, so later calls see a step of 1.
                            g_objOptions.LineNumbers.LineStep = 1
                        End If

                        'Add a bitmap for the collapsed/expanded symbol into the line number

                        Dim blnIsCachedGraphics As Boolean = False
                        ' The bitmap marker is used when printing and for PDF export. Other export
                        ' formats get the text "[+]" instead.
                        If g_CurrentOperation = enOperations.EXPORT_OPERATION Then
                            If g_objOptions.Export.Format = VSPrinter7Lib.ExportFormatSettings.vpxPDF Then
                                blnIsCachedGraphics = True
                            End If
                        Else
                            blnIsCachedGraphics = True
                        End If
                        g_objTrace.LogTrace("szTemp=" & szTemp)
                        If (g_LineNumber Mod g_objOptions.LineNumbers.LineStep = 0) Then
                            szTemp = g_LineNumber.ToString("00000")
                        Else
                            'Basically we want to show every "nth" linenumber
                            szTemp = "     "
                        End If
                        'Add this delta so that the bitmap for collapsed/expanded output is aligned with the line number
                        If CollapsibleLineWasOutput Then
                            ' A 50-twip nudge applied only on the line after a collapsed marker
                            ' was drawn.
                            .CurrentY = .CurrentY + 50
                        End If
                        .CtlText = szTemp
                        If (IsLineOutputAsCollapsedOutline()) Then
                            ' The marker's start position is kept for locating the collapsed text
                            ' when its frame is drawn.
                            m_OutlinedLine.x1 = CType(g_vsPrinter.CurrentX, Double)
                            m_OutlinedLine.y1 = CType(g_vsPrinter.CurrentY, Double)
                            If (blnIsCachedGraphics) Then
                                g_objTrace.LogTrace("Get bitmap 0")
                                'Deliberately get bitmap at 0 index. At 0th index, we have the bitmap for the collapsed outline.
                                Dim bmp As Bitmap = CType(g_imgOutlines.Images(0), Bitmap)
                                Dim t As Double = CType(g_vsPrinter.CurrentY, Double)
                                Dim l As Double = CType(g_vsPrinter.CurrentX, Double)
                                Dim y2 As Double = CType(g_vsPrinter.CurrentY, Double)
                                With g_vsPrinter
                                    ' GetMargins is called first, then X1..Y2 are overwritten to
                                    ' form the picture rectangle.
                                    .GetMargins()
                                    .X1 = l
                                    .X2 = .X1 + PixelsToTwips(bmp.Width, enDirections.DIRECTION_X)
                                    ' Centres the bitmap vertically on the text. With a text
                                    ' height of 240 twips and a bitmap of 150 twips, Y1 = CurrentY
                                    ' + 45.
                                    .Y1 = y2 + (g_vsPrinter.get_TextHeight("W") - PixelsToTwips(bmp.Height, enDirections.DIRECTION_Y)) / 2
                                    .Y2 = .Y1 + PixelsToTwips(bmp.Height, enDirections.DIRECTION_Y)

                                    .Picture = bmp
                                    g_objTrace.LogTrace("Dispose bmp")
                                    bmp.Dispose()
                                    'BugID: 942671
                                    'Remember that the current line has a collapsible outline
                                    CollapsibleLineWasOutput = True
                                End With
                            Else
                                .CtlText = "[+]"
                            End If
                        Else
                            'Show that we no longer have a collapsible line
                            CollapsibleLineWasOutput = False
                        End If
                        If g_objOptions.General.PrintConnections Then
                            ' The three extra spaces leave room for connection lines between the
                            ' number and the code.
                            szTemp = "  " & "   "
                        Else
                            szTemp = "  "
                        End If

                        .CtlText = szTemp
                    End With
                End If
                ' These counters advance even when line numbers are not printed.
                g_LineNumber = g_LineNumber + 1
                g_ProjectItemLineCount = g_ProjectItemLineCount + 1
                g_MemberLineCount = g_MemberLineCount + 1
                If (Not (m_fPreview Is Nothing)) Then
                    m_fPreview.ShowProgress(enProgressMeter.pmPROJECT_ITEM, g_ProjectItemLineCount, "")
                    m_fPreview.ShowProgress(enProgressMeter.pmMEMBER, g_MemberLineCount, "")
                End If
            Catch ex As Exception
                ShowError(ex, CodeLine)
            End Try
        End With
    End Sub


    ''' <summary>
    ''' Renders one Basic source line token by token. Comment lines, and blank lines that follow
    ''' them, are buffered in m_Comments instead of printed. They are flushed before the next code
    ''' line. Errors are reported through ShowError and not rethrown.
    ''' </summary>
    Friend Function OutputBasicStatement(ByVal CurrentLineNumber As Integer, ByVal Line As String, ByVal MemberKind As EnvDTE.vsCMElement, ByVal statement As String, ByRef inHeader As Boolean, Optional ByVal SkipLineNumber As Boolean = False, Optional ByVal CalledFromFlushComments As Boolean = False) As Integer
        Dim CodeLine As String = ""
        With g_objTrace
            Try
                .SetContext(COMPONENT_NAME, "OutputBasicStatement", "")
                DoEvents()
                Dim szTemp As String = ""
                Dim szLineNumber As String = ""
                Dim szComment As String = ""

                Dim tokens As New ArrayList  'List of tokens being printed
                Dim td As TokenEntry
                Dim collapsibleText As String = ""
                Dim i As Integer
                Dim x As Integer
                Dim x1 As Double
                Static bCommentLine As Boolean = False
                ' Persists between calls. Once a comment line has been buffered, following blank
                ' lines are buffered too, so a comment block stays together until a code line
                ' arrives.
                Static bHeader As Boolean = False
                Dim fCommentedOutLine As Boolean = False

                If g_fCancelPrinting Then Exit Function
                ' Tabs are expanded first so the indent count below is measured in spaces.
                Line = ReplaceTabsWithSpaces(Line, g_objOptions.BasicTabSize, enSupportedLanguages.NONE)
                If Not CalledFromFlushComments Then
                    Dim trimmedLine As String = Line.Trim()
                    If trimmedLine.StartsWith("'") Or (bHeader And trimmedLine = "") Then
                        ' Buffered record: line number, member kind as an integer, the language, then
                        ' the raw line, separated by vbCr.
                        m_Comments.Add(CurrentLineNumber & vbCr & CInt(MemberKind) & vbCr & CInt(enSupportedLanguages.BASIC) & vbCr & Line)
                        bHeader = True
                        Return Nothing
                    End If
                End If
                ' Any line that reaches this point ends a buffering run.
                bHeader = False

                ' With CalledFromFlushComments True, the line is neither buffered nor triggers a
                ' flush.
                If Not CalledFromFlushComments Then
                    'Output any buffered comments before we output anything else
                    FlushBufferedComments()
                End If

                'Get current line indent
                m_CurrentIndentSpaces = 1
                ' The indent is 1-based: the count of leading spaces plus one. For example, "
                ' x" gives 5 and an empty line gives 1.
                While (Mid$(Line, m_CurrentIndentSpaces, 1) = " ") And Line.Length > 0
                    m_CurrentIndentSpaces = m_CurrentIndentSpaces + 1
                End While
                'Draw the divider for the output divider to be drawn at the 
                'divider enDividers.PROCEDURE_START must be drawn before we output the first
                'line of code for the member starting on the page
                'Page crossing will be taken care of since DrawDivider will
                'force a new page if the divider cannot be drawn on the page
                If m_OutputDivider <> enDividers.MIN Then
                    ' The pending divider is drawn once, before the first code line, and then
                    ' cleared so it is not repeated.
                    DrawDividerLine(m_OutputDivider, m_CurrentIndentSpaces)
                    m_OutputDivider = enDividers.MIN
                End If
                m_PrintingCodeLine = True
                ' See if this line has a connection equivalent (page end/start)
                Dim fAnalysedConnections As Boolean = False
                Dim fABranch As Boolean = False

                'Zero out any margins for printing line numbers
                m_LineNumberMargin = 0

                'Process all code for the line
                If (Len(Line) = 0) Then
                    ' An empty line is given a vbCr so the parser still has something to tokenize.
                    Line = vbCr
                End If

                'Check to see if this member has an outline starting on this line
                'and if we should collapse it immediately
                If (m_Outlines Is Nothing) Then
                    m_CurrentOutline = Nothing
                Else
                    ' Outlines are keyed by the source line number on which they start.
                    If m_Outlines.ContainsKey(CurrentLineNumber) Then
                        m_CurrentOutline = DirectCast(m_Outlines(CurrentLineNumber), VSNetcodePrint2003.Outlining.Outline)
                    Else
                        m_CurrentOutline = Nothing
                    End If
                End If
                'Print any outlines at the beginning of the line
                'If the current line has an outline, then ONLY output the collapsible text
                'trim ‘...’ is added only when the amount of text following the terminating ‘;’ on the starting 
                'line of the collapsed “region” won’t fit on the page.
                If IsLineOutputAsCollapsedOutline() Then
                    'code comment -- BugId 1251403
                    'collapsible text includes the ... at the end if it in the same line as the collapsed text, hence
                    'the trimmed text should not concatenate it over again.
                    'Moreover, the BannerText for the new outlining type, i.e., break when line grows longer than, is
                    'sometimes set to a "...". So, Removing terminating ... in that special case.
                    collapsibleText = m_CurrentOutline.BannerText()
                    ' A "..." banner is appended to the real line, which is then parsed normally.
                    ' Any other banner replaces the whole line with a single collapsible-text
                    ' token.
                    If (collapsibleText.Equals("...")) Then
                        collapsibleText = " ..."
                        Line = Line + " ..."
                        ParseBasicStatement(Line, tokens, inHeader)
                    Else
                        Line = collapsibleText
                        td.Value = Line
                        td.Kind = TOKEN_KINDS.TOKEN_COLLAPSIBLE_TEXT
                        td.inHeader = False
                        td.inAttribute = False
                        tokens.Add(td)
                        tokens.TrimToSize()
                    End If
                Else
                    'Split the line up into token values
                    ParseBasicStatement(Line, tokens, inHeader)
                End If
                ' When comments are not printed, a line whose first non-whitespace token is a
                ' comment is dropped here. This happens before OutputLineNumber, so no number is
                ' printed and no counter advances.
                If (Not (g_objOptions.General.PrintComments)) Then
                    'Set up the loop start such that it
                    'is easy to decrement (-1)
                    i = -1
                    Do
                        td = GetNextToken(tokens, i)
                        Select Case td.Kind
                            'First non-blank token was a comment
                            Case TOKEN_KINDS.TOKEN_COMMENT
                                bCommentLine = True
                                Exit Function
                            Case TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE
                                Continue Do
                            Case Else
                                'Non-white space token
                                Exit Do
                        End Select
                    Loop
                End If
                'Get current X position
                If IsLineOutputAsCollapsedOutline() Then
                    x1 = CType(g_vsPrinter.CurrentX, Double)
                End If
                ' For these reset modes the printed number follows the source line number.
                ' Otherwise g_LineNumber keeps its own running count.
                If (g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER_START_OF_PROJECT_ITEM) Or _
                    (g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER__NEVER) Then
                    g_LineNumber = CurrentLineNumber
                End If
                ' Skipping this call also leaves the line and progress counters unchanged.
                If Not SkipLineNumber Then
                    OutputLineNumber()
                End If
                'Set up the loop start such that it
                'is easy to decrement (-1)
                i = -1
                ' Cleared for each line so the "." and "!" checks below start from an empty token.
                m_PreviousToken = New TokenEntry
                CodeLine = "Get next token"
                td = GetNextToken(tokens, i) 'Get first token
                '-----------------------------------------
                'Loop thru all tokens in the statement
                '-----------------------------------------
                While True
                    'Get the keyword value
                    Dim keyword As String = td.Value
                    ' inHeader is ByRef and sticky: once any token sets it, it stays True for the
                    ' rest of the line and is returned that way.
                    If (td.inAttribute = True) Then
                        inHeader = True
                    End If
                    If td.inHeader = True Then
                        inHeader = True
                    End If
                    ' A token beginning with "REM " is drawn as comment text, and the line ends
                    ' there. Any tokens after it are not drawn.
                    If StartsWith(LTrim(UCase(keyword)), "REM ") Then
                        SetFonts(enFONTS.FONT_COMMENT, inHeader, MemberKind)
                        Dim textchars() As Char = td.Value.ToCharArray
                        For x = 0 To textchars.Length - 1
                            DrawText(CStr(textchars(x)))
                        Next x
                        DrawPara("")
                        Exit While
                    End If
                    Select Case td.Kind
                        '----------------------------------------
                        'The era of collapsible VB code is here
                        '----------------------------------------
                        Case TOKEN_KINDS.TOKEN_EOL
                            'No EOL token to set up via SetFonts
                            m_PrintingCodeLine = False
                            ' The right end of the drawn text is recorded for the
                            ' collapsed-outline frame.
                            m_OutlinedLine.x2 = g_vsPrinter.CurrentX
                            DrawPara("")
                            Exit While
                        Case TOKEN_KINDS.TOKEN_COLLAPSIBLE_TEXT
                            SetFonts(enFONTS.FONT_OUTLINES, inHeader, MemberKind)
                            DrawText(td.Value)
                            m_OutlinedLine.x2 = g_vsPrinter.CurrentX
                        Case TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE
                            'No SetFonts
                            'TOKEN_VISIBLE_WHITESPACE used to improve format capture
                            DrawText(td.Value)
                        Case TOKEN_KINDS.TOKEN_HTML_TAG_DELIMITER_START, _
                             TOKEN_KINDS.TOKEN_HTML_TAG_DELIMITER_END
                            ' Connection analysis runs at most once per line, on the first
                            ' qualifying token, and never for a collapsed line.
                            If (g_objOptions.General.PrintConnections) Then
                                If Not (g_objDrawConnections Is Nothing) Then
                                    If Not fAnalysedConnections Then
                                        If Not IsLineOutputAsCollapsedOutline() Then
                                            fAnalysedConnections = True
                                            g_objDrawConnections.AnalyseVBStatementForConnections(statement, tokens, inHeader)
                                        End If
                                    End If
                                End If
                            End If
                            SetFonts(enFONTS.FONT_TEXT, inHeader, MemberKind)
                            DrawText(td.Value)
                        Case TOKEN_KINDS.TOKEN_COMMENT
                            szComment = ""
                            szComment = td.Value
                            ' Spaces are removed so "<Page Break>" matches "<PageBreak>". The
                            ' column-break tests below use td.Value unchanged.
                            szComment = Replace(szComment, " ", "")
                            If Includes(szComment, "<PageBreak>") _
                              Or Includes(szComment, "<NextPage>") _
                              Or Includes(szComment, "<NewPage>") Then
                                ' The break is taken before the comment text is drawn, so the
                                ' comment appears at the top of the new page after a fresh line
                                ' number.
                                NewPage(False)
                                Call OutputLineNumber()
                                g_CurrentPageIsBlank = False
                            ElseIf (Includes(td.Value, "<ColumnBreak>") _
                              Or Includes(td.Value, "<NewColumn>") _
                              Or Includes(td.Value, "<NextColumn>")) _
                              And g_objOptions.PageLayout.Columns > 1 Then
                                NewColumn()
                                Call OutputLineNumber()
                                g_CurrentPageIsBlank = False
                            End If
                            SetFonts(enFONTS.FONT_COMMENT, inHeader, MemberKind)
                            If td.Value <> "" Then
                                Dim textchars() As Char = td.Value.ToCharArray
                                For x = 0 To textchars.Length - 1
                                    DrawText(CStr(textchars(x)))
                                Next x
                            End If
                            '============================================================================
                            'Bug ID: 1099508
                            '============================================================================
                            If Includes(td.Value, "<Img") Then
                                Dim img As String = ""
                                Dim srctag As String = ""
                                Dim szOutStr As String = ""
                                szOutStr = td.Value
                                szOutStr = szOutStr.Replace(" ", "")
                                ' Takes the text after "<Img ", then after "SRC=", up to ">". For
                                ' example, <Img SRC="logo.bmp"> yields logo.bmp once the quotes
                                ' are stripped. The result is then resolved against the bitmaps
                                ' directory.
                                img = Before(After(After(td.Value, "<Img "), "SRC="), ">")

                                If StartsWith(img, """") Then
                                    img = After(img, """")
                                End If
                                If EndsWith(img, """") Then
                                    img = Before(img, """")
                                End If
                                If g_objOptions.Bitmaps.Directory.EndsWith("\") Then
                                    img = g_objOptions.Bitmaps.Directory & img
                                Else
                                    img = g_objOptions.Bitmaps.Directory & "\" & img
                                End If
                                ' If the image file does not exist, the tag is skipped without any
                                ' message.
                                If File.Exists(img) Then
                                    DrawPara("")
                                    With g_vsPrinter
                                        SetFonts(enFONTS.FONT_LINE_NUMBERS, False, EnvDTE.vsCMElement.vsCMElementFunction)
                                        ' Starts the picture after the line-number column when
                                        ' numbers are printed, so it lines up with the code.
                                        Dim bmpX As Integer = CType(.MarginLeft, Integer)
                                        If g_objOptions.LineNumbers.Print = True Then
                                            bmpX = CType(.MarginLeft + getTextWidth("9999999"), Integer)
                                        End If
                                        ExportPicture(bmpX, img, True)
                                        DrawPara("")
                                    End With
                                End If
                            End If
                            '============================================================================
                        Case TOKEN_KINDS.TOKEN_STRING
                            SetFonts(enFONTS.FONT_STRING, inHeader, MemberKind)
                            Dim textchars() As Char = td.Value.ToCharArray
                            For x = 0 To textchars.Length - 1
                                DrawText(CStr(textchars(x)))
                            Next x
                        Case TOKEN_KINDS.TOKEN_NUMBER
                            SetFonts(enFONTS.FONT_NUMBER, inHeader, MemberKind)
                            DrawText(td.Value)
                        Case TOKEN_KINDS.TOKEN_KEYWORD
                            Dim bPrintEndConnection As Boolean = False
                            ' A keyword directly after "." or "!" is drawn as an identifier and
                            ' added to the index.
                            If (g_objKeywords.isKeyword(td.Value, enSupportedLanguages.BASIC)) And Not m_PreviousToken.Value = "." And Not m_PreviousToken.Value = "!" Then
                                SetFonts(enFONTS.FONT_KEYWORD, inHeader, MemberKind)
                                If g_objOptions.General.PrintConnections Then
                                    'Save the opening connection flag
                                    bPrintEndConnection = (g_objKeywords.ConnectionStart Or _
                                               g_objKeywords.ConnectionMiddle Or _
                                               g_objKeywords.ConnectionEnd)
                                End If
                            Else
                                'Keywords are closely related to indentifiers in some ways
                                ' ... for our purposes we treat keywords as identifiers
                                SetFonts(enFONTS.FONT_IDENTIFIER, inHeader, MemberKind)
                                ' Only tokens starting with a letter are indexed. The first
                                ' occurrence becomes both key and value, and later duplicates are
                                ' skipped.
                                If Not (m_indexEntries.ContainsKey(td.Value)) Then
                                    Dim chr As Char = td.Value.Chars(0)
                                    If Char.IsLetter(chr) Then
                                        m_indexEntries.Add(td.Value, td.Value)
                                    End If
                                End If
                            End If
                            ' Read before AnalyseVBStatementForConnections runs, from the same
                            ' keyword state as bPrintEndConnection.
                            Dim bPrintAConnection As Boolean = g_objKeywords.ConnectionEnd
                            If (g_objOptions.General.PrintConnections) Then
                                If Not (g_objDrawConnections Is Nothing) Then
                                    If Not fAnalysedConnections Then
                                        If Not IsLineOutputAsCollapsedOutline() Then
                                            fAnalysedConnections = True
                                            g_objDrawConnections.AnalyseVBStatementForConnections(statement, tokens, inHeader)
                                        End If
                                    End If
                                End If
                            End If
                            DrawText(td.Value)
                            ' Closed connections are drawn after the keyword text. This needs a
                            ' connection-flagged keyword with ConnectionEnd set.
                            If bPrintEndConnection = True And bPrintAConnection = True Then
                                g_objDrawConnections.DrawConnections(clsDrawConnections.ConnectionReasons.CLOSED_CONNECTIONS)
                            End If
                        Case TOKEN_KINDS.TOKEN_IDENTIFIER
                            SetFonts(enFONTS.FONT_IDENTIFIER, inHeader, MemberKind)
                            DrawText(td.Value)
                            'Add this keyword to the index list
                            SetFonts(enFONTS.FONT_IDENTIFIER, inHeader, MemberKind)
                            If Not (m_indexEntries.ContainsKey(td.Value)) Then
                                Dim chr As Char = td.Value.Chars(0)
                                If Char.IsLetter(chr) Then
                                    m_indexEntries.Add(td.Value, td.Value)
                                End If
                            End If
                        Case TOKEN_KINDS.TOKEN_OPERATOR
                            SetFonts(enFONTS.FONT_TEXT, inHeader, MemberKind)
                            DrawText(td.Value)
                        Case TOKEN_KINDS.TOKEN_TEXT
                            SetFonts(enFONTS.FONT_TEXT, inHeader, MemberKind)
                            DrawText(td.Value)
                        Case Else
                            ' Most of these cases should never occur
                            ' in Basic parsing.  However, if they do
                            ' we don't want to just skip them *!*
                            SetFonts(enFONTS.FONT_IDENTIFIER, inHeader, MemberKind)
                            ' Empty token values are not drawn.
                            If td.Value <> "" Then
                                DrawText(td.Value)
                            End If
                    End Select
                    'Okay, we can set up a do-while loop
                    'to enumerate all the tokens from the list
                    CodeLine = "Get next token"
                    td = GetNextToken(tokens, i) 'Get next token
                End While
                'Draw a frame around the collapsed outline text
                If IsLineOutputAsCollapsedOutline() Then
                    With g_vsPrinter
                        ' DrawPara has already moved CurrentY past the line, so subtracting one
                        ' text height puts the top of the frame on the line just drawn. The left
                        ' edge is x2 minus the banner width, and the frame extends 30 twips right
                        ' and 20 twips down.
                        Dim dblCurrentY As Double = CType(.CurrentY, Double)
                        Dim oldBrushColor As Color = .BrushColor
                        Dim oldPenColor As Color = .PenColor
                        Dim oldPenStyle As Double = .PenStyle
                        ' Pen settings are saved and restored so later text and lines are drawn
                        ' with the previous pen.
                        .PenWidth = 0
                        .PenColor = Color.Gray
                        .PenStyle = VSPrinter7Lib.PenStyleSettings.psSolid
                        .BrushStyle = VSPrinter7Lib.BrushStyleSettings.bsTransparent
                        Dim pageNumber As Long = .CurrentPage
                        pageNumber = .get_FindText(collapsibleText, False, pageNumber, pageNumber, m_OutlinedLine.y1)
                        .DrawRectangle(m_OutlinedLine.x2 - .get_TextWidth(collapsibleText), .CurrentY - .get_TextHeight("X"), m_OutlinedLine.x2 + 30, .CurrentY + 20)
                        .PenColor = oldPenColor
                        .BrushColor = oldBrushColor
                        .PenStyle = CType(oldPenStyle, VSPrinter7Lib.PenStyleSettings)
                    End With
                End If
            Catch ex As Exception
                ShowError(ex, CodeLine)
            End Try
        End With
    End Function

    ''' <summary>
    ''' Puts the picture of an &lt;Img SRC=...&gt; comment tag on its own lines, as Options' Bitmaps
    ''' alignment says: at X (Left), centred between X and the right margin (Center) or ending at the
    ''' right margin (Right); on a new page when it does not fit, and with MoveDown moves CurrentY below
    ''' it. An HTML export gets the picture's reference written into the HTML instead.
    ''' </summary>
    Friend Sub ExportPicture(ByVal X As Integer, ByVal FileName As String, ByVal MoveDown As Boolean)
        Dim Y As Double
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "ExportPicture", FileName)
            With g_vsPrinter
                If g_CurrentOperation = enOperations.EXPORT_OPERATION And _
                  (g_objOptions.Export.Format = VSPrinter7Lib.ExportFormatSettings.vpxDHTML Or _
                   g_objOptions.Export.Format = VSPrinter7Lib.ExportFormatSettings.vpxPagedDHMTL) Then
                    .ExportRaw = "<img src=""" & FileName & """>"
                    Exit Sub
                End If
                Using Input As FileStream = File.OpenRead(FileName), bmp As Bitmap = CType(Image.FromStream(Input), Bitmap)
                    If CDbl(.CurrentY) + PixelsToTwips(bmp.Height, enDirections.DIRECTION_Y) > .PageHeight - .MarginBottom Then NewPage(False)
                    Y = CDbl(.CurrentY)
                    .GetMargins()
                    Select Case g_objOptions.Bitmaps.Alignment
                        Case "Center" : X = CInt((X + .X2 - PixelsToTwips(bmp.Width, enDirections.DIRECTION_X)) / 2)
                        Case "Right" : X = CInt(.X2 - PixelsToTwips(bmp.Width, enDirections.DIRECTION_X))
                    End Select
                    .X1 = X
                    .Y1 = Y
                    .X2 = X + PixelsToTwips(bmp.Width, enDirections.DIRECTION_X)
                    .Y2 = Y + PixelsToTwips(bmp.Height, enDirections.DIRECTION_Y)
                    .Picture = bmp
                    If MoveDown Then .CurrentY = .Y2
                    .GetMargins()
                End Using
            End With
        Catch ex As Exception
            ShowError(ex, FileName)
        End Try
    End Sub

#End Region

End Class
