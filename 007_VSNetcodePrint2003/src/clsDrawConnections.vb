Option Compare Text
Option Strict Off
Option Explicit On

''' <summary>
''' Draws the connecting lines that join the start, middle and end keywords of each block (If ...
''' Else ... End If, braces), when General.PrintConnections is on. A line runs half an indent right
''' of the block's first keyword, from below its start line to above its middle or end line, and is
''' carried over page and column breaks. The keywords' Connect flags come from clsKeywords.
''' </summary>
Friend Class clsDrawConnections
    Private Const COMPONENT_NAME As String = "clsDrawConnections"

    Friend Enum ConnectionReasons
        CLOSED_CONNECTIONS
        NEW_COLUMN
        NEW_PAGE
    End Enum

    ''' <summary>Printed width of one block indent of the current language.</summary>
    Public IndentSize As Integer

    ' Open blocks, innermost last, and finished pieces of line not drawn yet.
    Private m_Open As New ArrayList
    Private m_Closed As New ArrayList

    ''' <summary>
    ''' Called once per Basic line, at its first keyword, before that keyword is drawn. Only the
    ''' statement's first keyword counts (so "Exit For" joins nothing), and a line whose Then is
    ''' followed by more code (a one-line If) joins nothing.
    ''' </summary>
    Friend Sub AnalyseVBStatementForConnections(ByVal Statement As String, ByVal Tokens As ArrayList, ByVal inHeader As Boolean)
        Dim td As TokenEntry
        Dim Previous As String = ""
        Dim AfterThen As Boolean = False
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "AnalyseVBStatementForConnections", Statement)
            For Each td In Tokens
                If td.Kind = TOKEN_KINDS.TOKEN_KEYWORD And td.Value = "Then" Then
                    AfterThen = True
                ElseIf AfterThen And td.Kind <> TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE And td.Kind <> TOKEN_KINDS.TOKEN_COMMENT And td.Kind <> TOKEN_KINDS.TOKEN_EOL Then
                    Exit Sub
                End If
            Next
            For Each td In Tokens
                ' A keyword after "." or "!" is a member name, as the statement writer treats it.
                If td.Kind = TOKEN_KINDS.TOKEN_KEYWORD And Previous <> "." And Previous <> "!" Then
                    If g_objKeywords.isKeyword(td.Value, enSupportedLanguages.BASIC) Then
                        With g_objKeywords
                            If .ConnectionStart Or .ConnectionMiddle Or .ConnectionEnd Then
                                IndentSize = CInt(g_vsPrinter.get_TextWidth(Space(g_objOptions.BasicIndentSize)))
                                Connect(.ConnectionStart, .ConnectionMiddle, .ConnectionEnd, CDbl(g_vsPrinter.CurrentX), True)
                            End If
                        End With
                    End If
                    Exit For
                End If
                If td.Kind <> TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE Then Previous = td.Value
            Next
        Catch ex As Exception
            ShowError(ex, Statement)
        End Try
    End Sub

    ''' <summary>
    ''' Called once per C# or J# line, at its first keyword (Tokens(Index) is Token). Every brace or
    ''' other block keyword from there to the end of the line counts; X is the line's first token
    ''' offset from the left margin.
    ''' </summary>
    Friend Sub AnalyseSharpStatementForConnections(ByVal Language As enSupportedLanguages, ByVal Tokens As ArrayList, ByVal Index As Integer, ByVal Token As TokenEntry, ByVal X As Double, ByVal inHeader As Boolean)
        Dim i As Integer
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "AnalyseSharpStatementForConnections", Token.Value)
            g_vsPrinter.GetMargins()
            X = X + CDbl(g_vsPrinter.X1)
            For i = Index To Tokens.Count - 1
                If i > Index Then Token = CType(Tokens(i), TokenEntry)
                If Token.Kind = TOKEN_KINDS.TOKEN_KEYWORD Then
                    If g_objKeywords.isKeyword(Token.Value, Language) Then
                        With g_objKeywords
                            If .ConnectionStart Or .ConnectionMiddle Or .ConnectionEnd Then Connect(.ConnectionStart, .ConnectionMiddle, .ConnectionEnd, X, False)
                        End With
                    End If
                End If
            Next
        Catch ex As Exception
            ShowError(ex, Token.Value)
        End Try
    End Sub

    ''' <summary>
    ''' Records one block keyword at X on the current line. An end closes the innermost block: in
    ''' Basic the innermost one at the same X (blocks deeper than X were never closed and are
    ''' dropped), otherwise the innermost one (braces pair exactly). A middle keyword at a block's X
    ''' breaks that block's line around it. A start opens a block.
    ''' </summary>
    Private Sub Connect(ByVal IsStart As Boolean, ByVal IsMiddle As Boolean, ByVal IsEnd As Boolean, ByVal X As Double, ByVal MatchX As Boolean)
        Dim c As clsConnection
        Dim Y As Double
        Dim LineBottom As Double
        With g_vsPrinter
            .GetMargins()
            Y = CDbl(.CurrentY)
            LineBottom = Y + .get_TextHeight("Tg")
            If IsEnd Or IsMiddle Then
                If MatchX Then
                    Do While m_Open.Count > 0 AndAlso CType(m_Open(m_Open.Count - 1), clsConnection).xPos > X + 1
                        m_Open.RemoveAt(m_Open.Count - 1)
                    Loop
                End If
                If m_Open.Count = 0 Then Exit Sub
                c = CType(m_Open(m_Open.Count - 1), clsConnection)
                If (MatchX Or IsMiddle) And Math.Abs(c.xPos - X) > 1 Then Exit Sub
                If IsEnd Then
                    c.yPos = Y
                    m_Open.Remove(c)
                    m_Closed.Add(c)
                Else
                    m_Closed.Add(New clsConnection With {.xPos = c.xPos, .yStart = c.yStart, .yPos = Y})
                    c.yStart = LineBottom
                End If
            ElseIf IsStart Then
                c = New clsConnection With {.xPos = X, .xPosAdjustment = X - CDbl(g_vsPrinter.X1), .yStart = LineBottom}
                m_Open.Add(c)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws the finished pieces. On a new page or column (the old one still current for a page,
    ''' the new one already current for a column) the open blocks are drawn down to the bottom
    ''' margin and go on from the top of the next page or column, at the same offset in it.
    ''' </summary>
    Friend Sub DrawConnections(ByVal Reason As ConnectionReasons)
        Dim c As clsConnection
        Dim Bottom As Double
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "DrawConnections", Reason.ToString)
            For Each c In m_Closed
                DrawPiece(c.xPos, c.yStart, c.yPos)
            Next
            m_Closed.Clear()
            If Reason = ConnectionReasons.CLOSED_CONNECTIONS Or m_Open.Count = 0 Then Exit Sub
            With g_vsPrinter
                .GetMargins()
                Bottom = .PageHeight - CDbl(.MarginBottom)
                For Each c In m_Open
                    DrawPiece(c.xPos, c.yStart, Bottom)
                    If Reason = ConnectionReasons.NEW_PAGE Then
                        c.xPos = CDbl(.MarginLeft) + c.xPosAdjustment
                    Else
                        c.xPos = CDbl(.X1) + c.xPosAdjustment
                    End If
                    c.yStart = CDbl(.MarginTop)
                Next
            End With
        Catch ex As Exception
            ShowError(ex, Reason.ToString)
        End Try
    End Sub

    ''' <summary>Forgets every open block and undrawn piece, at the end of a project item.</summary>
    Friend Sub UnstackAll()
        m_Open.Clear()
        m_Closed.Clear()
    End Sub

    ''' <summary>One vertical piece of line, in the Connecting Lines colour (grey in monochrome) and thickness.</summary>
    Private Sub DrawPiece(ByVal X As Double, ByVal Y1 As Double, ByVal Y2 As Double)
        If Y2 <= Y1 Then Exit Sub
        With g_vsPrinter
            Dim OldWidth As Object = .PenWidth
            Dim OldColor As Color = .PenColor
            .PenWidth = g_objOptions.ConnectingLines.Thickness * 15
            If g_objOptions.Printer.ColorMode Then
                .PenColor = g_objOptions.ConnectingLines.Color
            Else
                .PenColor = Color.DimGray
            End If
            X = X + IndentSize \ 2
            .DrawLine(X, Y1, X, Y2)
            .PenWidth = OldWidth
            .PenColor = OldColor
        End With
    End Sub

End Class
