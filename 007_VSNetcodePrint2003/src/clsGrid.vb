Imports VSNetcodePrint2003.enums

''' <summary>
''' Collects a column layout, an optional header row and data rows as tab-separated, CR-terminated
''' strings, then prints them as one VSPrinter table.
''' </summary>
Friend Class clsGrid

    Private Const COMPONENT_NAME As String = "clsGrid"

    Private m_data As String = ""
    Private m_fmt As String = ""
    Private m_hdr As String = ""
    Private m_Columns As Integer
    Private m_vsprinter As AxVSPrinter7Lib.AxVSPrinter
    Private m_CurrentColumn As Integer
    Public Sub New()

        MyBase.New()
    End Sub
    Public Sub Initialise(ByVal vsPrinter As AxVSPrinter7Lib.AxVSPrinter)

        On Error GoTo L0
        m_data = ""
        m_vsprinter = vsPrinter
        ' Tab splits cells and CR ends rows; SetColumns, AddColumns and FinaliseRow build their
        ' strings in this same form.
        m_vsprinter.TableSep = vbTab & vbCr
        m_CurrentColumn = 0
        m_vsprinter.Orientation = VSPrinter7Lib.OrientationSettings.orLandscape

        Exit Sub
L0:
        Err.Clear()
    End Sub

    Public Sub PrintGrid(ByVal FontsFor As enFONTS, Optional ByVal IndentLevel As Integer = 1)

        On Error GoTo L0
        Dim Indent As Double
        Dim GridName As String = ""
        Dim flxColFmt As String
        Dim flxHdrFmt As String
        Dim flxData As String
        Dim RowStyle As String = ""
        Dim oFont As clsFont
        flxColFmt = ""
        flxHdrFmt = ""
        flxData = ""
        flxColFmt = m_fmt
        flxHdrFmt = m_hdr
        flxData = m_data

        With m_vsprinter
            .TableBorder = VSPrinter7Lib.TableBorderSettings.tbNone
            .SpaceAfter = 20
            Indent = .IndentLeft
            ' Indent is zeroed so the table spans the full margins, then restored once the table
            ' is added.
            .IndentLeft = 0
            .TableSep = vbTab & vbCr
            oFont = Main.g_ObjFonts.Font(FontsFor)
            Main.g_objCodeProcessor.SetFont(oFont.Name, 8, oFont.Foreground, oFont.Bold, oFont.Italic, oFont.Underline)
            .AddTable(flxColFmt, _
                            flxHdrFmt, _
                            flxData)
            .SpaceAfter = 10
            .IndentLeft = Indent
            .CurrentX = .IndentLeft
        End With


        ' Only data and column position are cleared after printing, so the layout and header carry
        ' over to the next table.
        m_data = ""
        m_CurrentColumn = 0
        Exit Sub
L0:
        Err.Clear()
    End Sub

    Public Sub SetColumns(ByVal ParamArray szFmts() As Object)

        On Error GoTo L0

        Dim Width As Double
        Dim colWidths(), colFmts() As String
        Dim szBuffer As String = ""
        Dim idx As Long
        Dim sz As String = ""
        Dim vsp As AxVSPrinter7Lib.AxVSPrinter
        Dim szLineWidth As Long

        ' m_Columns holds the last index, not the count: three widths give 2, and AddColumns ends
        ' a row after the third cell.
        ReDim colWidths(UBound(szFmts)), colFmts(UBound(szFmts))
        Me.m_Columns = UBound(szFmts)

        For idx = LBound(szFmts) To UBound(szFmts)
            sz = szFmts(idx)
            ' A bare number is a left-aligned width; otherwise the text before the first space is
            ' the alignment and the rest is the width.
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
                szLineWidth += CLng(colWidths(idx))
            Next
            vsp.GetMargins()
            ' Widths are shares of the printable width less 360: with widths 1 and 3 and 9000 to
            ' share, the columns get 2250 and 6750.
            Width = vsp.X2 - vsp.X1 - 360
            vsp = Nothing
            For idx = LBound(colWidths) To UBound(colWidths)
                szBuffer = szBuffer & colFmts(idx) & CStr((Width * CDbl(colWidths(idx))) / szLineWidth) & vbTab
            Next
        ' The trailing tab becomes the row end. With no arguments this raises, the error is
        ' cleared, and the previous format string stays.
        szBuffer = Mid(szBuffer, 1, Len(szBuffer) - 1) & vbCr

        m_fmt = szBuffer
        m_data = ""
        m_CurrentColumn = 0
        Exit Sub
L0:
        Err.Clear()
    End Sub

    Public Function SetHeader(ByVal ParamArray colHeaders() As Object) As String

        On Error GoTo L0

        Dim sz As Object
        Dim szHdr As String = ""

        For Each sz In colHeaders
            szHdr = szHdr + sz + vbTab
        Next
        m_hdr = FinaliseRow(szHdr)
        m_CurrentColumn = 0

        ' Returns the header with its trailing tab, not the finalised row; on error it returns
        ' Nothing.
        Return szHdr
L0:
        Err.Clear()
    End Function

    Public Sub AddColumns(ByVal ParamArray Columns() As Object)
        On Error GoTo L0
        Dim szCol As Object
        Dim szData As String = ""

        ' Cells may span calls, since m_CurrentColumn carries the position and a row ends after
        ' m_Columns + 1 cells. A Nothing cell raises on ToString, the error is cleared, and the
        ' rest of that call's cells are dropped.
        For Each szCol In Columns
            ' Tabs are removed because they would split the cell.
            szData = szCol.ToString.Replace(vbTab, "")
            If m_CurrentColumn = 0 Then
                m_data = m_data & szData
            Else
                m_data = m_data & vbTab & szData
            End If
            m_CurrentColumn = m_CurrentColumn + 1
            If m_CurrentColumn > m_Columns Then
                m_data = m_data & vbCr
                m_CurrentColumn = 0
            End If
        Next
        Exit Sub
L0:
        Err.Clear()
    End Sub
    ''' <summary>
    ''' Drops the trailing tab and ends the row, so "Name" &amp; vbTab &amp; "Size" &amp; vbTab
    ''' becomes "Name" &amp; vbTab &amp; "Size" &amp; vbCr.
    ''' </summary>
    Private Function FinaliseRow(ByVal szBuffer As String) As String
        On Error GoTo L0
        If Len(szBuffer) > 1 Then
            Return Mid(szBuffer, 1, Len(szBuffer) - 1) & vbCr
        Else
            Return vbCr
        End If
L0:
        Err.Clear()
    End Function

End Class
