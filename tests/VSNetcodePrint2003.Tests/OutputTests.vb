Imports System.Reflection
Imports System.Windows.Forms
Imports VSNetcodePrint2003
Imports VSPrinter7Lib

''' <summary>Print, preview and export of the sample solution through OutputSourceCode, unregistered.</summary>
Public Class OutputTests
    ''' <summary>
    ''' Every unregistered output carries this text, and the tests look for it on preview pages, in
    ''' printed text and in exported files.
    ''' </summary>
    Const Watermark As String = "Evaluation Version"

    ' Answers the export dialog with the format, no viewer, and hands on the file name it offered.
    Friend Shared Sub AnswerExport(format As ExportFormatSettings, exported As Action(Of String))
        ' TestHost calls the handler for each modal form. Forms other than frmExport are left
        ' alone, and the watcher then cancels them.
        DialogHandler = Sub(f)
                            Dim dialog As frmExport = TryCast(f, frmExport)
                            If dialog Is Nothing Then Exit Sub
                            ' Only the radio button matching the format ends up checked. Clearing
                            ' the viewer box keeps the exported file from being opened.
                            dialog.rbtnPDF.Checked = (format = ExportFormatSettings.vpxPDF)
                            dialog.rbtnRtf.Checked = (format = ExportFormatSettings.vpxRTF)
                            dialog.rbtnHTMLPlain.Checked = (format = ExportFormatSettings.vpxDHTML)
                            dialog.rbtnHTMLPaged.Checked = (format = ExportFormatSettings.vpxPagedDHMTL)
                            dialog.chkViewExportedFile.Checked = False
                            ' The offered file name is read before OK is clicked, so the test
                            ' learns where the export will be written.
                            exported(dialog.txtFileName.Text)
                            dialog.cmdOK.PerformClick()
                        End Sub
    End Sub

    <Fact>
    Public Sub PreviewShowsTheSourcesOfBothProjectsOnNumberedPages()
        ' The setup does nothing, so the scope stays the current solution that TestHost.Preview
        ' sets.
        Preview(Sub(ide)
                End Sub,
                Sub()
                    Assert.True(Application.OpenForms.OfType(Of frmPreview)().Single().Visible)
                    ' Both projects' sources together fill at least three pages.
                    Assert.True(g_vsPrinter.PageCount >= 3)
                    Assert.True(g_vsPrinter.get_FindText("Return Value * Factor") > 0)
                    Assert.True(g_vsPrinter.get_FindText("return a + b;") > 0)
                    ' Preview is not cut, but every page carries the evaluation watermark.
                    For page As Integer = 1 To g_vsPrinter.PageCount
                        ' This overload searches only the range from page to page and returns the
                        ' page of the match. Equality with the loop variable therefore shows that
                        ' each page holds the watermark.
                        Assert.Equal(page, g_vsPrinter.get_FindText(Watermark, False, page, page))
                    Next
                End Sub)
    End Sub

    <Fact>
    Public Sub PreviewWindowPagesZoomsAndPrintsTwoPagesUnregistered()
        Dim ide As IdeHost.Ide = StartIde()
        ' The print file named by VSPRINTER_PRINT_FILE receives the printed text, and the test
        ' reads its page markers.
        Dim printed As String = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("VSPRINTER_PRINT_FILE", printed)
        Try
            g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentSolution
            g_objCodeProcessor.OutputSourceCode(enOutputType.otPreview, Nothing)
            Dim preview As frmPreview = Application.OpenForms.OfType(Of frmPreview)().Single()
            Dim pages As Integer = g_vsPrinter.PageCount

            ' Last and then Previous lands on pages - 1, and the label reads "n of m". With 5
            ' pages, for example, it reads "4 of 5".
            preview.cmdPageLast.PerformClick()
            preview.cmdPagePrevious.PerformClick()
            Assert.Equal(pages - 1, CInt(g_vsPrinter.PreviewPage))
            Assert.Equal((pages - 1) & " of " & pages, preview.lblPage.Text)
            ' Previous on page 1 stays there, so Next then gives page 2.
            preview.cmdFirstPage.PerformClick()
            preview.cmdPagePrevious.PerformClick()
            preview.cmdPageNext.PerformClick()
            Assert.Equal(2, CInt(g_vsPrinter.PreviewPage))
            preview.cmdFullPage.PerformClick()
            Assert.Equal(ZoomModeSettings.zmWholePage, g_vsPrinter.ZoomMode)
            ' A zoom the user makes on the page turns the mode to Percentage and keeps that zoom.
            g_vsPrinter.Zoom = 120
            ' This invokes the non-public RaiseOnAfterUserZoom through reflection, so the preview
            ' handles a zoom as if the user made it. The mode combo shows index 0, the zoom stays
            ' 120 and the zoom box reads "120%".
            g_vsPrinter.GetType().GetMethod("RaiseOnAfterUserZoom", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g_vsPrinter, {g_vsPrinter, EventArgs.Empty})
            Assert.Equal({"0", "120", "120%"}, {CStr(preview.cmbZoomMode.SelectedIndex), CStr(g_vsPrinter.Zoom), preview.cmbZoom.Text})
            ' With mode index 0, picking "150%" in the zoom box sets the printer zoom to 150.
            preview.cmbZoomMode.SelectedIndex = 0
            preview.cmbZoom.SelectedItem = "150%"
            Assert.Equal(150.0, g_vsPrinter.Zoom)

            ' Printed from the preview while unregistered, the output holds page 2 but stops
            ' before page 3.
            preview.cmdPrint.PerformClick()
            Dim text As String = File.ReadAllText(printed)
            Assert.Contains("--- Page 2 ---", text)
            Assert.DoesNotContain("--- Page 3 ---", text)

            ' A printer that fails is reported, and the page and the Print button come back.
            Environment.SetEnvironmentVariable("VSPRINTER_PRINT_FILE", Path.GetTempPath())
            preview.cmdPrint.PerformClick()
            Assert.Contains(ShownDialogs, Function(d) d.Contains("Error"))
            Assert.True(preview.cmdPrint.Enabled AndAlso g_vsPrinter.Visible)
        Finally
            ' Clearing the variable keeps later tests from printing into the deleted file.
            Environment.SetEnvironmentVariable("VSPRINTER_PRINT_FILE", Nothing)
            File.Delete(printed)
            StopIde(ide)
        End Try
    End Sub

    <Fact>
    Public Sub ExcludedFilesAreNotPrinted()
        ' One pattern a line, matched against the file's path or name, blanks round it ignored.
        Preview(Sub(ide) g_objOptions.ExcludeFiles = "*/VbApp/*.xml" & vbCrLf & "  Class1.vb  ",
                Sub()
                    ' Class1.vb is matched by name, so its Area body is missing. The xml file
                    ' under VbApp is matched by path, so "<settings>" is missing. Module1.vb
                    ' matches neither pattern and still prints.
                    Assert.Equal(0, g_vsPrinter.get_FindText("Return m_Width * m_Height"))
                    Assert.Equal(0, g_vsPrinter.get_FindText("<settings>"))
                    Assert.True(g_vsPrinter.get_FindText("Return Value * Factor") > 0)
                End Sub)
    End Sub

    <Fact>
    Public Sub ThePageLayoutOptionsSetUpThePrinter()
        Preview(Sub(ide)
                    With g_objOptions.PageLayout
                        .Orientation = OrientationSettings.orLandscape
                        .Columns = 2
                        .MeasuringSystem = "Centimeters"
                        .MarginLeft = 2.54
                        .MarginTop = 1
                    End With
                End Sub,
                Sub()
                    Assert.Equal(OrientationSettings.orLandscape, g_vsPrinter.Orientation)
                    Assert.Equal(2, CInt(g_vsPrinter.Columns))
                    ' Centimetre margins become twips at 1440 per inch. A left margin of 2.54 cm
                    ' is one inch, or 1440. A top margin of 1 cm is 1440 / 2.54, about 566.929,
                    ' and the comparison uses three decimals.
                    Assert.Equal(1440.0, CDbl(g_vsPrinter.MarginLeft), 3)
                    Assert.Equal(1440 / 2.54, CDbl(g_vsPrinter.MarginTop), 3)
                End Sub)
    End Sub

    <Fact>
    Public Sub PrintWritesTheFirstThreePagesOnly()
        Dim ide As IdeHost.Ide = StartIde()
        Dim printed As String = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("VSPRINTER_PRINT_FILE", printed)
        Try
            g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentSolution
            ' otPrint goes straight to the print file. The asserts show an unregistered run
            ' carries the watermark, stops before page 4, and opens no preview form.
            g_objCodeProcessor.OutputSourceCode(enOutputType.otPrint, Nothing)

            Dim text As String = File.ReadAllText(printed)
            Assert.Contains("--- Page 1 ---", text)
            Assert.Contains("return a + b;", text)
            Assert.Contains(Watermark, text)
            Assert.DoesNotContain("--- Page 4 ---", text)
            Assert.Empty(Application.OpenForms.OfType(Of frmPreview)())
        Finally
            Environment.SetEnvironmentVariable("VSPRINTER_PRINT_FILE", Nothing)
            File.Delete(printed)
            StopIde(ide)
        End Try
    End Sub

    ''' <summary>
    ''' Each format leaves its own mark. PDF keeps the text in parentheses, RTF closes it with a
    ''' brace, plain DHTML puts it between tags, and paged DHTML writes a "Page 1 of" footer.
    ''' </summary>
    <Theory>
    <InlineData(ExportFormatSettings.vpxPDF, ".pdf", "(WriteLine)")>
    <InlineData(ExportFormatSettings.vpxRTF, ".rtf", "WriteLine}")>
    <InlineData(ExportFormatSettings.vpxDHTML, ".htm", ">WriteLine<")>
    <InlineData(ExportFormatSettings.vpxPagedDHMTL, ".htm", "Page 1 of ")>
    Public Sub ExportWritesTheChosenFormat(format As ExportFormatSettings, extension As String, expected As String)
        Dim exported As String = Nothing
        ' AnswerExport hooks the export dialog during setup, so OutputSourceCode finds its answer
        ' ready when the dialog opens.
        Preview(Sub(ide) AnswerExport(format, Sub(file) exported = file),
                Sub()
                    Assert.EndsWith(extension, exported)
                    ' The format chosen in the dialog is stored back into the options.
                    Assert.Equal(format, g_objOptions.Export.Format)
                    Dim text As String = File.ReadAllText(exported)
                    Assert.Contains(expected, text)
                    Assert.Contains(Watermark, text)
                End Sub, enOutputType.otExport)
    End Sub

    <Fact>
    Public Sub CancelledExportWritesNothing()
        Dim ide As IdeHost.Ide = StartIde()
        Try
            g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentSolution
            ' No DialogHandler is set, so the watcher cancels the export dialog and records its
            ' title, "Export", with its text.
            g_objCodeProcessor.OutputSourceCode(enOutputType.otExport, Nothing)

            Assert.Contains(ShownDialogs, Function(d) d.StartsWith("Export:"))
            Assert.Empty(Application.OpenForms.OfType(Of frmPreview)())
            ' After the cancel, the copied solution's top folder holds nothing but the .sln file,
            ' and the current operation is reset to NO_OPERATION.
            Assert.Empty(Directory.GetFiles(Path.GetDirectoryName(ide.DTE.Solution.FullName)).Where(Function(f) Not f.EndsWith(".sln")))
            Assert.Equal(enOperations.NO_OPERATION, g_CurrentOperation)
        Finally
            StopIde(ide)
        End Try
    End Sub

End Class
