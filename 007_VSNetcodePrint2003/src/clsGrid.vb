' Assembles a table for a VSPrinter control as three tab- and CR-delimited strings (a column
' format, a header row and the data rows) and hands them to AddTable. The calls must run in order:
' Initialise binds the printer, SetColumns reads its margins to size the columns, SetHeader and
' AddColumns fill the strings, and PrintGrid prints them. PrintGrid clears the data but keeps the
' format and header. Each method except the constructor swallows errors with On Error and
' Err.Clear, so a failure raises nothing.
Imports VSNetcodePrint2003.enums

Friend Class clsGrid

    Private Const COMPONENT_NAME As String = "clsGrid"

    Private m_data As String = ""
    Private m_fmt As String = ""
    Private m_hdr As String = ""
    Private m_LastColumn As Integer
    Private m_vsprinter As AxVSPrinter7Lib.AxVSPrinter
    Private m_CurrentColumn As Integer
    Public Sub New()

        MyBase.New()
    End Sub
    Public Sub Initialise(ByVal vsPrinter As AxVSPrinter7Lib.AxVSPrinter)

        On Error GoTo Initialise_Error
        m_data = ""
        m_vsprinter = vsPrinter
        ' Tab separates cells and CR ends rows, matching the delimiters that the builders below
        ' emit.
        m_vsprinter.TableSep = vbTab & vbCr
        m_CurrentColumn = 0
        m_vsprinter.Orientation = VSPrinter7Lib.OrientationSettings.orLandscape

        Exit Sub
Initialise_Error:
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Prints in the font chosen by FontsFor at size 8. The left indent is zeroed for the table and
    ''' restored afterwards, and the format and header stay set for the next grid.
    ''' </summary>
    Public Sub PrintGrid(ByVal FontsFor As enFONTS, Optional ByVal IndentLevel As Integer = 1)

        On Error GoTo PrintGrid_Error
        Dim Indent As Double
        Dim GridName As String = ""
        Dim RowStyle As String = ""
        Dim oFont As clsFont

        With m_vsprinter
            .TableBorder = VSPrinter7Lib.TableBorderSettings.tbNone
            .SpaceAfter = 20
            Indent = .IndentLeft
            .IndentLeft = 0
            .TableSep = vbTab & vbCr
            oFont = Main.g_ObjFonts.Font(FontsFor)
            Main.g_objCodeProcessor.SetFont(oFont.Name, 8, oFont.Foreground, oFont.Bold, oFont.Italic, oFont.Underline)
            .AddTable(m_fmt, _
                            m_hdr, _
                            m_data)
            .SpaceAfter = 10
            .IndentLeft = Indent
            .CurrentX = .IndentLeft
        End With


        m_data = ""
        m_CurrentColumn = 0
        Exit Sub
PrintGrid_Error:
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Each argument is either a bare number, which becomes a left-aligned relative width, or a
    ''' format and a width split at a space. Widths are scaled to the printable width less 360:
    ''' widths 1 and 3 with X2 - X1 of 10000 give 9640*1/4 = 2410 and 9640*3/4 = 7230, so m_fmt
    ''' becomes "&lt;2410", tab, "&lt;7230", CR.
    ''' </summary>
    Public Sub SetColumns(ByVal ParamArray szFmts() As Object)

        On Error GoTo SetColumns_Error

        Dim Width As Double
        Dim colWidths(), colFmts() As String
        Dim szBuffer As String = ""
        Dim idx As Long
        Dim sz As String = ""
        Dim vsp As AxVSPrinter7Lib.AxVSPrinter
        Dim lngLineWidth As Long

        ' Three widths give m_LastColumn 2, and AddColumns ends a row after the third cell.
        ReDim colWidths(UBound(szFmts)), colFmts(UBound(szFmts))
        Me.m_LastColumn = UBound(szFmts)

        For idx = LBound(szFmts) To UBound(szFmts)
            sz = szFmts(idx)
            If IsNumeric(Trim(sz)) Then
                colFmts(idx) = "<"
                colWidths(idx) = sz
            Else
                colFmts(idx) = Trim(Before(sz, " "))
                colWidths(idx) = Trim(After(sz, " "))
            End If
        Next
        vsp = Me.m_vsprinter
            For idx = LBound(colWidths) To UBound(colWidths)
                lngLineWidth += CLng(colWidths(idx))
            Next
            vsp.GetMargins()
            Width = vsp.X2 - vsp.X1 - 360
            vsp = Nothing
            For idx = LBound(colWidths) To UBound(colWidths)
                szBuffer = szBuffer & colFmts(idx) & CStr((Width * CDbl(colWidths(idx))) / lngLineWidth) & vbTab
            Next
        ' Drops the trailing tab and ends the format row with CR.
        szBuffer = Mid(szBuffer, 1, Len(szBuffer) - 1) & vbCr

        m_fmt = szBuffer
        m_data = ""
        m_CurrentColumn = 0
        Exit Sub
SetColumns_Error:
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Stores the finalised header in m_hdr but returns the raw text, trailing tab included.
    ''' </summary>
    Public Function SetHeader(ByVal ParamArray colHeaders() As Object) As String

        On Error GoTo SetHeader_Error

        Dim sz As Object
        Dim szHdr As String = ""

        For Each sz In colHeaders
            szHdr = szHdr + sz + vbTab
        Next
        m_hdr = FinaliseRow(szHdr)
        m_CurrentColumn = 0

        Return szHdr
SetHeader_Error:
        Err.Clear()
    End Function

    Public Sub AddColumns(ByVal ParamArray Columns() As Object)
        On Error GoTo AddColumns_Error
        Dim szCol As Object
        Dim szData As String = ""

        ' Cells may span calls, since m_CurrentColumn carries the position and a row ends after
        ' m_LastColumn + 1 cells. A Nothing cell raises on ToString, the error is cleared, and the
        ' rest of that call's cells are dropped.
        For Each szCol In Columns
            szData = szCol.ToString.Replace(vbTab, "")
            If m_CurrentColumn = 0 Then
                m_data = m_data & szData
            Else
                m_data = m_data & vbTab & szData
            End If
            m_CurrentColumn = m_CurrentColumn + 1
            If m_CurrentColumn > m_LastColumn Then
                m_data = m_data & vbCr
                m_CurrentColumn = 0
            End If
        Next
        Exit Sub
AddColumns_Error:
        Err.Clear()
    End Sub
    ''' <summary>
    ''' Replaces the last character, the trailing tab, with CR; input of one character or less gives
    ''' a lone CR.
    ''' </summary>
    Private Function FinaliseRow(ByVal szBuffer As String) As String
        On Error GoTo FinaliseRow_Error
        If Len(szBuffer) > 1 Then
            Return Mid(szBuffer, 1, Len(szBuffer) - 1) & vbCr
        Else
            Return vbCr
        End If
FinaliseRow_Error:
        Err.Clear()
    End Function

End Class
