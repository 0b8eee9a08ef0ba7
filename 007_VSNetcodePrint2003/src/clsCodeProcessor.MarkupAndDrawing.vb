' Prints text project items (ASP.NET and HTML pages, XML files and style sheets) to the shared
' g_vsPrinter, one source line at a time. StartTextProjectItem reads the file and opens a page and
' a progress bar. The per-line methods then tokenize each line, pick a font per token through
' SetFonts, and emit the tokens with DrawText and the line end with DrawPara. State that spans
' lines travels in ByRef flags: tag and comment for markup, parsing state for CSS. DrawText wraps
' tokens that overflow the right margin. DrawPara starts a new page when the next line would cross
' the bottom margin.
Option Compare Text
Option Strict Off
Option Explicit On 

Imports VSNetcodePrint2003.clsCSharpProcessor
Imports VSNetcodePrint2003.clsCssProcessor

Imports VSNetcodePrint2003.Main
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Drawing
Imports VSNetcodePrint2003.enFONTS
Imports EnvDTE

Partial Friend Class clsCodeProcessor
  Implements IDisposable
  'COMPONENT_NAME defines the name of this component for use with the ShowError function.

  ' Current Margin where to start printing
  ' the actual source code.

  ' Flags whether a code line is being printed out or not.
  ' This flag is important in determining where to add spaces.
  ' Keeps track of outlined for the source code being printed.

  ''' <summary>
  ''' True while the line being written starts an outline that the editor shows collapsed: the line
  ''' prints as the outline's banner and its hidden lines are skipped.
  ''' </summary>
  Friend Function isLineOutputAsCollapsedOutline() As Boolean
    ' The Nothing test comes first so that AndAlso never reads IsCollapsed on an absent outline.
    Return Not m_CurrentOutline Is Nothing AndAlso m_CurrentOutline.IsCollapsed
  End Function

  ''' <summary>
  ''' Starts a project item printed from its file's lines (pages, style sheets, XML files): a new
  ''' page and the item's progress. Returns the lines, none on an error.
  ''' </summary>
  Private Function StartTextProjectItem(ByVal ProjectItem As ProjectItem) As String()
    Dim strErrorContext As String = ""
    Dim strLines() As String = New String() {}

    Try
      g_objTrace.SetContext(COMPONENT_NAME, "StartTextProjectItem", ProjectItem.Name)
      ' EnvDTE's FileNames collection is indexed from 1. The context is set before the read so
      ' that a failed read is reported with the file path.
      strErrorContext = "Read " & ProjectItem.FileNames(1)
      ' ReadAllLines drops the line terminators. An empty file yields a zero-length array, so the
      ' callers' loops draw nothing.
      strLines = System.IO.File.ReadAllLines(ProjectItem.FileNames(1))
      ' With no outline, isLineOutputAsCollapsedOutline returns False for every line of the item.
      m_CurrentOutline = Nothing
      m_fPreview.setProjectName = ProjectItem.ContainingProject.Name
      PrepareNewPage()
      m_fPreview.StartProgress(Main.enProgressMeter.pmPROJECT_ITEM, strLines.Length, ProjectItem.Name)
    Catch ex As Exception
      ShowError(ex, strErrorContext)
    End Try
    ' If the read fails, the initial empty array is returned. If a later step fails, the lines
    ' already read are still returned.
    Return strLines
  End Function

  ''' <summary>
  ''' Prints an ASP.NET page or an HTML file with the HTML fonts.
  ''' </summary>
  Private Sub OutputASPProjectItem(ByVal ProjectItem As ProjectItem)
    OutputMarkupProjectItem(ProjectItem, enFONTS.FONT_HTML_ELEMENT_NAME)
  End Sub

  ''' <summary>
  ''' Prints an XML file as a page is printed, its element names in the XML tag font.
  ''' </summary>
  Private Sub OutputXMLProjectItem(ByVal ProjectItem As ProjectItem)
    OutputMarkupProjectItem(ProjectItem, enFONTS.FONT_XML_TAG)
  End Sub

  Private Sub OutputMarkupProjectItem(ByVal ProjectItem As ProjectItem, ByVal ElementFont As enFONTS)
    Dim strLines() As String = StartTextProjectItem(ProjectItem)
    Dim fInTag As Boolean = False
    Dim fInComment As Boolean = False
    Dim i As Integer

    For i = 0 To strLines.Length - 1
      ' Cancelling stops at the next line, but EndProgress below still runs. It also runs for an
      ' empty file.
      If g_fCancelPrinting Then Exit For
      OutputHTMLStatement(i + 1, strLines(i), ElementFont, fInTag, fInComment)
    Next
    m_fPreview.EndProgress(Main.enProgressMeter.pmPROJECT_ITEM)
  End Sub

  ''' <summary>
  ''' Prints a style sheet through OutputCSSStatement, the parsing state carried from line to line.
  ''' </summary>
  Private Sub OutputCSSProjectItem(ByVal ProjectItem As ProjectItem)
    Dim strLines() As String = StartTextProjectItem(ProjectItem)
    ' ParsingState is passed ByRef, so a rule that spans lines keeps its selector, property or
    ' value state.
    Dim enState As Main.Parsing_State = Main.Parsing_State.Parsing_selector
    Dim i As Integer

    For i = 0 To strLines.Length - 1
      If g_fCancelPrinting Then Exit For
      OutputCSSStatement(Main.enSupportedLanguages.NONE, i + 1, strLines(i), enState)
    Next
    m_fPreview.EndProgress(Main.enProgressMeter.pmPROJECT_ITEM)
  End Sub

  ''' <summary>
  ''' Prints one line of a page or an XML file: its line number, then each token in its font.
  ''' fInTag and fInComment carry a tag or a comment over to the next line.
  ''' </summary>
  Private Sub OutputHTMLStatement(ByVal CurrentLineNumber As Integer, ByVal Line As String, ByVal ElementFont As enFONTS, ByRef fInTag As Boolean, ByRef fInComment As Boolean)
    Dim strErrorContext As String = ""
    Dim colTokens As New ArrayList
    Dim objToken As Main.TokenEntry
    Dim intTokenIndex As Integer = -1
    Dim enFont As enFONTS

    Try
      g_objTrace.SetContext(COMPONENT_NAME, "OutputHTMLStatement", "")
      DoEvents()
      If g_fCancelPrinting Then Exit Sub

      ' Tabs are expanded before parsing, so token lengths and the indentation count below are in
      ' printed columns.
      Line = ReplaceTabsWithSpaces(Line, g_objOptions.HTMLTabSize, Main.enSupportedLanguages.NONE)
      ParseHTMLStatement(Line, colTokens, fInTag, fInComment)
      ' Indentation is the leading spaces plus 1. For example, "    <td>" gives 5. DrawText uses
      ' this value when a wrapped line is indented.
      m_CurrentIndentSpaces = Len(Line) - Len(LTrim(Line)) + 1

      ' Only in these two reset modes is the global counter overwritten with the file's own line
      ' number. In other modes OutputLineNumber prints the running g_LineNumber.
      If g_objOptions.LineNumbers.ResetOn = Main.enResetLineNumber.RESET_LINE_NUMBER_START_OF_PROJECT_ITEM Or g_objOptions.LineNumbers.ResetOn = Main.enResetLineNumber.RESET_LINE_NUMBER__NEVER Then
        g_LineNumber = CurrentLineNumber
      End If
      OutputLineNumber()

      ' While this flag is True, DrawText writes a prefix and a continuation mark when it wraps a
      ' token. It is cleared before DrawPara ends the line.
      m_PrintingCodeLine = True
      strErrorContext = "Get next token"
      ' The index starts at -1 because GetNextToken increments it before reading.
      objToken = GetNextToken(colTokens, intTokenIndex)
      Do While objToken.Kind <> Main.TOKEN_KINDS.TOKEN_EOL
        Select Case objToken.Kind
          Case Main.TOKEN_KINDS.TOKEN_HTML_TAG_DELIMITER_START, Main.TOKEN_KINDS.TOKEN_HTML_TAG_DELIMITER_END
            ' Delimiters "<%", "<%@", "<%=", "<%#" and "%>" get the server-side script font. "<",
            ' "</", "/>" and the others get the plain delimiter font.
            If objToken.Value.StartsWith("<%") Or objToken.Value = "%>" Then
              enFont = enFONTS.FONT_HTML_SERVER_SIDE_SCRIPT
            Else
              enFont = enFONTS.FONT_HTML_TAG_DELIMITER
            End If
          Case Main.TOKEN_KINDS.TOKEN_KEYWORD
            ' The element name takes the font the caller chose: the HTML element font for pages,
            ' the XML tag font for XML files.
            enFont = ElementFont
          Case Main.TOKEN_KINDS.TOKEN_HTML_ATTRIBUTE_NAME
            enFont = enFONTS.FONT_HTML_ATTRIBUTE_NAME
          Case Main.TOKEN_KINDS.TOKEN_STRING
            enFont = enFONTS.FONT_HTML_ATTRIBUTE_VALUE
          Case Main.TOKEN_KINDS.TOKEN_OPERATOR
            enFont = enFONTS.FONT_HTML_OPERATOR
          Case Main.TOKEN_KINDS.TOKEN_COMMENT
            enFont = enFONTS.FONT_HTML_COMMENT
          ' This branch covers text between tags and whitespace tokens.
          Case Else
            enFont = enFONTS.FONT_HTML_TAG_TEXT
        End Select
        SetFonts(enFont, False, vsCMElement.vsCMElementOther)
        DrawText(objToken.Value)
        objToken = GetNextToken(colTokens, intTokenIndex)
      Loop
      m_PrintingCodeLine = False
      ' DrawPara ends the printed line. A blank source line still yields an empty line with its
      ' number.
      DrawPara("")

    Catch ex As Exception
      ShowError(ex, strErrorContext)
    End Try
  End Sub

  ''' <summary>
  ''' \G anchors each match at the current position. The lazy pattern consumes text up to and
  ''' including the first "--&gt;", or else the rest of the line, so it is never empty before the
  ''' line ends.
  ''' </summary>
  Private Shared ReadOnly s_rgxHTMLComment As New System.Text.RegularExpressions.Regex("\G.*?(-->|$)")
  ''' <summary>
  ''' Alternatives are tried in order, so "&lt;!--" wins over "&lt;!". Also matched: "&lt;%" with an
  ''' optional @, = or #; "&lt;", "&lt;?" and "&lt;!"; whitespace runs; and runs without "&lt;" or
  ''' whitespace. Every character fits one alternative, so each match advances.
  ''' </summary>
  Private Shared ReadOnly s_rgxHTMLText As New System.Text.RegularExpressions.Regex("\G(<!--|</|<%[@=#]?|<[?!]?|\s+|[^<\s]+)")
  ''' <summary>
  ''' Inside a tag, a match is one of: whitespace, a closing "&gt;", "/&gt;", "%&gt;" or "?&gt;", a
  ''' quoted value, "=", or a name run. An unterminated quote takes the rest of the line. The final
  ''' "." takes any single leftover character, such as a lone "/", so parsing always advances.
  ''' </summary>
  Private Shared ReadOnly s_rgxHTMLTag As New System.Text.RegularExpressions.Regex("\G(\s+|[/%?]?>|""[^""]*""?|'[^']*'?|=|[^\s=>""'/%?]+|.)")

  ''' <summary>
  ''' Splits one line of a page or an XML file into tokens: tag delimiters, the element name
  ''' (TOKEN_KEYWORD), attribute names, "=", attribute values (TOKEN_STRING), comments and the text
  ''' between tags, ending with TOKEN_EOL.
  ''' </summary>
  Private Sub ParseHTMLStatement(ByVal Line As String, ByVal Tokens As ArrayList, ByRef fInTag As Boolean, ByRef fInComment As Boolean)
    ' For example, <a href="x"> gives "<" (delimiter start), "a" (keyword), " " (whitespace),
    ' "href" (attribute name), "=" (operator), """x""" (string), ">" (delimiter end), then
    ' TOKEN_EOL.
    Dim intPos As Integer = 0
    Dim strValue As String
    Dim enKind As Main.TOKEN_KINDS
    Dim fElementName As Boolean = False
    Dim enLastKind As Main.TOKEN_KINDS = Main.TOKEN_KINDS.TOKEN_TEXT

    Do While intPos < Line.Length
      If fInComment Then
        strValue = s_rgxHTMLComment.Match(Line, intPos).Value
        enKind = Main.TOKEN_KINDS.TOKEN_COMMENT
        ' The comment stays open for the next line unless this match ended with "-->".
        fInComment = Not strValue.EndsWith("-->")
      ElseIf fInTag Then
        strValue = s_rgxHTMLTag.Match(Line, intPos).Value
        If strValue.StartsWith("""") Or strValue.StartsWith("'") Then
          enKind = Main.TOKEN_KINDS.TOKEN_STRING
        ElseIf strValue.EndsWith(">") Then
          enKind = Main.TOKEN_KINDS.TOKEN_HTML_TAG_DELIMITER_END
          fInTag = False
        ElseIf Trim(strValue) = "" Then
          enKind = Main.TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE
        ElseIf strValue = "=" Then
          enKind = Main.TOKEN_KINDS.TOKEN_OPERATOR
        ElseIf enLastKind = Main.TOKEN_KINDS.TOKEN_OPERATOR Then
          enKind = Main.TOKEN_KINDS.TOKEN_STRING
        ElseIf fElementName Then
          enKind = Main.TOKEN_KINDS.TOKEN_KEYWORD
        Else
          enKind = Main.TOKEN_KINDS.TOKEN_HTML_ATTRIBUTE_NAME
        End If
        ' Only the first non-whitespace token after "<" is the element name. Whitespace between
        ' them, as in "< a", keeps the flag set.
        If enKind <> Main.TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE Then fElementName = False
      Else
        strValue = s_rgxHTMLText.Match(Line, intPos).Value
        If strValue = "<!--" Then
          enKind = Main.TOKEN_KINDS.TOKEN_COMMENT
          ' After "<!--" the rest of the line, and later lines, go through the comment branch
          ' until "-->".
          fInComment = True
        ElseIf strValue.StartsWith("<") Then
          enKind = Main.TOKEN_KINDS.TOKEN_HTML_TAG_DELIMITER_START
          fInTag = True
          fElementName = True
        ElseIf Trim(strValue) = "" Then
          enKind = Main.TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE
        Else
          enKind = Main.TOKEN_KINDS.TOKEN_TEXT
        End If
      End If
      Tokens.Add(New Main.TokenEntry(enKind, strValue, False, fInTag))
      If enKind <> Main.TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE Then enLastKind = enKind
      ' The regexes never return an empty match here, so intPos always grows and the loop ends.
      intPos += strValue.Length
    Loop
    ' The final EOL token stops the drawing loop in OutputHTMLStatement.
    Tokens.Add(New Main.TokenEntry(Main.TOKEN_KINDS.TOKEN_EOL, "", False, fInTag))
  End Sub

  ''' <summary>
  ''' Prints one style sheet line. The line is tab-expanded and tokenized by a new clsCssProcessor,
  ''' with ParsingState and the static comment flag passed ByRef. Each token is then drawn in its
  ''' CSS font until TOKEN_EOL ends the line.
  ''' </summary>
  Friend Sub OutputCSSStatement(ByVal Language As Main.enSupportedLanguages, ByVal CurrentLineNumber As Integer, ByVal Line As String, ByRef ParsingState As Main.Parsing_State)
    Dim ElementKind As vsCMElement
    Dim strErrorContext As String = ""
    Dim fInOutline As Boolean
    Dim strPrefix As String
    Dim strTemp As String
    Dim dblCommentStartX As Double
    Dim i As Integer
    Dim fHeader As Boolean
    Dim fPrinted As Boolean
    Dim strText As String
    Dim fSkipLine As Boolean
    Dim fInRegion As Boolean
    Dim objCssProcessor As clsCssProcessor
    Dim strBuffer As String
    Dim chars() As Char
    Dim strLine As String
    Dim strTokenValue As String
    Dim objToken As Main.TokenEntry
    Dim intTokenIndex As Integer
    Dim colTokens As ArrayList
    Dim strComment As String

    Try
      g_objTrace.SetContext(COMPONENT_NAME, "OutputCSSStatement", "")
      strTemp = ""
      strText = ""
      strLine = ""
      strTokenValue = ""
      colTokens = New ArrayList
      strBuffer = ""

      ' Static locals in an instance method keep their values between calls on the same instance.
      ' fInCssComment therefore carries an open comment into the following lines.
      Static fFirstFlag As Boolean = False
      Static fInCssComment As Boolean = False
      Static fSecondFlag As Boolean = False
      Static dblLastCommentX As Double

      strPrefix = ""
      DoEvents()
      fSkipLine = False
      fPrinted = False

      If g_fCancelPrinting Then
        Exit Sub
      End If

      strLine = ReplaceTabsWithSpaces(Line, g_objOptions.CSSTabSize, Main.enSupportedLanguages.NONE)

      objCssProcessor = New clsCssProcessor
      objCssProcessor.ParseStatement(Language, ParsingState, strLine, colTokens, fInCssComment)

      ' Counts leading spaces plus 1. For example, "  color: red" gives 3. Mid past the end
      ' returns "", which ends the loop on an all-space line.
      m_CurrentIndentSpaces = 1
      While Mid(strLine, m_CurrentIndentSpaces, 1) = " " And strLine.Length > 0
        m_CurrentIndentSpaces = m_CurrentIndentSpaces + 1
      End While

      If g_objOptions.LineNumbers.ResetOn = Main.enResetLineNumber.RESET_LINE_NUMBER_START_OF_PROJECT_ITEM Or g_objOptions.LineNumbers.ResetOn = Main.enResetLineNumber.RESET_LINE_NUMBER__NEVER Then
        g_LineNumber = CurrentLineNumber
      End If

      OutputLineNumber()

      fInOutline = False
      fInRegion = False
      ' With this margin at 0, DrawText treats the full X1 to X2 span as printable for this line.
      m_LineNumberMargin = 0
      dblCommentStartX = -1

      If Len(strLine) = 0 Then strLine = vbCr

      m_PrintingCodeLine = True

      If Not fSkipLine Then
        intTokenIndex = -1
        ' Clearing the previous token keeps the first token of this line from pointing back at the
        ' prior line.
        m_PreviousToken = Nothing

        strErrorContext = "Get next token"
        objToken = GetNextToken(colTokens, intTokenIndex)

        ' dblCommentStartX is the first token's offset from the left margin, with -1 meaning not
        ' yet recorded. A leading whitespace token defers the recording to the first comment,
        ' string or other token below.
        If objToken.Kind <> Main.TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE Then
          g_vsPrinter.GetMargins()
          dblCommentStartX = CDbl(g_vsPrinter.CurrentX - g_vsPrinter.X1)
        End If

        Do
          strTokenValue = objToken.Value
          If objToken.inAttribute Then fHeader = True
          fHeader = objToken.inHeader

          Select Case objToken.Kind
            Case Main.TOKEN_KINDS.TOKEN_EOL
              m_PrintingCodeLine = False
              ' The line's right edge is stored before DrawPara moves to the next line.
              m_OutlinedLine.x2 = CDbl(g_vsPrinter.CurrentX)
              ' DrawPara trims the space away but still ends the line and checks for a page break.
              DrawPara(" ")
              Exit Do

            Case Main.TOKEN_KINDS.TOKEN_CSS_SELECTOR
              SetFonts(enFONTS.FONT_CSS_SELECTOR, fHeader, ElementKind)
              DrawText(objToken.Value)

            Case Main.TOKEN_KINDS.TOKEN_CSS_PROPERTY_NAME
              SetFonts(enFONTS.FONT_CSS_PROPERTY_NAME, fHeader, ElementKind)
              DrawText(objToken.Value)

            Case Main.TOKEN_KINDS.TOKEN_CSS_PROPERTY_VALUE
              SetFonts(enFONTS.FONT_CSS_PROPERTY_VALUE, fHeader, ElementKind)
              DrawText(objToken.Value)

            Case Main.TOKEN_KINDS.TOKEN_COMMENT
              strComment = ""
              If dblCommentStartX = -1 Then
                g_vsPrinter.GetMargins()
                dblCommentStartX = CDbl(g_vsPrinter.CurrentX - g_vsPrinter.X1)
                If dblLastCommentX = 0 Then dblLastCommentX = dblCommentStartX
              End If
              SetFonts(enFONTS.FONT_COMMENT, fHeader, ElementKind)
              If objToken.Value <> "" Then
                ' Drawing one character at a time lets DrawText wrap inside the token at the exact
                ' character that overflows, rather than moving the whole token to the next line.
                chars = objToken.Value.ToCharArray()
                For i = 0 To chars.Length - 1
                  DrawText(chars(i))
                Next
              End If

            Case Main.TOKEN_KINDS.TOKEN_CSS_STRING_VALUE, Main.TOKEN_KINDS.TOKEN_STRING
              SetFonts(enFONTS.FONT_CSS_STRING_VALUE, fHeader, ElementKind)
              If dblCommentStartX = -1 Then
                g_vsPrinter.GetMargins()
                dblCommentStartX = CDbl(g_vsPrinter.CurrentX - g_vsPrinter.X1)
                If dblLastCommentX = 0 Then dblLastCommentX = dblCommentStartX
              End If
              chars = objToken.Value.ToCharArray()
              For i = 0 To chars.Length - 1
                DrawText(chars(i))
              Next

            Case Main.TOKEN_KINDS.TOKEN_TEXT
              SetFonts(enFONTS.FONT_TEXT, fHeader, ElementKind)
              DrawText(objToken.Value)

            Case Else
              SetFonts(enFONTS.FONT_IDENTIFIER, fHeader, ElementKind)
              If objToken.Value <> "" Then
                If dblCommentStartX = -1 Then
                  g_vsPrinter.GetMargins()
                  dblCommentStartX = CDbl(g_vsPrinter.CurrentX - g_vsPrinter.X1)
                  If dblLastCommentX = 0 Then dblLastCommentX = dblCommentStartX
                End If
                DrawText(objToken.Value)
              End If
          End Select

          strErrorContext = "Get next token"
          objToken = GetNextToken(colTokens, intTokenIndex)
        Loop
      End If

      ' The next call sees -1 here when this line recorded no position.
      dblLastCommentX = dblCommentStartX

    Catch ex As Exception
      ShowError(ex, strErrorContext)
    End Try
  End Sub

  ''' <summary>
  ''' Increments TokenIndex before reading, so callers start it at -1. Past the end, or on any
  ''' error, it returns a synthetic TOKEN_EOL so drawing loops always end. m_PreviousToken is set to
  ''' the entry before the one returned, except at index 0.
  ''' </summary>
  Private Function GetNextToken(ByVal Tokens As ArrayList, ByRef TokenIndex As Integer) As Main.TokenEntry
    Dim strErrorContext As String = ""
    Dim objToken As Main.TokenEntry = Nothing

    Try
      g_objTrace.SetContext(COMPONENT_NAME, "GetNextToken", "")
      TokenIndex = TokenIndex + 1
      If TokenIndex >= Tokens.Count Then
        objToken = New Main.TokenEntry(Main.TOKEN_KINDS.TOKEN_EOL, "", False, False)
      Else
        If TokenIndex > 0 Then m_PreviousToken = CType(Tokens(TokenIndex - 1), Main.TokenEntry)
        objToken = CType(Tokens(TokenIndex), Main.TokenEntry)
      End If
    Catch ex As Exception
      objToken = New Main.TokenEntry(Main.TOKEN_KINDS.TOKEN_EOL, "", False, False)
    End Try

    With g_objTrace
      .LogTrace("  Kind='" & objToken.Kind.ToString() & ", Value='" & objToken.Value & "'")
    End With

    Return objToken
  End Function

  ''' <summary>
  ''' Returns the entry after TokenIndex without advancing it or touching m_PreviousToken. Past the
  ''' end, or on an error, it returns TOKEN_EOL.
  ''' </summary>
  Private Function PeekNextToken(ByVal Tokens As ArrayList, ByRef TokenIndex As Integer) As Main.TokenEntry
    Dim strErrorContext As String = ""

    Try
      g_objTrace.SetContext(COMPONENT_NAME, "PeektNextToken", "")
      If TokenIndex + 1 >= Tokens.Count Then
        Return New Main.TokenEntry(Main.TOKEN_KINDS.TOKEN_EOL, "", False, False)
      End If
      Return CType(Tokens(TokenIndex + 1), Main.TokenEntry)
    Catch ex As Exception
      Return New Main.TokenEntry(Main.TOKEN_KINDS.TOKEN_EOL, "", False, False)
    End Try
  End Function

  ''' <summary>
  ''' Ends the current line. CalcParagraph measures the text first so TextHei holds its height. If
  ''' that height would cross the bottom margin, a new page starts and CurrentX is restored, so the
  ''' text keeps its horizontal position. Trailing spaces are trimmed before output.
  ''' </summary>
  Friend Sub DrawPara(ByVal Text As String)
    Dim strErrorContext As String = ""
    Dim dblCurrentX As Double

    Try
      g_objTrace.SetContext(COMPONENT_NAME, "DrawPara", "")
      If Not g_fCancelPrinting Then
        g_SomeOutputGenerated = True
        With g_vsPrinter
          .CalcParagraph = Text
          dblCurrentX = CDbl(.CurrentX)
          ' For example, with CurrentY 10000, TextHei 300, PageHeight 15840 and MarginBottom 1440,
          ' 10300 does not exceed 14400, so the text stays on this page.
          If .CurrentY + .TextHei > .PageHeight - .MarginBottom Then
            NewPage(False)
            ' Margins are re-read for the new page before CurrentX is restored.
            .GetMargins()
            .CurrentX = dblCurrentX
          End If
          .Paragraph = RTrim(Text)
        End With
        g_CurrentPageIsBlank = False
      End If
    Catch ex As Exception
      ShowError(ex, strErrorContext)
    End Try
  End Sub

  ''' <summary>
  ''' Writes text at the current position and wraps it when it would pass the right margin. An empty
  ''' string returns at once. Recursive single-character calls are never empty, so the recursion
  ''' ends.
  ''' </summary>
  Friend Sub DrawText(ByVal Text As String)
    Dim strErrorContext As String = ""
    Dim fBold As Boolean
    Dim clrText As Color
    Dim fItalic As Boolean
    Dim strFontName As String
    Dim intFontSize As Integer
    Dim i As Integer
    Dim intPrintableWidth As Integer
    Dim intRemainingWidth As Integer
    Dim strPrefix As String

    Try
      g_objTrace.SetContext(COMPONENT_NAME, "DrawText", "")

      Static intLastLine As Integer = -1

      strFontName = ""
      strPrefix = ""

      If Text = "" Then
        Exit Sub
      End If

      If g_fCancelPrinting Then
        Exit Sub
      End If

      With g_vsPrinter
        .GetMargins()
        ' Printable width excludes m_LineNumberMargin. Remaining width is measured from the
        ' current position to the right margin.
        intPrintableWidth = CInt(.X2 - .X1 - m_LineNumberMargin)
        intRemainingWidth = CInt(.X2 - .CurrentX)

        ' For example, with 500 remaining and printable width 6000, a 800-wide token moves whole
        ' to a new line. A 7000-wide token can never fit, so it is split into characters.
        If getTextWidth(Text) > intRemainingWidth Then
          ' The current font is saved because the wrap prefix below changes it.
          fBold = .FontBold
          fItalic = .FontItalic
          strFontName = .FontName
          intFontSize = CInt(.FontSize)
          clrText = .TextColor

          If getTextWidth(Text) >= intPrintableWidth Then
            For i = 1 To Len(Text)
              DrawText(Mid(Text, i, 1))
            Next
          Else
            strPrefix = ""
            ' Assigning an empty Paragraph ends the current printed line before the continuation
            ' starts.
            .Paragraph = ""
            If m_PrintingCodeLine Then
              ' Seven spaces in the line-number font are written only when line numbers are
              ' printed.
              If g_objOptions.LineNumbers.Print Then strPrefix = "       "
              SetFonts(enFONTS.FONT_LINE_NUMBERS, False, vsCMElement.vsCMElementFunction)
              .CtlText = strPrefix

              ' The continuation mark is drawn in 8-point black Times New Roman, whatever the
              ' token's font.
              .FontName = "Times New Roman"
              .FontSize = 8
              .TextColor = Color.Black
              .CtlText = Chr(187)

              ' With connections printed, the wrapped text is preceded by five spaces plus the
              ' line's indentation count. For example, indentation 5 gives 10 spaces.
              If g_objOptions.General.PrintConnections Then strPrefix = "     " & Space(m_CurrentIndentSpaces)
              SetFonts(enFONTS.FONT_VISIBLE_WHITESPACE, False, vsCMElement.vsCMElementFunction)
              .CtlText = strPrefix
            End If

            ' The saved font is restored so the wrapped token prints in its own style.
            .FontName = strFontName
            .FontSize = intFontSize
            .FontBold = fBold
            .FontItalic = fItalic
            .TextColor = clrText
            .CtlText = Text
          End If
        Else
          .CtlText = Text
        End If
      End With

      g_CurrentPageIsBlank = False

    Catch ex As Exception
      ShowError(ex, strErrorContext)
    End Try
  End Sub

  ''' <summary>
  ''' Measures "A" without drawing it, giving the height of one text line in the current font.
  ''' </summary>
  Private Function GetNextCharHeight() As Integer
    g_vsPrinter.CalcText = "A"
    Return CInt(g_vsPrinter.TextHei)
  End Function

  ''' <summary>
  ''' Returns True only when all of these hold for the trimmed text: it has at least two characters,
  ''' starts with a letter, ends with ":", has only letters, digits or "_" before its first colon,
  ''' and g_objKeywords does not report Before(strLabel, ":") as a BASIC keyword. For example,
  ''' "Retry:" and "a:b:" pass, while "1a:" and "my label:" fail.
  ''' </summary>
  Public Function IsBasicLabel(ByVal Label As String) As Boolean
    Dim strErrorContext As String = ""
    Dim fResult As Boolean
    Dim strChar As String
    Dim strLabel As String

    Try
      g_objTrace.SetContext(COMPONENT_NAME, "IsBasicLabel", "")
      strChar = ""
      strLabel = ""
      fResult = True

      strLabel = Trim(Label)

      If g_objKeywords.isKeyword(Before(strLabel, ":"), Main.enSupportedLanguages.BASIC) Then
        fResult = False
      ElseIf Len(strLabel) < 2 Then
        fResult = False
      Else
        strChar = Mid(strLabel, 1, 1)
        Select Case strChar
          Case "a" To "z", "A" To "Z"
            If EndsWith(strLabel, ":") Then
              fResult = True
              strChar = ""
              Do
                strChar = Mid(strLabel, 1, 1)
                Select Case strChar
                  ' Each pass strips one valid leading character. The label ends with ":", so the
                  ' loop always reaches a colon or an invalid character.
                  Case "a" To "z", "A" To "Z", "0" To "9", "_"
                    strLabel = Mid(strLabel, 2)
                  Case ":"
                    Exit Do
                  Case Else
                    fResult = False
                    Exit Do
                End Select
              Loop
            Else
              fResult = False
            End If
          Case Else
            fResult = False
        End Select
      End If

      Return fResult

    Catch ex As Exception
      ShowError(ex, strErrorContext)
    End Try
  End Function

  ''' <summary>
  ''' Applies the stored font for FontFor in full. On header lines of functions, properties, structs
  ''' or namespaces, it can only switch bold or italic on from the header font, never off. Other
  ''' element kinds keep the base font.
  ''' </summary>
  Friend Sub SetFonts(ByVal FontFor As enFONTS, ByVal Header As Boolean, ByVal Kind As vsCMElement)
    Dim strErrorContext As String = ""
    Dim objFont As clsFont

    Try
      g_objTrace.SetContext(COMPONENT_NAME, "SetFonts", FontFor.ToString())

      objFont = g_ObjFonts.Font(FontFor)
      SetFont(objFont.Name, objFont.Size, objFont.Foreground, objFont.Bold, objFont.Italic, objFont.Underline)

      If Header Then
        Select Case Kind
          Case vsCMElement.vsCMElementFunction, vsCMElement.vsCMElementProperty, vsCMElement.vsCMElementStruct
            objFont = g_ObjFonts.Font(enFONTS.FONT_PROCEDURE_HEADER)
          Case vsCMElement.vsCMElementNamespace
            objFont = g_ObjFonts.Font(enFONTS.FONT_NAMESPACE)
          Case Else
            objFont = Nothing
        End Select

        If Not objFont Is Nothing Then
          If objFont.Bold Then g_vsPrinter.FontBold = objFont.Bold
          If objFont.Italic Then g_vsPrinter.FontItalic = objFont.Italic
        End If
      End If

      ' In monochrome mode the color is forced to black last, overriding both the base font and
      ' the header adjustments.
      If Not g_objOptions.Printer.ColorMode Then g_vsPrinter.TextColor = Color.Black

    Catch ex As Exception
      ShowError(ex, strErrorContext)
    End Try
  End Sub

End Class
