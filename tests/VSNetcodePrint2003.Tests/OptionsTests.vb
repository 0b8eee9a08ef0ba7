Imports System.Drawing
Imports Microsoft.VisualStudio.CommandBars
Imports VSNetcodePrint2003
Imports VSNetcodePrint2003.Main
Imports VSPrinter7Lib

''' <summary>The options file (load, save, single values) and the trace level it sets.</summary>
Public Class OptionsTests

    ''' <summary>
    ''' The options file shipped in the test output directory.
    ''' </summary>
    Private Shared ReadOnly Shipped As String = Path.Combine(OutDir, "config", "options.xml")

    Private Shared Function CopyOfShipped(Optional ByVal traceLevel As String = "0") As String
        Dim file As String = Path.GetTempFileName()
        ' Only the exact text <Trace Level="0" is replaced; if the shipped file lacks it, the copy
        ' is unchanged.
        IO.File.WriteAllText(file, IO.File.ReadAllText(Shipped).Replace("<Trace Level=""0""", "<Trace Level=""" & traceLevel & """"))
        Return file
    End Function

    <Fact>
    Public Sub EveryGroupRoundTripsThroughTheFile()
        ' Trace level 1 in the copy lets the last assertion show that values clsOptions does not
        ' hold survive a save.
        Dim file As String = CopyOfShipped("1")
        Try
            Dim o As New clsOptions
            Assert.True(o.LoadOptions(file, True))
            o.General.PrintWhat = enPrintWhat.pwProjectDetails
            o.LineNumbers.LineStep = 5
            o.Toolbar.Position = MsoBarPosition.msoBarLeft
            o.Export.Format = ExportFormatSettings.vpxRTF
            o.Registeration.UserName = "User"
            o.Indenting.CSS.FormatSourceCode = True
            o.Preview.Zoom = 75.5
            o.Bitmaps.Directory = "/bitmaps"
            o.Printer.PaperSize = 9
            o.PageLayout.MarginLeft = 1.25
            o.Header.Left = "<Today>"
            o.Footer.Right = "Right"
            o.ConnectingLines.Color = Color.FromArgb(1, 2, 3)
            o.Dividers(enDividers.NAMESPACES).Kind = enDividerKind.DIVIDER_NEW_PAGE
            o.Dividers(enDividers.CLASS_MODULES).Line.Thickness = 3
            o.CSSTabSize = 8
            o.HTMLIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleNone
            o.ExcludeFiles = "*.a" & vbCrLf & "*.b"
            g_ObjFonts.Font(enFONTS.FONT_KEYWORD).Bold = True
            g_ObjFonts.Font(enFONTS.FONT_KEYWORD).Foreground = Color.Purple
            ' Saves to the file it loaded, which the second object reads back.
            o.SaveOptions()

            ' Fonts are cleared so their values must come back from the file, not from memory.
            g_ObjFonts.RemoveAll()
            Dim r As New clsOptions
            Assert.True(r.LoadOptions(file, True))
            Assert.Equal(enPrintWhat.pwProjectDetails, r.General.PrintWhat)
            Assert.Equal(5, r.LineNumbers.LineStep)
            Assert.Equal(MsoBarPosition.msoBarLeft, r.Toolbar.Position)
            Assert.Equal(ExportFormatSettings.vpxRTF, r.Export.Format)
            Assert.Equal("User", r.Registeration.UserName)
            Assert.True(r.Indenting.CSS.FormatSourceCode)
            Assert.Equal(75.5, r.Preview.Zoom)
            Assert.Equal("/bitmaps", r.Bitmaps.Directory)
            Assert.Equal(9, r.Printer.PaperSize)
            Assert.Equal(1.25, r.PageLayout.MarginLeft)
            Assert.Equal("<Today>", r.Header.Left)
            Assert.Equal("Right", r.Footer.Right)
            Assert.Equal(Color.FromArgb(1, 2, 3).ToArgb(), r.ConnectingLines.Color.ToArgb())
            Assert.Equal(enDividerKind.DIVIDER_NEW_PAGE, r.Dividers(enDividers.NAMESPACES).Kind)
            Assert.Equal(3.0, r.Dividers(enDividers.CLASS_MODULES).Line.Thickness)
            Assert.Equal(8, r.CSSTabSize)
            Assert.Equal(EnvDTE.vsIndentStyle.vsIndentStyleNone, r.HTMLIndentStyle)
            Assert.Equal("*.a" & vbCrLf & "*.b", r.ExcludeFiles)
            Assert.True(g_ObjFonts.Font(enFONTS.FONT_KEYWORD).Bold)
            Assert.Equal(Color.Purple, g_ObjFonts.Font(enFONTS.FONT_KEYWORD).Foreground)
            ' A font not changed keeps its shipped name after the round trip.
            Assert.Equal("Courier New", g_ObjFonts.Font(enFONTS.FONT_TEXT).Name)
            ' What the options object does not hold stays in the file.
            Assert.Equal(1, r.LoadOption("Options/Trace", "Level", 0, -1, -1))
        Finally
            ' Reloading the shipped file puts the shared options and fonts back for the other
            ' tests.
            Call New clsOptions().LoadOptions(Shipped, False)
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub LoadOptionKeepsBounds()
        Dim file As String = CopyOfShipped("5")
        Try
            Dim o As New clsOptions
            Assert.True(o.LoadOptions(file, True))
            ' -1 means no bound: 5 comes back as it is, is clamped to the upper bound 1, and is
            ' raised to the lower bound 7.
            Assert.Equal(5, o.LoadOption("Options/Trace", "Level", 0, -1, -1))
            Assert.Equal(1, o.LoadOption("Options/Trace", "Level", 0, 0, 1))
            Assert.Equal(7, o.LoadOption("Options/Trace", "Level", 0, 7, -1))
            ' A missing element, an unusable value, or an object that has loaded no file all give
            ' the default 3.
            Assert.Equal(3, o.LoadOption("Options/Missing", "Level", 3, -1, -1))
            Assert.Equal(3, o.LoadOption("Options/General", "PrintTOC", 3, -1, -1))
            Assert.Equal(3, New clsOptions().LoadOption("Options/Trace", "Level", 3, -1, -1))
        Finally
            Call New clsOptions().LoadOptions(Shipped, False)
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub TraceLevelOneTurnsTracingOnInOnConnection()
        Dim trace As String = Path.Combine(OutDir, "trace.log")
        Dim original As String = IO.File.ReadAllText(Shipped)
        Try
            ' Deleted first, so a trace file found later can only come from this test.
            IO.File.Delete(trace)
            ' At level 0 a full start and stop writes no trace file.
            StopIde(StartIde())
            Assert.False(IO.File.Exists(trace))

            ' The shipped file itself is changed because OnConnection reads its options from
            ' there.
            IO.File.WriteAllText(Shipped, original.Replace("<Trace Level=""0""", "<Trace Level=""1"""))
            Dim ide As IdeHost.Ide = StartIde()
            StopIde(ide)
            Dim lines As String = IO.File.ReadAllText(trace)
            Assert.Contains("Connect.OnConnection", lines)
            Assert.Contains("Entry OnConnection", lines)
            Assert.Contains("Initialise installed languages", lines)
        Finally
            ' Tracing is turned off and the shipped file restored, so other tests run untraced.
            g_objTrace.SetTrace() = False
            IO.File.WriteAllText(Shipped, original)
            IO.File.Delete(trace)
        End Try
    End Sub

End Class
