Imports System.Threading
Imports Microsoft.VisualStudio.CommandBars
Imports VSNetcodePrint2003

''' <summary>The add-in's menu and toolbar, clicked through the IDE stand-in, reach their handlers' jobs.</summary>
Public Class MenuTests

    <Fact>
    Public Sub MenuEntryRunsItsOutputForItsScopeThenNagOffersRegister()
        Dim ide As IdeHost.Ide = StartIde("VbApp/Module1.vb", 10)
        Try
            ' The click path names the command bar, then the submenu, then the entry.
            ide.Click("VS.NetcodePrint/Preview/Current Project")

            Assert.Equal(enPrintWhat.pwCurrentProject, g_objOptions.General.PrintWhat)
            ' FindText above zero means the text is in the preview; the C# line is absent because
            ' only the Basic sample's project is output.
            Assert.True(g_vsPrinter.get_FindText("Return Value * Factor") > 0)
            Assert.Equal(0, CInt(g_vsPrinter.get_FindText("return a + b;")))
            ' The evaluation nag is among the dialogs shown during the output.
            Assert.Contains(ShownDialogs, Function(d) d.StartsWith("VS.NETcodePrint Evaluation Version"))

            ' The nag's Register button opens the Register form (the watcher closes it).
            Using nag As New frmRegisterNag
                ' Shown modelessly, so its Register button can be clicked from here.
                nag.Show()
                nag.cmdRegister.PerformClick()
            End Using
            Assert.StartsWith("Register VS.NETcodePrint", ShownDialogs.Last())
        Finally
            StopIde(ide)
        End Try
    End Sub

    <Fact>
    Public Sub ToolbarComboAndButtonsReachTheirHandlers()
        Dim ide As IdeHost.Ide = StartIde()
        Dim printed As String = Path.GetTempFileName()
        Try
            ide.Click("VSNetcodePrintToolbar/Print What?/Current Class")
            Assert.Equal(enPrintWhat.pwCurrentClass, g_objOptions.General.PrintWhat)

            ' Cleared so that Single proves Register opened exactly one dialog.
            ShownDialogs.Clear()
            ide.Click("VSNetcodePrintToolbar/Register")
            Assert.StartsWith("Register VS.NETcodePrint", ShownDialogs.Single())
            ide.Click("VSNetcodePrintToolbar/Options")
            ' Options is the second dialog since the clear; dialog records start with the form's
            ' title and a colon.
            Assert.StartsWith(g_frmOptions.Text & ":", ShownDialogs(1))

            ' Preview and Print output the chosen scope; Export asks for its file; Custom Selection and
            ' Help open their windows (Help, with no viewer here, Mono's message).
            ide.Click("VSNetcodePrintToolbar/Print What?/Current Solution")
            ide.Click("VSNetcodePrintToolbar/Preview")
            Assert.True(g_vsPrinter.get_FindText("return a + b;") > 0)
            ' The printer writes its printed output to the file this variable names, which the
            ' test then reads.
            Environment.SetEnvironmentVariable("VSPRINTER_PRINT_FILE", printed)
            ide.Click("VSNetcodePrintToolbar/Print")
            Assert.Contains("return a + b;", File.ReadAllText(printed))
            ShownDialogs.Clear()
            ' Cleared before Export so its file prompt is the first dialog recorded.
            ide.Click("VSNetcodePrintToolbar/Export")
            Assert.StartsWith("Export:", ShownDialogs(0))
            ide.Click("VSNetcodePrintToolbar/Custom Selection")
            Assert.True(g_wndCustomSelection.Visible)
            ShownDialogs.Clear()
            ide.Click("VSNetcodePrintToolbar/Help")
            Assert.NotEmpty(ShownDialogs)
        Finally
            ' Cleared so later tests print in the usual way.
            Environment.SetEnvironmentVariable("VSPRINTER_PRINT_FILE", Nothing)
            File.Delete(printed)
            StopIde(ide)
        End Try
    End Sub

    <Fact>
    Public Sub ShowToolbarRemovesAndRebuildsTheToolbar()
        Dim ide As IdeHost.Ide = StartIde()
        Dim bars As CommandBars = CType(ide.DTE.CommandBars, CommandBars)
        ' The lambda checks the command bars anew on each call, after every toggle.
        Dim HasToolbar = Function() bars.Cast(Of CommandBar)().Any(Function(b) b.Name = "VSNetcodePrintToolbar")
        Try
            ' Show Toolbar toggles: the first click removes the toolbar and clears Toolbar.Create,
            ' and the second rebuilds it and sets the option again.
            ide.Click("VS.NetcodePrint/Show Toolbar")
            Assert.False(HasToolbar())
            Assert.False(g_objOptions.Toolbar.Create)

            ide.Click("VS.NetcodePrint/Show Toolbar")
            Assert.True(HasToolbar())
            Assert.True(g_objOptions.Toolbar.Create)
        Finally
            StopIde(ide)
        End Try
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpFileAndAboutShowsTheVersion()
        Dim ide As IdeHost.Ide = StartIde()
        Dim viewer As String = Path.GetTempFileName()
        Dim opened As String = viewer & ".out"
        ' This shell script stands in as the help viewer and writes its first argument, the opened
        ' file's path, into the .out file.
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & opened & """" & vbLf)
        ' The script must be executable before the help viewer can run it.
        System.Diagnostics.Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Try
            ide.Click("VS.NetcodePrint/Help")
            ' The viewer runs in its own process, so the test polls for up to 50 × 100 ms = 5
            ' seconds.
            For i As Integer = 1 To 50
                If File.Exists(opened) AndAlso File.ReadAllText(opened) <> "" Then Exit For
                Thread.Sleep(100)
            Next
            Assert.Equal(Path.Combine(OutDir, "VSNETcodePrint.chm"), File.ReadAllText(opened).Trim())

            ShownDialogs.Clear()
            ide.Click("VS.NetcodePrint/About")
            ' The About entry shows exactly one dialog, whose title and text carry
            ' g_ProductVersion.
            Assert.Equal({"About VS.NETcodePrint: VS.NETcodePrint " & g_ProductVersion}, ShownDialogs)
        Finally
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Nothing)
            File.Delete(viewer)
            File.Delete(opened)
            StopIde(ide)
        End Try
    End Sub

End Class
