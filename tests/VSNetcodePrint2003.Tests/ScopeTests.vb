Imports VSNetcodePrint2003
Imports VSPrinter7Lib

''' <summary>The scopes that start from the cursor, and the details tables, previewed.</summary>
Public Class ScopeTests

    ' Previews one scope with the file open and the cursor on the line, then checks the pages.
    Private Shared Sub Preview(scope As enPrintWhat, file As String, line As Integer, check As Action)
        ' TestHost.Preview first sets the current-solution scope. This setup then opens the file
        ' at the line and overrides the scope, so the cursor picks what prints.
        TestHost.Preview(Sub(ide)
                             ide.Open(file, line)
                             g_objOptions.General.PrintWhat = scope
                         End Sub, check)
    End Sub

    ''' <summary>
    ''' get_FindText returns 0 when the text is absent, so any positive result counts as found.
    ''' </summary>
    Private Shared Function Found(text As String) As Boolean
        Return g_vsPrinter.get_FindText(text) > 0
    End Function

    <Fact>
    Public Sub CurrentProcedurePrintsTheProcedureOnly()
        Preview(enPrintWhat.pwCurrentProcedure, "VbApp/Module1.vb", 28,
                Sub()
                    Assert.True(Found("Function Twice(ByVal Value As Integer"))
                    Assert.True(Found("End Function"))
                    Assert.False(Found("Sub Main()"))
                    Assert.False(Found("Module Module1"))
                End Sub)
    End Sub

    <Fact>
    Public Sub CurrentModulePrintsTheModuleButNotTheImports()
        ' With the same cursor, the Module scope covers everything from "Module Module1" to "End
        ' Module" but not the Imports above it.
        Preview(enPrintWhat.pwCurrentModule, "VbApp/Module1.vb", 28,
                Sub()
                    Assert.True(Found("Module Module1"))
                    Assert.True(Found("Sub Main()"))
                    Assert.True(Found("End Module"))
                    Assert.False(Found("Imports System.Text"))
                End Sub)
    End Sub

    <Fact>
    Public Sub CurrentClassAndNamespaceHoldTheCursor()
        Preview(enPrintWhat.pwCurrentClass, "VbApp/Class1.vb", 26,
                Sub()
                    Assert.True(Found("Public Class Class1"))
                    Assert.True(Found("Return m_Width * m_Height"))
                    Assert.False(Found("Namespace Shapes"))
                End Sub)
        Preview(enPrintWhat.pwCurrentNamespace, "VbApp/Class1.vb", 26,
                Sub()
                    Assert.True(Found("Namespace Shapes"))
                    Assert.True(Found("End Namespace"))
                End Sub)
    End Sub

    <Fact>
    Public Sub NoModuleAtTheCursorShowsAMessageAndPrintsNothing()
        ' At this cursor position no Module encloses the cursor, so the message is recorded and
        ' none of Program.cs is printed.
        Preview(enPrintWhat.pwCurrentModule, "CsApp/Program.cs", 26,
                Sub()
                    Assert.Contains(ShownDialogs, Function(d) d.Contains("There is no current Module in this document to process"))
                    Assert.False(Found("return a + b;"))
                End Sub)
    End Sub

    <Fact>
    Public Sub CurrentSelectionPrintsTheSelectedLinesOnly()
        TestHost.Preview(Sub(ide)
                             ide.Open("CsApp/Program.cs", 25, 26)
                             g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentSelection
                         End Sub,
                         Sub()
                             Assert.True(Found("// add them"))
                             Assert.True(Found("return a + b;"))
                             Assert.False(Found("public int Sum"))
                             Assert.False(Found("}"))
                         End Sub)
    End Sub

    <Fact>
    Public Sub DetailsListTheItemsAndMembersInLandscape()
        ' An item printed before does not head the details pages.
        TestHost.Preview(Sub(ide)
                             ide.Open("CsApp/Program.cs", 1)
                             ' This item is recorded as the current project item before Module1.vb
                             ' is opened, and the asserts show it is then left out of the details.
                             g_CurrentProjectItem = ide.DTE.ActiveDocument.ProjectItem
                             ide.Open("VbApp/Module1.vb", 1)
                             g_objOptions.General.PrintWhat = enPrintWhat.pwProjectDetails
                         End Sub,
                Sub()
                    ' Details pages print in landscape and list the file and its members, such as
                    ' Twice.
                    Assert.Equal(OrientationSettings.orLandscape, g_vsPrinter.Orientation)
                    Assert.True(Found("Module1.vb"))
                    Assert.True(Found("Twice"))
                    Assert.False(Found("Program.cs"))
                End Sub)
        ' Solution details cover both projects. They include Area from Class1.vb as well as
        ' Program.cs and its Sum.
        Preview(enPrintWhat.pwSolutionDetails, "VbApp/Module1.vb", 1,
                Sub()
                    Assert.True(Found("Area"))
                    Assert.True(Found("Program.cs"))
                    Assert.True(Found("Sum"))
                End Sub)
    End Sub

    ' Clicks a Preview menu entry with the file open: the IDE's selection is that file's item and project.
    Private Shared Sub PreviewFromMenu(entry As String, file As String, check As Action)
        Dim ide As IdeHost.Ide = StartIde(file)
        Try
            ' The menu entry sets the scope itself, which the first assert in each check confirms.
            ide.Click("VS.NetcodePrint/Preview/" & entry)
            check()
        Finally
            StopIde(ide)
        End Try
    End Sub

    <Fact>
    Public Sub SelectedProjectsPrintTheSelectedProjectOnly()
        ' With Program.cs open, only its project prints, so Twice's body from VbApp is absent.
        PreviewFromMenu("Selected Projects", "CsApp/Program.cs",
                        Sub()
                            Assert.Equal(enPrintWhat.pwSelectedProjects, g_objOptions.General.PrintWhat)
                            Assert.True(Found("return a + b;"))
                            Assert.False(Found("Return Value * Factor"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub SelectedProjectItemsPrintTheSelectedItemOnly()
        ' With Class1.vb open, only that item prints, not Module1.vb beside it.
        PreviewFromMenu("Selected Project Items", "VbApp/Class1.vb",
                        Sub()
                            Assert.Equal(enPrintWhat.pwSelectedProjectItems, g_objOptions.General.PrintWhat)
                            Assert.True(Found("Return m_Width * m_Height"))
                            Assert.False(Found("Return Value * Factor"))
                        End Sub)
    End Sub

End Class
