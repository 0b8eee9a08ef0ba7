Imports System.Reflection
Imports System.Windows.Forms
Imports VSNetcodePrint2003

''' <summary>The Custom Selection tool window, opened from the menu: its tree, tick rules, output and saved selections.</summary>
Public Class CustomSelectionTests

    ''' <summary>
    ''' The menu click opens the tool window. Its object is then read from g_wndCustomSelection, so
    ''' the click must have set it.
    ''' </summary>
    Private Shared Function OpenWindow(ide As IdeHost.Ide) As CustomSelection
        ide.Click("VS.NetcodePrint/Custom Selection")
        Return CType(g_wndCustomSelection.Object, CustomSelection)
    End Function

    ' The node reached from the solution node by the texts of its descendants.
    Private Shared Function Node(cs As CustomSelection, ParamArray texts As String()) As TreeNode
        ' The path starts at the solution node. Each text must match exactly one child, because
        ' Single throws on none or several, so a wrong path fails the test at that step.
        Dim n As TreeNode = cs.trwSolution.Nodes(0)
        For Each t As String In texts
            n = n.Nodes.Cast(Of TreeNode)().Single(Function(c) c.Text = t)
        Next
        Return n
    End Function

    ''' <summary>
    ''' Lists the texts of ticked nodes depth-first, each node before its descendants. The order
    ''' matters, because the tests compare whole arrays.
    ''' </summary>
    Private Shared Function Ticked(n As TreeNode) As IEnumerable(Of String)
        Dim own As IEnumerable(Of String) = If(n.Checked, {n.Text}, {})
        Return own.Concat(n.Nodes.Cast(Of TreeNode)().SelectMany(AddressOf Ticked))
    End Function

    Private Shared Sub Click(bar As ToolBar, button As ToolBarButton)
        ' OnButtonClick is protected, so it is called by reflection. This raises the toolbar's
        ' ButtonClick exactly as a user's click would, and the toolbar need not be shown.
        bar.GetType().GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {New ToolBarButtonClickEventArgs(button)})
    End Sub

    ' Answers the file dialog with the file name, as a user types it and presses Save or Open. The
    ' dialog starts in the file's folder, not in one that Mono remembers from an earlier run.
    Private Shared Sub Answer(dialog As FileDialog, fileName As String)
        dialog.InitialDirectory = Path.GetDirectoryName(fileName)
        ' The handler runs when the dialog opens. It reaches the dialog's private fields by
        ' reflection: it fills the combo box with the name and presses the Save/Open button.
        DialogHandler = Sub(f)
                            Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                            CType(field("fileNameComboBox"), ComboBox).Text = fileName
                            CType(field("openSaveButton"), Button).PerformClick()
                        End Sub
    End Sub

    <Fact>
    Public Sub WindowListsTheSolutionAndPreviewsTwoTickedProceduresOnly()
        Dim ide As IdeHost.Ide = StartIde()
        Try
            Dim cs As CustomSelection = OpenWindow(ide)
            Assert.Equal({"CsApp", "JsApp", "VbApp", "WebSite"}, cs.trwSolution.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
            ' Keeps only the children whose text contains a dot, which here are the file nodes.
            Assert.Equal({"Class1.vb", "Data.xml", "Module1.vb", "Page.aspx", "Site.css"}, Node(cs, "VbApp").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).Where(Function(t) t.Contains(".")).ToArray())
            ' Each member node carries its EnvDTE code element in Tag, so the property's type can
            ' be read from it.
            Assert.Equal("Double", CType(Node(cs, "VbApp", "Class1.vb", "Shapes", "Class1", "Width (Double)").Tag, EnvDTE.CodeProperty).Type.AsString)
            Dim twice As TreeNode = Node(cs, "VbApp", "Module1.vb", "Module1", "Twice (Value AS Integer, Factor AS Integer)")

            twice.Checked = True
            Node(cs, "VbApp", "Module1.vb", "Module1", "Greeting (Name AS String)").Checked = True
            ' Previewing with ticked nodes switches PrintWhat to the custom selection. FindText
            ' gives the page where the text is found, and 0 where it is not printed.
            Click(cs.tbrTop, cs.btnPreview)

            Assert.Equal(enPrintWhat.pwCustomSelection, g_objOptions.General.PrintWhat)
            Assert.True(g_vsPrinter.get_FindText("Return Value * Factor") > 0)
            Assert.True(g_vsPrinter.get_FindText("Return ""Hello "" & Name") > 0)
            Assert.Equal(0, CInt(g_vsPrinter.get_FindText("Sub Main()")))
            Assert.Equal(0, CInt(g_vsPrinter.get_FindText("Sub Reset()")))
            Assert.Equal(1, CInt(g_vsPrinter.PageCount))
        Finally
            StopIde(ide)
        End Try
    End Sub

    <Fact>
    Public Sub TickingANodeTicksItsSubtreeAndUnticksItsAncestors()
        Dim ide As IdeHost.Ide = StartIde()
        Try
            Dim cs As CustomSelection = OpenWindow(ide)
            Dim module1 As TreeNode = Node(cs, "VbApp", "Module1.vb", "Module1")
            module1.Checked = True
            ' Ticking Module1 ticks its whole subtree in tree order. The declarations node comes
            ' first, then the procedures.
            Assert.Equal({"Module1", "[Class/Module Declarations]", "Main ()", "Greeting (Name AS String)", "Reset ()", "Twice (Value AS Integer, Factor AS Integer)"}, Ticked(cs.trwSolution.Nodes(0)).ToArray())

            Node(cs, "VbApp").Checked = True
            ' Unticking one leaf unticks each of its ancestors up to VbApp. Its siblings and other
            ' branches that the VbApp tick reached stay ticked.
            Node(cs, "VbApp", "Module1.vb", "Module1", "Reset ()").Checked = False
            Dim left As String() = Ticked(cs.trwSolution.Nodes(0)).ToArray()
            Assert.DoesNotContain("VbApp", left)
            Assert.DoesNotContain("Module1.vb", left)
            Assert.DoesNotContain("Module1", left)
            Assert.DoesNotContain("Reset ()", left)
            Assert.Contains("Twice (Value AS Integer, Factor AS Integer)", left)
            Assert.Contains("Class1", left)
        Finally
            StopIde(ide)
        End Try
    End Sub

    <Fact>
    Public Sub SavedSelectionRestoresIntoARefreshedTree()
        Dim ide As IdeHost.Ide = StartIde()
        ' The name is unique for each run, and the Finally block deletes the file.
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ssl")
        Try
            Dim cs As CustomSelection = OpenWindow(ide)
            Node(cs, "VbApp", "Class1.vb", "Shapes", "Class1", "Area ()").Checked = True
            Node(cs, "CsApp", "Program.cs").Checked = True
            Dim chosen As String() = Ticked(cs.trwSolution.Nodes(0)).ToArray()

            Answer(cs.dlgSaveFile, file)
            Click(cs.tbrBottom, cs.btnSave)
            ' The saved file holds one line for each ticked node. Ticking Program.cs also ticked
            ' its subtree, and those nodes count too.
            Assert.Equal(chosen.Length, IO.File.ReadAllLines(file).Length)

            Click(cs.tbrBottom, cs.btnRefresh)
            Assert.Empty(Ticked(cs.trwSolution.Nodes(0)))
            ' A tick made after Refresh and before Restore. Because the next assertion expects
            ' exactly the saved set, Restore must replace the ticks rather than add to them.
            Node(cs, "VbApp", "Module1.vb").Checked = True

            Answer(cs.dlgOpenFile, file)
            Click(cs.tbrBottom, cs.btnRestore)
            Assert.Equal(chosen, Ticked(cs.trwSolution.Nodes(0)).ToArray())
        Finally
            IO.File.Delete(file)
            StopIde(ide)
        End Try
    End Sub
End Class
