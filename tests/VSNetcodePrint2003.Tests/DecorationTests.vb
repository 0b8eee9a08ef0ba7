Imports System.Drawing
Imports VSNetcodePrint2003

''' <summary>
''' The decorations of a preview of the sample solution (contents, index, connecting lines, header
''' and footer, coversheet, watermark, comment pictures), and the rules of the connecting lines.
''' </summary>
Public Class DecorationTests
    ''' <summary>
    ''' An unusual colour, so connecting lines can be told from other lines in the saved document.
    ''' As an OLE colour it is 1 + 2×256 + 3×65536 = 197121.
    ''' </summary>
    Shared ReadOnly LineColor As Color = Color.FromArgb(1, 2, 3)

    ' The items of one kind (L line, P picture) that the document holds, as SaveDoc writes them:
    ' page, x, y, width, height, colour.
    Private Shared Function Items(kind As String) As List(Of Double())
        Dim file As String = Path.GetTempFileName()
        Dim page As Integer = 0
        Items = New List(Of Double())
        g_vsPrinter.SaveDoc(file)
        For Each line As String In IO.File.ReadAllLines(file)
            ' Each line holds tab-separated fields. A "Page" line starts a new page, so items
            ' after the first one get page numbers counted from 1. Val turns a field that is not a
            ' number into 0.
            Dim f As String() = line.Split(vbTab(0))
            If f(0) = "Page" Then page += 1
            If f(0) = kind Then Items.Add({page, Val(f(1)), Val(f(2)), Val(f(3)), Val(f(4)), Val(f(5))})
        Next
        IO.File.Delete(file)
    End Function

    Private Shared Function ConnectingLines() As List(Of Double())
        Return Items("L").Where(Function(i) i(5) = ColorTranslator.ToOle(LineColor)).ToList()
    End Function

    Private Shared Function FindText(text As String, Optional first As Integer = 1, Optional last As Integer = 0) As Integer
        ' A last of 0 means search through the final page. Passing the same number as first and
        ' last limits the search to one page.
        If last = 0 Then last = g_vsPrinter.PageCount
        Return g_vsPrinter.get_FindText(text, True, first, last, 0)
    End Function

    <Fact>
    Public Sub ContentsPageListsTheMembersBeforeTheCode()
        Preview(Sub(ide) g_objOptions.General.PrintTOC = True,
                Sub()
                    Assert.Equal(1, FindText("Table of Contents"))
                    Assert.Equal(1, FindText("Function Twice"))
                    Assert.Equal(1, FindText("Class Class1"))
                    Assert.True(FindText("Return Value * Factor") > 1)
                End Sub)
    End Sub

    <Fact>
    Public Sub IndexAfterAnItemListsOnlyThatItemsWords()
        Preview(Sub(ide) g_objOptions.General.PrintProcedureIndex = enPrintProcedureIndex.pxa_END_OF_PROJECT_ITEM,
                Sub()
                    Dim code As Integer = FindText("Return m_Width * m_Height")
                    Dim index As Integer = FindText("Index", code + 1)
                    Assert.True(index > code)
                    Assert.True(FindText("m_Width", index, index) > 0)
                    Assert.Equal(0, FindText("Twice", index, index))
                    Assert.Equal(0, FindText("Function", index, index))
                    ' The next "Index" heading after the first index belongs to the next project
                    ' item.
                    Dim nextIndex As Integer = FindText("Index", index + 1)
                    Assert.True(FindText("Twice", nextIndex, nextIndex) > 0)
                    ' "Value" is in both items, but the next index lists only its own pages.
                    Assert.Equal(0, FindText(code & ", ", nextIndex, nextIndex))
                End Sub)
    End Sub

    <Fact>
    Public Sub ConnectingLinesJoinEachNestingOfBraces()
        Preview(Sub(ide)
                    g_objOptions.General.PrintConnections = True
                    g_objOptions.ConnectingLines.Color = LineColor
                End Sub,
                Sub()
                    ' The J# sample's braces are joined on its own page.
                    Dim lines As List(Of Double()) = ConnectingLines().Where(Function(l) l(0) <> FindText("isEmpty")).ToList()
                    Dim page As Integer = FindText("return a + b;")
                    ' Namespace, class and method braces, each level at its own indent.
                    Assert.True(lines.Count >= 3)
                    ' Every connecting line has width 0, so each is vertical. There are exactly
                    ' three distinct x positions, one for each brace level.
                    Assert.All(lines, Sub(l) Assert.Equal(page, l(0)))
                    Assert.All(lines, Sub(l) Assert.Equal(0.0, l(3)))
                    Assert.Equal(3, lines.Select(Function(l) l(1)).Distinct().Count())
                End Sub)
        ' Here only the colour is set and PrintConnections is not, so no line of that colour may
        ' appear.
        Preview(Sub(ide) g_objOptions.ConnectingLines.Color = LineColor, Sub() Assert.Empty(ConnectingLines()))
    End Sub

    <Fact>
    Public Sub HeaderAndFooterFillTheirTags()
        Preview(Sub(ide)
                    g_objOptions.Header.Left = "<Project Name>"
                    g_objOptions.Header.Right = "Printed <Short Date>"
                    g_objOptions.Footer.Centre = "Page <Page Number>"
                End Sub,
                Sub()
                    Dim last As Integer = g_vsPrinter.PageCount
                    ' Compares against today's short date, so a preview that runs across midnight
                    ' would not match.
                    Assert.Equal(1, FindText("Printed " & FormatDateTime(Now, DateFormat.ShortDate)))
                    Assert.Equal(1, FindText("Page 1"))
                    ' The search starts on the last page, so the footer found must be that page's
                    ' own number.
                    Assert.Equal(last, FindText("Page " & last, last))
                    Dim page As Integer = FindText("Return Value * Factor")
                    Assert.Equal(page, FindText("VbApp", page, page))
                    ' A sum of 0 means no raw tag text is left anywhere in the document.
                    Assert.Equal(0, FindText("<Project Name>") + FindText("<Short Date>") + FindText("<Page Number>"))
                End Sub)
    End Sub

    <Fact>
    Public Sub CoversheetComesFirstWithItsTagsFilled()
        ' The extension matters, because only .txt and .rtf cover files are accepted.
        Dim cover As String = Path.GetTempFileName() & ".txt"
        Dim pages As Integer
        ' Besides the solution and project tags, a tag named like an environment variable is
        ' filled from that variable's value, which is set on the next line.
        IO.File.WriteAllText(cover, "Cover of <Solution Name>" & vbLf & "<Project Name> for <H7_READER>")
        Environment.SetEnvironmentVariable("H7_READER", "the reviewer")
        Try
            Preview(Sub(ide) g_objOptions.General.CoverSheetFileName = cover,
                    Sub()
                        Dim solution As String = Path.GetFileName(g_CurrentSolution.FullName)
                        Assert.Equal(1, FindText("Cover of " & solution))
                        Assert.Equal(1, FindText(g_CurrentProject.Name & " for the reviewer"))
                        Assert.True(FindText("return a + b;") > 1)
                        ' The page count with the cover is kept. The run with the refused cover
                        ' must come out exactly one page shorter.
                        pages = g_vsPrinter.PageCount
                    End Sub)
            ' A file of another kind is refused with a message, and no cover page is added.
            IO.File.Move(cover, cover & ".doc")
            cover &= ".doc"
            Preview(Sub(ide) g_objOptions.General.CoverSheetFileName = cover,
                    Sub()
                        Assert.Contains(ShownDialogs, Function(d) d.Contains("must have .txt or .rtf extension"))
                        Assert.Equal(pages - 1, CInt(g_vsPrinter.PageCount))
                    End Sub)
        Finally
            ' Clears the variable so later tests see no value.
            Environment.SetEnvironmentVariable("H7_READER", Nothing)
            IO.File.Delete(cover)
        End Try
    End Sub

    <Fact>
    Public Sub WatermarkPictureIsOnEveryPage()
        Dim picture As String = Path.GetTempFileName() & ".bmp"
        ' Wider than the page, so it keeps its own width rather than stretching to the margin.
        Using bmp As New Bitmap(1000, 30)
            bmp.Save(picture)
        End Using
        Try
            Preview(Sub(ide) g_objOptions.General.WatermarkBitmapFile = picture,
                    Sub()
                        ' Every page holds at least one picture item, because each page number
                        ' appears among the pictures.
                        Assert.Equal(CInt(g_vsPrinter.PageCount), Items("P").Select(Function(i) i(0)).Distinct().Count())
                        ' Watermark pictures are picked out by the height they are drawn at, which
                        ' differs from the other pictures.
                        Dim watermarks As List(Of Double()) = Items("P").Where(Function(i) i(4) = 450).ToList()
                        Assert.True(watermarks.Count >= g_vsPrinter.PageCount)
                        Assert.All(watermarks, Sub(i) Assert.Equal(15000.0, i(3)))
                    End Sub)
        Finally
            IO.File.Delete(picture)
        End Try
    End Sub

    <Fact>
    Public Sub ImgTagInACommentDrawsThePictureOrPutsItsReferenceInHtml()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Dim exported As String = Nothing
        Dim setup As Action(Of IdeHost.Ide) =
            Sub(ide)
                Dim file As String = Path.Combine(Path.GetDirectoryName(ide.DTE.Solution.FullName), "CsApp", "Program.cs")
                ' Turns the sample's comment into an Img tag. Its relative SRC is looked up in
                ' Bitmaps.Directory, which the next line points at the folder holding logo.bmp.
                IO.File.WriteAllText(file, IO.File.ReadAllText(file).Replace("// add them", "// <Img SRC=""logo.bmp"">"))
                g_objOptions.Bitmaps.Directory = folder
                ' Records the name of the exported HTML file when an export run writes one.
                OutputTests.AnswerExport(VSPrinter7Lib.ExportFormatSettings.vpxDHTML, Sub(name) exported = name)
            End Sub
        Directory.CreateDirectory(folder)
        Using bmp As New Bitmap(48, 24)
            bmp.Save(Path.Combine(folder, "logo.bmp"))
        End Using
        Try
            ' Options' alignment: Left after the line numbers, Center between there and the right margin, Right ending at it.
            Dim x As New Dictionary(Of String, Double)
            ' Left must come first, because the expected Center position is computed from
            ' x("Left").
            For Each alignment As String In {"Left", "Center", "Right"}
                Preview(Sub(ide)
                            setup(ide)
                            g_objOptions.Bitmaps.Alignment = alignment
                        End Sub,
                        Sub()
                            Dim page As Integer = FindText("return a + b;")
                            Dim width As Integer = PixelsToTwips(48, enDirections.DIRECTION_X)
                            ' Finds the one picture on the code's page whose size matches the 48
                            ' by 24 pixel bitmap in twips, and keeps its x. Single fails if there
                            ' is none or more than one.
                            x(alignment) = Assert.Single(Items("P"), Function(i) i(0) = page AndAlso i(3) = width AndAlso i(4) = PixelsToTwips(24, enDirections.DIRECTION_Y))(1)
                            If alignment = "Right" Then Assert.Equal(CDbl(g_vsPrinter.PageWidth) - CDbl(g_vsPrinter.MarginRight), x(alignment) + width, 0)
                            ' The picture is centred between the Left position and the right
                            ' margin. For example, with Left 2000, a right edge of 11000 and width
                            ' 720, x is (2000 + 11000 − 720) / 2 = 6140.
                            If alignment = "Center" Then Assert.Equal((x("Left") + CDbl(g_vsPrinter.PageWidth) - CDbl(g_vsPrinter.MarginRight) - width) / 2, x(alignment), 0)
                        End Sub)
            Next
            ' The export run keeps the tag in the HTML, with its source resolved to the full path
            ' in the folder.
            Preview(setup, Sub() Assert.Contains("<img src=""" & folder & "\logo.bmp"">", IO.File.ReadAllText(exported)), enOutputType.otExport)
        Finally
            ' This is still Nothing if the export never reported a file.
            If exported IsNot Nothing Then IO.File.Delete(exported)
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub BasicBlocksNestBreakAroundTheirMiddleKeywordAndGoOnOverAPageBreak()
        Preview(Sub(ide)
                    ' Main's first line becomes nested blocks with an Else, a one-line If and a page break.
                    Dim file As String = Path.Combine(Path.GetDirectoryName(ide.DTE.Solution.FullName), "VbApp", "Module1.vb")
                    IO.File.WriteAllText(file, IO.File.ReadAllText(file).Replace("        Dim sb As New StringBuilder", String.Join(vbCrLf,
                        "        If b Then c = 1", "        If a Then", "            For i = 1 To 2", "                x = i", "            Next",
                        "        Else", "            c = 1", "            ' <NewPage>", "            c = 2", "        End If", "        Dim sb As New StringBuilder")))
                    ' Opens the rewritten file and prints only the current project item, so the
                    ' page layout depends on Module1.vb alone.
                    ide.Open("VbApp/Module1.vb", 1)
                    g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentProjectItem
                    g_objOptions.General.PrintConnections = True
                    g_objOptions.ConnectingLines.Color = LineColor
                End Sub,
                Sub()
                    ' The one-line If opens none; the If line stops above its Else, goes on below it to the
                    ' page's end and on from the next page's top; the For line is further in.
                    Dim lines As List(Of Double()) = ConnectingLines()
                    ' The total is three pieces of the outer If (above the Else, below it to the
                    ' page end, and the rest on page 2) plus one for the For.
                    Assert.Equal(4, lines.Count)
                    ' The outer pieces are those at the smallest x. They are sorted by page and
                    ' then by y, and page × 100000 keeps the page first as long as y stays below
                    ' 100000.
                    Dim outer As Double()() = lines.Where(Function(l) l(1) = lines.Min(Function(m) m(1))).OrderBy(Function(l) l(0) * 100000 + l(2)).ToArray()
                    Assert.Equal({1.0, 1.0, 2.0}, outer.Select(Function(l) l(0)))
                    ' The first piece ends before the second starts, which leaves the Else line
                    ' unjoined.
                    Assert.True(outer(0)(2) + outer(0)(4) < outer(1)(2))
                    ' The second piece ends at the bottom margin, and the third starts at the next
                    ' page's top margin.
                    Assert.Equal(CDbl(g_vsPrinter.PageHeight) - CDbl(g_vsPrinter.MarginBottom), outer(1)(2) + outer(1)(4), 3)
                    Assert.Equal(CDbl(g_vsPrinter.MarginTop), outer(2)(2))
                    Assert.True(lines.Max(Function(l) l(1)) > outer(0)(1))
                End Sub)
    End Sub

End Class
