Imports System.Reflection
Imports System.Windows.Forms
Imports VSNetcodePrint2003

''' <summary>The Options dialog: load and save through the form opened from the menu, Reset, the joined events.</summary>
Public Class OptionsDialogTests

    ' Clicks Options and runs Act once on the dialog; the watcher closes it afterwards unless Act pressed OK.
    Private Shared Sub WithOptionsDialog(ide As IdeHost.Ide, act As Action(Of frmOptions))
        ' Both locals are captured by the handler and read once Click returns.
        Dim failure As Exception = Nothing
        Dim done As Boolean = False
        ' DialogHandler is called for each dialog shown; done makes Act run once, and other forms
        ' are passed over.
        DialogHandler = Sub(f)
                            If done OrElse Not TypeOf f Is frmOptions Then Return
                            done = True
                            Try
                                ' The exception is caught here because the handler runs while the
                                ' dialog is open; it is thrown again after Click returns.
                                act(CType(f, frmOptions))
                            Catch ex As Exception
                                failure = ex
                            End Try
                        End Sub
        ide.Click("VS.NetcodePrint/Options")
        ' Reset so dialogs shown later are not handled by this lambda.
        DialogHandler = Nothing
        Assert.True(done, "the Options dialog did not open")
        ' The original exception is kept as the inner exception, so its stack trace survives.
        If failure IsNot Nothing Then Throw New Exception("In the Options dialog: " & failure.Message, failure)
    End Sub

    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        ' Calls the non-public On… method whose one parameter has the exact type of e, raising the
        ' event as user input would; if no such method exists, GetMethod returns Nothing and
        ' Invoke throws.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    <Fact>
    Public Sub OkSavesTheChangedFontMarginLineNumbersAndDivider()
        Dim ide As IdeHost.Ide = StartIde()
        Try
            ' The negated current value makes sure OK really changes the option.
            Dim numbers As Boolean = Not g_objOptions.LineNumbers.Print
            Dim fontFor As String = Nothing, bold As Boolean
            WithOptionsDialog(ide, Sub(f)
                                       ' Cleared first so that only Keyword is selected when the
                                       ' font settings are edited.
                                       f.lstFontFor.ClearSelected()
                                       f.lstFontFor.SelectedIndex = f.lstFontFor.FindStringExact("Keyword")
                                       fontFor = f.lstFontFor.Text
                                       f.cboFontSize.SelectedItem = "20"
                                       bold = Not f.tbrBold.Pushed
                                       f.tbrBold.Pushed = bold
                                       ' Setting Pushed does not run the toolbar's handler, so its
                                       ' ButtonClick is raised here.
                                       Raise(f.tbFontAttributes, "OnButtonClick", New ToolBarButtonClickEventArgs(f.tbrBold))
                                       ' An amount typed that is no number is refused with its message.
                                       f.txtTopMargin.NumericUpDown.Controls.OfType(Of TextBox)().Single().Text = "abc"
                                       Dim validating As New System.ComponentModel.CancelEventArgs
                                       Raise(f.txtTopMargin.NumericUpDown, "OnValidating", validating)
                                       Assert.True(validating.Cancel)
                                       Assert.Equal("Non numeric value", f.txtTopMargin.ErrorProvider.GetError(f.txtTopMargin.NumericUpDown))
                                       ' A valid value is set afterwards so OK can save it; 1.25
                                       ' is checked after the dialog closes.
                                       f.txtTopMargin.Value = 1.25D
                                       f.chkPrintLineNumbers.Checked = numbers
                                       ' Index 1 is the class-module divider and cboDividerLines
                                       ' index 2 gives thickness 3.0, as the assertions below
                                       ' check.
                                       f.lstDividerFor.SelectedIndex = 1
                                       f.rbtnDividerLine.Checked = True
                                       f.cboDividerLines.SelectedIndex = 2
                                       ' OK closes the dialog itself, so the watcher does not
                                       ' close it.
                                       f.cmdOK.PerformClick()
                                   End Sub)
            Assert.Equal(1.25, g_objOptions.PageLayout.MarginTop)
            Assert.Equal(numbers, g_objOptions.LineNumbers.Print)
            Assert.Equal(enDividerKind.DIVIDER_LINE, g_objOptions.Dividers(enDividers.CLASS_MODULES).Kind)
            Assert.Equal(3.0, g_objOptions.Dividers(enDividers.CLASS_MODULES).Line.Thickness)
            Assert.Equal(20, g_ObjFonts.Font(fontFor).Size)
            Assert.Equal(bold, g_ObjFonts.Font(fontFor).Bold)
            ' No dialog other than Options, such as an error message, was shown.
            Assert.Empty(ShownDialogs.Where(Function(d) Not d.StartsWith(g_frmOptions.Text)))
        Finally
            StopIde(ide)
        End Try
    End Sub

    <Fact>
    Public Sub ResetBringsBackTheShippedDefaultsAndTheTreeShowsEachTab()
        Dim ide As IdeHost.Ide = StartIde()
        Try
            ' Margin and divider are changed before Reset so its effect can be seen; the user name
            ' checks that Reset leaves registration as it is.
            g_objOptions.PageLayout.MarginLeft = 2.5
            g_objOptions.Dividers(enDividers.PROCEDURES).Kind = enDividerKind.DIVIDER_NONE
            g_objOptions.Registeration.UserName = "Tester"
            Dim shown As Decimal
            WithOptionsDialog(ide, Sub(f)
                                       f.cmdResetDefaults.PerformClick()
                                       ' The margin shown on the form right after Reset, compared
                                       ' below with the shipped default.
                                       shown = f.txtLeftMargin.Value
                                       ' Each tab is reached from its node of the tree, and the tree follows the tab.
                                       f.trwOptions.SelectedNode = f.trwOptions.Nodes("tbMain_PageMargins")
                                       Assert.Same(f.tbMain_PageMargins, f.tbMain.SelectedTab)
                                       f.tbMain.SelectedTab = f.tbMain_Fonts
                                       Assert.Equal("tbMain_Fonts", f.trwOptions.SelectedNode.Name)
                                   End Sub)
            Dim defaults As New clsOptions
            ' The shipped defaults file serves as the reference Reset must match.
            Assert.True(defaults.LoadOptions(Path.Combine(OutDir, "config", "defaults.xml"), True))
            Assert.Equal(defaults.PageLayout.MarginLeft, g_objOptions.PageLayout.MarginLeft)
            Assert.Equal(CDec(defaults.PageLayout.MarginLeft), shown)
            Assert.Equal(defaults.Dividers(enDividers.PROCEDURES).Kind, g_objOptions.Dividers(enDividers.PROCEDURES).Kind)
            Assert.Equal("Tester", g_objOptions.Registeration.UserName)
        Finally
            StopIde(ide)
        End Try
    End Sub

    <Fact>
    Public Sub TheJoinedEventsSetTheirOptions()
        Dim ide As IdeHost.Ide = StartIde()
        Try
            g_objOptions.LineNumbers.Print = True
            g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER_START_OF_PROCEDURE
            g_objOptions.Header.Left = "Sample header"
            g_objOptions.Footer.Right = "Sample footer"
            ' On the form OnConnection made (not shown), so each redraw of the sample runs to its end.
            Dim f As frmOptions = g_frmOptions
            ' A divider change redraws the sample: lines numbered from 1, the page's header and footer.
            g_LineNumber = 50
            ' g_LineNumber is preset to 50; index 0 is the procedures divider, and the redraw must
            ' number the sample from "00001", so "00050" must be absent.
            f.lstDividerFor.SelectedIndex = 0
            f.rbtnDividerNone.Checked = True
            Assert.Equal(enDividerKind.DIVIDER_NONE, g_objOptions.Dividers(enDividers.PROCEDURES).Kind)
            Assert.Equal(1, f.vsPrinter.get_FindText("00001"))
            Assert.Equal(1, f.vsPrinter.get_FindText("Public Function Add(ByVal a As Integer"))
            Assert.Equal(0, f.vsPrinter.get_FindText("00050"))
            Assert.Equal(1, f.vsPrinter.get_FindText("Sample header"))
            Assert.Equal(1, f.vsPrinter.get_FindText("Sample footer"))

            ' None first, so choosing Smart is a real change and its handler runs.
            f.optCSharpIndentStyleNone.Checked = True
            f.optCSharpIndentStyleSmart.Checked = True
            f.txtBasicIndentSize.Value = 7
            f.txtJSharpTabSize.Value = 6
            Assert.Equal(EnvDTE.vsIndentStyle.vsIndentStyleSmart, g_objOptions.CSharpIndentStyle)
            Assert.Equal(7, g_objOptions.BasicIndentSize)
            Assert.Equal(6, g_objOptions.JSharpTabSize)

            f.txtCoversheetFileName.Text = "cover.rtf"
            ' The file names are stored when the text box is left, so Leave is raised after
            ' typing.
            Raise(f.txtCoversheetFileName, "OnLeave", EventArgs.Empty)
            f.txtWatermarkBitmapFile.Text = "mark.bmp"
            Raise(f.txtWatermarkBitmapFile, "OnLeave", EventArgs.Empty)
            Assert.Equal("cover.rtf", g_objOptions.General.CoverSheetFileName)
            Assert.Equal("mark.bmp", g_objOptions.General.WatermarkBitmapFile)

            ' Clicking Right pushes its button, releases Left and stores "Right".
            Raise(f.tbAlignment, "OnButtonClick", New ToolBarButtonClickEventArgs(f.tbRightAlignBitmap))
            Assert.Equal("Right", g_objOptions.Bitmaps.Alignment)
            Assert.True(f.tbRightAlignBitmap.Pushed And Not f.tbLeftAlignBitmap.Pushed)
        Finally
            StopIde(ide)
        End Try
    End Sub

End Class
