Imports System.Windows.Forms
Imports VSNetcodePrint2003

''' <summary>Pages, style sheets and XML files of a project preview with their tokens in their fonts.</summary>
Public Class FileKindTests

    <Fact>
    Public Sub PagePreviewsItsTagsAttributesCommentsAndText()
        ' Each returned row is one drawn item split into fields: field 0 is its kind, field 2 its
        ' y position, field 7 its font name and field 11 its text.
        Dim items As List(Of String()) = PreviewItem("VbApp/Page.aspx")
        ' Each expected text must be drawn as one run that equals it exactly, so a token split
        ' into several runs or joined with its neighbour fails the check.
        AssertFont(items, "<%@", enFONTS.FONT_HTML_SERVER_SIDE_SCRIPT)
        AssertFont(items, "asp:Label", enFONTS.FONT_HTML_ELEMENT_NAME)
        AssertFont(items, "runat", enFONTS.FONT_HTML_ATTRIBUTE_NAME)
        AssertFont(items, "=", enFONTS.FONT_HTML_OPERATOR)
        AssertFont(items, """server""", enFONTS.FONT_HTML_ATTRIBUTE_VALUE)
        AssertFont(items, "</", enFONTS.FONT_HTML_TAG_DELIMITER)
        AssertFont(items, "Hello", enFONTS.FONT_HTML_TAG_TEXT)
        ' The comment's text after its opening delimiter is expected as a single run, leading
        ' space included.
        AssertFont(items, " greeting page -->", enFONTS.FONT_HTML_COMMENT)
        ' The tab before <asp:Label> is HTMLTabSize columns wide.
        Assert.Equal(Space(g_objOptions.HTMLTabSize), TextBefore(items, "<", "asp:Label"))
    End Sub

    <Fact>
    Public Sub StyleSheetPreviewsSelectorsPropertiesValuesAndComments()
        Dim items As List(Of String()) = PreviewItem("VbApp/Site.css")
        AssertFont(items, "body", enFONTS.FONT_CSS_SELECTOR)
        AssertFont(items, "color", enFONTS.FONT_CSS_PROPERTY_NAME)
        AssertFont(items, "navy", enFONTS.FONT_CSS_PROPERTY_VALUE)
        AssertFont(items, "C", enFONTS.FONT_CSS_STRING_VALUE)
        AssertFont(items, "*", enFONTS.FONT_COMMENT)
        ' PreviewItem set CSSTabSize to 3, so the item drawn just before the first "color" must be
        ' three spaces.
        Assert.Equal(Space(g_objOptions.CSSTabSize), TextBefore(items, "color"))
    End Sub

    <Fact>
    Public Sub XmlFilePreviewsItsElementsInTheXmlTagFont()
        Dim items As List(Of String()) = PreviewItem("VbApp/Data.xml")
        AssertFont(items, "<?", enFONTS.FONT_HTML_TAG_DELIMITER)
        AssertFont(items, "setting", enFONTS.FONT_XML_TAG)
        AssertFont(items, "name", enFONTS.FONT_HTML_ATTRIBUTE_NAME)
        AssertFont(items, """Greeting""", enFONTS.FONT_HTML_ATTRIBUTE_VALUE)
        AssertFont(items, "Hello", enFONTS.FONT_HTML_TAG_TEXT)
    End Sub

    <Fact>
    Public Sub CSharpMemberStartsOnTheLineOfItsNumberBelowItsDivider()
        Dim items As List(Of String()) = PreviewItem("CsApp/Program.cs")
        For Each member As String In {"Main", "Sum"}
            ' The first text item equal to the member's name; field 2 is its y position.
            Dim code As String() = items.First(Function(i) i(0) = "T" AndAlso i(11) = member)
            ' The last numeric text at or above the member's y is the nearest line number; with
            ' Print on and LineStep 1 every line has one, so an equal y means the member sits on a
            ' numbered line.
            Dim number As String() = items.Last(Function(i) i(0) = "T" AndAlso IsNumeric(i(11)) AndAlso Val(i(2)) <= Val(code(2)))
            Assert.Equal(code(2), number(2))
            ' A line item ("L") drawn above the member but less than 400 units higher is taken as
            ' its divider.
            Assert.Contains(items, Function(i) i(0) = "L" AndAlso Val(i(2)) < Val(code(2)) AndAlso Val(i(2)) > Val(code(2)) - 400)
        Next
    End Sub

    <Fact>
    Public Sub JSharpFilePreviewsItsKeywordsAndADividerBeforeEachMethod()
        Dim items As List(Of String()) = PreviewItem("JsApp/Counter.jsl")
        AssertFont(items, "boolean", enFONTS.FONT_KEYWORD)
        ' The lines of add and isEmpty, each after a divider.
        For Each number As String In {"00008", "00013"}
            ' Line numbers are drawn as five zero-padded digits; the item drawn just before the
            ' first "00008" (or "00013") must be a line.
            Assert.Equal("L", items(items.FindIndex(Function(i) i(0) = "T" AndAlso i(11) = number) - 1)(0))
        Next
    End Sub

    <Fact>
    Public Sub WebSitePreviewsItsPagesAndStyleSheets()
        ' With the solution scope, the page and its style sheet are drawn in the same preview.
        Dim items As List(Of String()) = PreviewItem("WebSite/Default.aspx", enPrintWhat.pwCurrentSolution)
        AssertFont(items, "form", enFONTS.FONT_HTML_ELEMENT_NAME)
        AssertFont(items, "margin", enFONTS.FONT_CSS_PROPERTY_NAME)
    End Sub

    Private Shared Sub AssertFont(items As List(Of String()), text As String, font As enFONTS)
        ' The font name equals the enFONTS key only because PreviewItem renamed every font to its
        ' key.
        Assert.Contains(items, Function(i) i(0) = "T" AndAlso i(11) = text AndAlso i(7) = g_ObjFonts.Font(font).Name)
    End Sub

    ''' <summary>The text of the item drawn just before the first run of the given texts.</summary>
    Private Shared Function TextBefore(items As List(Of String()), ParamArray texts As String()) As String
        ' Only text items are kept, in drawing order.
        Dim t As List(Of String) = items.Where(Function(i) i(0) = "T").Select(Function(i) i(11)).ToList()
        ' Starts run from 1 to t.Count - texts.Length, so every match has an item before it and
        ' fits inside t; e.g. t = {" ", "<", "asp:Label"} with two texts tries only n = 1 and
        ' returns t(0). First throws when the texts never occur.
        Dim k As Integer = Enumerable.Range(1, t.Count - texts.Length).First(Function(n) t.Skip(n).Take(texts.Length).SequenceEqual(texts))
        Return t(k - 1)
    End Function

End Class

Friend Module Previewing

    ''' <summary>
    ''' Opens a sample file, previews Scope (its item by default) with numbered lines, and returns
    ''' the drawn items (SaveDoc's fields: kind, x, y, w, h, colour, fill, font, size, style, angle,
    ''' text). Each font is renamed after its key first, so an item's font tells which it was.
    ''' </summary>
    Friend Function PreviewItem(file As String, Optional scope As enPrintWhat = enPrintWhat.pwCurrentProjectItem) As List(Of String())
        Dim ide As IdeHost.Ide = StartIde(file)
        Dim saved As String = Path.GetTempFileName()
        Try
            ' Renamed before any output, so every item drawn afterwards carries the key of its
            ' font.
            For Each key As String In g_ObjFonts.Keys()
                g_ObjFonts.Font(key).Name = key
            Next
            g_objOptions.General.PrintWhat = scope
            g_objOptions.LineNumbers.Print = True
            g_objOptions.LineNumbers.LineStep = 1
            g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER_START_OF_PROJECT_ITEM
            ' HTML and CSS tab sizes differ (5 and 3), so the tests can tell which setting a tab
            ' was drawn with.
            g_objOptions.HTMLTabSize = 5
            g_objOptions.CSSTabSize = 3
            ' The preview is drawn into g_vsPrinter, and SaveDoc then writes it out as text.
            g_objCodeProcessor.OutputSourceCode(enOutputType.otPreview)
            g_vsPrinter.SaveDoc(saved)
            ' Skip(1) drops the file's first line; rows are split on tabs and those with fewer
            ' than eight fields are dropped.
            Return IO.File.ReadAllLines(saved).Skip(1).Select(Function(l) l.Split(ControlChars.Tab)).Where(Function(f) f.Length >= 8).ToList()
        Finally
            ' Runs even when output or reading throws, so no temporary file or running IDE is left
            ' behind.
            IO.File.Delete(saved)
            StopIde(ide)
        End Try
    End Function

End Module
