' A user control that shows the open solution as a checkable tree and turns the checked nodes into
' a collection for g_objCodeProcessor to print, preview or export. The tree holds the solution,
' its projects and files, then the namespaces, classes, modules, structs, interfaces, functions
' and properties from each file's code model. LoadSolution clears and rebuilds the tree through
' LoadProjects, LoadProject, LoadProjectItems, LoadProjectItem and WalkElements, and solution and
' solution-item events from g_objDTE trigger the same full rebuild. The AfterCheck handler spreads
' each check down to descendants and clears ancestors, guarded by a static flag. Selections are
' saved as one node FullPath per line and restored by matching those paths onto the rebuilt tree.
' Option Compare Text makes the string comparisons below, such as the toolbar tag matches,
' case-insensitive.
Option Compare Text
Imports EnvDTE
Imports VSLangProj

Public Class CustomSelection
    ''' <summary>
    ''' Component name passed to g_objTrace.SetContext so trace entries name this control.
    ''' </summary>
    Const COMPONENT_NAME As String = "CustomSelection"

    ''' <summary>
    ''' Builds the designer controls, then stores the DTE event sources in the WithEvents fields,
    ''' which is what connects the Handles clauses at the end of the class; g_objDTE must already be
    ''' set when the control is created.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _SolutionEvents = g_objDTE.Events.SolutionEvents
        ' SolutionItemsEvents is typed as ProjectItemsEvents, so the ItemAdded, ItemRemoved and
        ' ItemRenamed handlers below serve it.
        _ProjectItemEvents = g_objDTE.Events.SolutionItemsEvents

    End Sub

    ''' <summary>
    ''' Held as fields so the event objects stay referenced; opening a solution and adding, removing
    ''' or renaming a project each trigger a full tree rebuild.
    ''' </summary>
    Private WithEvents _SolutionEvents As EnvDTE.SolutionEvents
    Private WithEvents _ProjectItemEvents As EnvDTE.ProjectItemsEvents
    Private m_Members As New Hashtable

    '--------------------------------------------------------------------
    ' SaveSelection()
    '
    ' Purpose: save selection made
    '
    '  Inputs:
    '
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub SaveSelection()
        ' Writes the FullPath of each checked node, depth-first from the root, one per line, to a
        ' file the user picks; RestoreSelection reads the same format back. FullPath joins node
        ' texts with the tree's PathSeparator, so a saved path only matches a node whose own text
        ' and ancestors' texts are unchanged.
        Dim strFile As String
        Dim intFile As Integer
        Dim strSource As String
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "SaveSelection")

            With Me.dlgSaveFile
                .Filter = "All Files (*.*)|*.*|Saved Selection File (*.ssl)|*.ssl"
                .FilterIndex = 2
                .DefaultExt = "ssl"
                .CheckPathExists = True
                ' Suggested name only; DefaultExt adds .ssl when the user types no extension.
                .FileName = "VSNETcodePrint"
                ' On Cancel strFile stays Nothing, which VB compares as equal to an empty string,
                ' so the test below skips writing.
                If (.ShowDialog = DialogResult.OK) Then strFile = .FileName
            End With

            If (strFile <> "") Then
                ' FreeFile never returns 0, so a nonzero intFile in the Catch means a file number
                ' was taken for this save.
                intFile = FreeFile()
                FileOpen(intFile, strFile, OpenMode.Output)

                ' Saving starts at the single root node. If the tree is empty, Item(0) throws, the
                ' file is closed and the error goes to ShowError.
                SaveNode(Me.trwSolution.Nodes.Item(0), intFile)

                FileClose(intFile)

            End If


        Catch ex As Exception
            If intFile <> 0 Then FileClose(intFile)
            ShowError(ex, strSource)
        End Try

    End Sub

    '--------------------------------------------------------------------
    ' SaveNode()
    '
    ' Purpose: Save node to a file
    '
    '  Inputs: .
    '
    ' Returns: .
    '--------------------------------------------------------------------
    Private Sub SaveNode(ByVal node As TreeNode, ByVal FileNumber As Integer)
        Dim strFile As String
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "SaveNode")
            ' Pre-order: a node's own path is written before its children's, and checked
            ' descendants of a checked node are written too. Example: checked Sol\App with a
            ' checked child Form1.vb writes Sol\App and then Sol\App\Form1.vb.
            If (node.Checked) Then PrintLine(FileNumber, node.FullPath)

            Dim n As TreeNode
            For Each n In node.Nodes
                SaveNode(n, FileNumber)
            Next

        Catch ex As Exception
            ' Errors are caught per node, so a failing child is reported and its parent's loop
            ' goes on with the next sibling.
            ShowError(ex, strFile)
        End Try

    End Sub
    '--------------------------------------------------------------------
    ' RestoreSelection()
    '
    ' Purpose: Restore from a file made earlier
    '
    '  Inputs:
    '
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub RestoreSelection()
        Dim strFile As String
        Dim strSource As String
        Dim strLine As String
        Dim intFile As Integer
        Dim intLine As Integer
        ' Used as a set of saved paths; each line is both key and value.
        Dim phList As New Hashtable
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "RestoreSelection")

            With Me.dlgOpenFile
                .Filter = "All Files (*.*)|*.*|Saved Selection File (*.ssl)|*.ssl"
                .FilterIndex = 2
                .DefaultExt = "ssl"
                .CheckFileExists = True
                .FileName = "VSNetcodePrint.ssl"
                If (.ShowDialog = DialogResult.OK) Then strFile = .FileName
            End With

            If (strFile <> "") Then
                intFile = FreeFile()
                FileOpen(intFile, strFile, OpenMode.Input)

                intLine = 1

                ' Changed to properly deal with nodes > char 1024

                While Not EOF(intFile)
                    ' LineInput returns the whole line however long it is, without the line
                    ' terminator.
                    strLine = LineInput(intFile)
                    Try
                        ' Hashtable.Add throws on a key already present, so a repeated line is
                        ' kept once and reading goes on. Keys use the Hashtable's default
                        ' case-sensitive comparison, not Option Compare Text.
                        phList.Add(strLine, strLine)
                    Catch ex As Exception
                        ' cannot add the same path twice
                    End Try
                    intLine = intLine + 1
                End While

                ' The tree must already be loaded; matching starts at the root and sets every
                ' node's check from the set, so nodes added since saving end up unchecked and
                ' saved paths no longer in the tree are ignored.
                CheckNodes(Me.trwSolution.Nodes.Item(0), phList)

                FileClose(intFile)
            End If
        Catch ex As Exception
            If intFile <> 0 Then FileClose(intFile)
            ShowError(ex, strSource)
        End Try

    End Sub


    '--------------------------------------------------------------------
    ' CheckNodes()
    '
    ' Purpose: Check Nodes from Hashtable and subhashtale
    '
    '  Inputs: node: start for recursion, first time is root
    '          CheckedNodes: Hashtable with node.FullPath as index
    '                        key has to be FullPath!!!
    '
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub CheckNodes(ByVal node As TreeNode, ByVal CheckedNodes As Hashtable)
        Dim strFile As String

        Try
            g_objTrace.SetContext(COMPONENT_NAME, "CheckNodes")

            ' Setting Checked raises AfterCheck, whose handler checks the whole subtree and clears
            ' every ancestor. Pre-order lets a parent's cascade run first and then each child's
            ' own saved state overwrite it. Example: a file listing Sol and Sol\App checks Sol
            ' here, the cascade checks App, and App is then left alone.
            If (CheckedNodes.ContainsKey(node.FullPath)) Then
                ' Assigning only when still unchecked means no AfterCheck from this line can run
                ' CheckParents and clear ancestors already restored as checked.
                If Not node.Checked Then
                    node.Checked = True
                End If
            Else
                ' Unchecking also goes through AfterCheck, clearing this subtree and all
                ' ancestors; descendants listed in the file are checked again as the recursion
                ' reaches them.
                node.Checked = False
            End If

            Dim n As TreeNode
            For Each n In node.Nodes
                CheckNodes(n, CheckedNodes)
            Next

        Catch ex As Exception
            ShowError(ex, strFile)
        End Try

    End Sub


    '--------------------------------------------------------------------
    ' LoadSolution()
    '
    ' Purpose: load passed solution into tree
    '  Inputs: EnvDTE.Solution
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub LoadSolution(ByVal Solution As EnvDTE.Solution)
        ' Full name of the solution file; the root node's text is derived from it below.
        Dim strSolutionFile As String = Solution.FullName
        Dim i As Integer
        Dim strSource As String
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "LoadSolution")
            With Me.trwSolution
                .BeginUpdate()
                ' Clearing drops every check, so a rebuild always starts with nothing selected.
                .Nodes.Clear()
                ' If the solution path has no directory separator, an empty path included, the tree
                ' stays empty.
                i = strSolutionFile.LastIndexOf(IO.Path.DirectorySeparatorChar)
                If (i = -1) Then
                    ' EndUpdate must pair with BeginUpdate on every exit, here and in the Catch,
                    ' or the tree stays frozen without repainting.
                    .EndUpdate()
                    Exit Sub
                End If
                ' Substring(i) keeps the text from the last separator on, e.g. X\App.sln gives
                ' \App.sln, which is passed to Before with "." to form the root text.
                strSolutionFile = Before(strSolutionFile.Substring(i), ".")
                Dim SolutionNode As TreeNode
                SolutionNode = .Nodes.Add(strSolutionFile)
                ' Image indexes mark node kinds: 7 solution, 5 project, 1 project item, 4
                ' namespace, 3 class or module, 8 struct, 0 interface, 2 function, 6 property, 9
                ' declarations. RecurseChildren recognises declarations nodes by index 9, so keep
                ' these in step with the image list.
                SolutionNode.ImageIndex = 7
                SolutionNode.SelectedImageIndex = 7
                ' Tags hold the DTE object behind each node; RecurseChildren chooses what to print
                ' by the Tag's type.
                SolutionNode.Tag = Solution
                ' Projects are read from g_objDTE.Solution, not from the Solution argument.
                LoadProjects(SolutionNode, g_objDTE.Solution.Projects)
                SolutionNode.Expand()
                .EndUpdate()
                .Update()
            End With

        Catch ex As Exception
            Me.trwSolution.EndUpdate()
            Me.trwSolution.Update()
            ShowError(ex, strSource)
        End Try

    End Sub

    '--------------------------------------------------------------------
    ' LoadProjects()
    '
    ' Purpose: recurse into projects
    '  Inputs: TreeNode (parentnode)
    '          EnvDTE.Projects
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub LoadProjects(ByVal ParentNode As TreeNode, _
                             ByVal Projects As Projects)

        Dim strSource As String
        Dim intProject As Integer
        Dim objProject As Project
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "LoadProjects")
            With Me.trwSolution
                If (Projects.Count > 0) Then
                    ' DTE collections are indexed from 1 to Count.
                    For intProject = 1 To Projects.Count
                        objProject = Projects.Item(intProject)
                        If Not objProject Is Nothing Then
                            LoadProject(ParentNode, objProject)
                        End If
                        ' g_fCancelPrinting is checked after each project; once set, the remaining
                        ' projects get no nodes.
                        If (g_fCancelPrinting) Then Exit For
                    Next
                End If
            End With
        Catch ex As Exception
            ShowError(ex, strSource)

        End Try
    End Sub

    '--------------------------------------------------------------------
    ' LoadProject()
    '
    ' Purpose: load a project
    '  Inputs: TreeNode (parentnode)
    '          EnvDTE.Project
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub LoadProject(ByVal ParentNode As TreeNode, _
                            ByVal Project As Project)


        Try
            g_objTrace.SetContext(COMPONENT_NAME, "LoadProject")
            Dim strProject As String
            Dim ProjectNode As TreeNode
            With ParentNode
                ' Adds the project node, fills it with the project's items and expands it. Errors
                ' are swallowed, so a failing project keeps whatever nodes were added before the
                ' failure and LoadProjects carries on.
                ProjectNode = .Nodes.Add(Project.Name)
                ProjectNode.Tag = Project
                ProjectNode.ImageIndex = 5
                ProjectNode.SelectedImageIndex = 5
                LoadProjectItems(ProjectNode, Project.ProjectItems)

                ProjectNode.Expand()
            End With

        Catch ex As Exception
        End Try

    End Sub

    '--------------------------------------------------------------------
    ' WalkElements()
    '
    ' Purpose: recursive procedure to get all code elements
    '  Inputs: TreeNode (parentnode)
    '          EnvDTE.CodeElements
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub WalkElements(ByVal parentNode As TreeNode, _
                             ByVal thisCodeElement As EnvDTE.CodeElement)

        Dim strChildElement As String
        Dim objChildElements As CodeElements
        Dim objChildElement As CodeElement
        Dim ChildNode As TreeNode
        Dim objNamespace As CodeNamespace
        Dim objClass As CodeClass
        Dim objStruct As CodeStruct
        Dim objInterface As CodeInterface
        Dim objFunc As CodeFunction
        Dim strParams As String
        Dim objParam As CodeParameter
        Dim objProp As CodeProperty

        ' Adds one node for this element under parentNode and recurses into the members of
        ' namespaces, classes, modules, structs and interfaces; functions and properties are
        ' leaves, and elements of any other kind get no node.
        If thisCodeElement Is Nothing Then Exit Sub
        ' A failure ends this element's handling silently, keeping nodes already added; the
        ' caller's loop goes on with the next element.
        Try

            Select Case thisCodeElement.Kind
                Case vsCMElement.vsCMElementNamespace
                    ' Namespace, class and module nodes are blue and tagged with the CodeElement
                    ' itself, whose Kind RecurseChildren reads.
                    objNamespace = DirectCast(thisCodeElement, CodeNamespace)
                    ChildNode = parentNode.Nodes.Add(objNamespace.Name)
                    ChildNode.ForeColor = System.Drawing.Color.Blue
                    ChildNode.Tag = thisCodeElement
                    ChildNode.ImageIndex = 4
                    ChildNode.SelectedImageIndex = 4

                    objChildElements = objNamespace.Members
                    For Each objChildElement In objChildElements
                        WalkElements(ChildNode, objChildElement)
                    Next

                Case vsCMElement.vsCMElementClass
                    objClass = DirectCast(thisCodeElement, CodeClass)
                    ChildNode = parentNode.Nodes.Add(objClass.Name)
                    ChildNode.ForeColor = System.Drawing.Color.Blue
                    ChildNode.Tag = thisCodeElement
                    ChildNode.ImageIndex = 3
                    ChildNode.SelectedImageIndex = 3

                    ' Runs before the members are walked, so the declarations node, when added, is
                    ' the class's first child.
                    LoadDeclarations(ChildNode, DirectCast(objClass, CodeElement))

                    objChildElements = objClass.Members

                    For Each objChildElement In objChildElements
                        WalkElements(ChildNode, objChildElement)
                    Next
                Case vsCMElement.vsCMElementModule
                    ' A module's element is used through CodeClass, the same way as a class.
                    objClass = DirectCast(thisCodeElement, CodeClass)
                    ChildNode = parentNode.Nodes.Add(objClass.Name)
                    ChildNode.ForeColor = System.Drawing.Color.Blue
                    ChildNode.Tag = thisCodeElement
                    ChildNode.ImageIndex = 3
                    ChildNode.SelectedImageIndex = 3
                    LoadDeclarations(ChildNode, DirectCast(objClass, CodeElement))
                    objChildElements = objClass.Members

                    For Each objChildElement In objChildElements
                        WalkElements(ChildNode, objChildElement)
                    Next
                Case vsCMElement.vsCMElementStruct
                    objStruct = DirectCast(thisCodeElement, CodeStruct)
                    ChildNode = parentNode.Nodes.Add(objStruct.Name)
                    ChildNode.Tag = objStruct
                    ChildNode.ImageIndex = 8
                    ChildNode.SelectedImageIndex = 8
                    objChildElements = objStruct.Members

                    For Each objChildElement In objChildElements
                        WalkElements(ChildNode, objChildElement)
                    Next

                Case vsCMElement.vsCMElementInterface
                    objInterface = DirectCast(thisCodeElement, CodeInterface)
                    ChildNode = parentNode.Nodes.Add(objInterface.Name)
                    ChildNode.Tag = objInterface
                    ChildNode.ImageIndex = 0
                    ChildNode.SelectedImageIndex = 0
                    objChildElements = objInterface.Members

                    For Each objChildElement In objChildElements
                        WalkElements(ChildNode, objChildElement)
                    Next

                Case vsCMElement.vsCMElementFunction
                    objFunc = DirectCast(thisCodeElement, CodeFunction)
                    ' Builds "name AS type" pairs; strParams starts as Nothing, which equals "",
                    ' so the first pair gets no comma. Example: Add with parameters a and b gives
                    ' "Add (a AS T1, b AS T2)" with each type from Type.AsString, and a function
                    ' without parameters gives "Name ()".
                    For Each objParam In objFunc.Parameters()
                        If strParams = "" Then
                            strParams = objParam.Name & " AS " & objParam.Type.AsString
                        Else
                            strParams = strParams & ", " & objParam.Name & " AS " & objParam.Type.AsString
                        End If
                    Next

                    ChildNode = parentNode.Nodes.Add(objFunc.Name & " (" & strParams & ")")
                    ChildNode.Tag = objFunc
                    ChildNode.ImageIndex = 2
                    ChildNode.SelectedImageIndex = 2

                Case vsCMElement.vsCMElementProperty
                    objProp = DirectCast(thisCodeElement, CodeProperty)
                    ' Property text is its name followed by its type in parentheses.
                    ChildNode = parentNode.Nodes.Add(objProp.Name & " (" & objProp.Type.AsString & ")")
                    ChildNode.Tag = objProp
                    ChildNode.ImageIndex = 6
                    ChildNode.SelectedImageIndex = 6

            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Function getLineNumberOfFirstClassInProjectItem(ByVal ProjectItem As ProjectItem) As Long
        Dim objCodeElement As CodeElement
        Dim objCodeElements As CodeElements
        Dim lngLine As Long
        Dim strSource As String
        Dim prFormat As Integer

        Try
            g_objTrace.SetContext(COMPONENT_NAME, "getLineNumberOfFirstClassInProjectItem")

            Dim lngFirstLine As Long = 999999
            Try
                If (hasFileCodeModel(ProjectItem)) Then
                    objCodeElements = ProjectItem.FileCodeModel.CodeElements()
                    If Not objCodeElements Is Nothing Then
                        If (objCodeElements.Count > 0) Then
                            Try
                                For Each objCodeElement In objCodeElements
                                    If TypeOf objCodeElement Is CodeClass Or TypeOf objCodeElement Is CodeNamespace Then
                                        If lngFirstLine > objCodeElement.StartPoint.Line Then
                                            lngFirstLine = objCodeElement.StartPoint.Line
                                        End If
                                    End If
                                Next
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Cannot access further code behind. Ignore
            End Try

            If (lngFirstLine = 999999) Then
                getLineNumberOfFirstClassInProjectItem = 0
            Else
                getLineNumberOfFirstClassInProjectItem = lngFirstLine
            End If

        Catch ex As Exception
            ShowError(ex, strSource)
        End Try
    End Function

    '--------------------------------------------------------------------
    ' LoadProjectItem()
    '
    ' Purpose: load a Project Item
    '  Inputs: TreeNode (parentnode)
    '          EnvDTE.ProjectItem
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub LoadProjectItem(ByVal ParentNode As TreeNode, _
                                ByVal ProjectItem As ProjectItem)

        Dim objCodeElement As CodeElement
        Dim objCodeElements As CodeElements
        Dim lngLine As Long
        Dim strSource As String
        Dim prFormat As Integer

        Try
            g_objTrace.SetContext(COMPONENT_NAME, "LoadProjectItem")

            ' Items with no files get no node, and their sub-items are not visited.
            If (ProjectItem Is Nothing) Then Exit Sub
            If (ProjectItem.FileCount = 0) Then Exit Sub

            Dim lngFirstLine As Long
            Dim ProjectItemNode As TreeNode
            ' Items without a code model (folders, other files) get a node, and their sub-items
            ' nest under that node.
            If (Not hasFileCodeModel(ProjectItem)) Then
                ProjectItemNode = ParentNode.Nodes.Add(ProjectItem.Name)
                ProjectItemNode.ForeColor = System.Drawing.Color.Blue
                ProjectItemNode.Tag = ProjectItem
                ProjectItemNode.ImageIndex = 1
                ProjectItemNode.SelectedImageIndex = 1
                If (Not ProjectItem.ProjectItems Is Nothing) Then
                    LoadProjectItems(ProjectItemNode, ProjectItem.ProjectItems)
                End If
            Else
                ' Errors while reading the code model are swallowed here, so the item's sub-items
                ' below are still loaded.
                Try
                    ' Names the file for the outer ShowError if a later step fails.
                    strSource = "Get code elements for file '" & ProjectItem.FileNames(1) & "'"

                    If (hasFileCodeModel(ProjectItem)) Then
                        objCodeElements = ProjectItem.FileCodeModel.CodeElements()
                        If Not objCodeElements Is Nothing Then
                            ' Count is used as a Boolean, so a file whose code model has no
                            ' elements gets no node, though its sub-items are still loaded below.
                            If objCodeElements.Count Then
                                Dim lngFirstClassLine As Long = getLineNumberOfFirstClassInProjectItem(ProjectItem)
                                ProjectItemNode = ParentNode.Nodes.Add(ProjectItem.Name)
                                ProjectItemNode.ForeColor = System.Drawing.Color.Blue
                                ProjectItemNode.Tag = ProjectItem
                                ProjectItemNode.ImageIndex = 1
                                ProjectItemNode.SelectedImageIndex = 1

                                ' The declarations node is added before the code element nodes, so
                                ' it is listed first under the file, and keeps the ProjectItem as
                                ' Tag; a file without a top-level class or namespace gets none.
                                If (lngFirstClassLine <> 0) Then
                                    Dim DeclarationsNode As TreeNode
                                    DeclarationsNode = ProjectItemNode.Nodes.Add("[Project Item Declarations]")
                                    DeclarationsNode.Tag = ProjectItem
                                    DeclarationsNode.ImageIndex = 9
                                    DeclarationsNode.SelectedImageIndex = 9
                                End If
                                Try
                                    For Each objCodeElement In objCodeElements
                                        WalkElements(ProjectItemNode, objCodeElement)
                                        ' The file node ends expanded once the first element has
                                        ' been walked; later calls change nothing.
                                        ProjectItemNode.Expand()
                                    Next
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
                ' The sub-items of an item with a code model are loaded straight into ParentNode, so
                ' they appear beside it.
                If (ProjectItem.ProjectItems IsNot Nothing) Then
                    LoadProjectItems(ParentNode, ProjectItem.ProjectItems)

                End If
            End If

        Catch ex As Exception
            ShowError(ex, strSource)
        End Try
    End Sub

    '--------------------------------------------------------------------
    ' LoadProjectItems()
    '
    ' Purpose: load the Project Items for 1 project
    '  Inputs: TreeNode (parentnode)
    '          EnvDTE.ProjectItems
    ' Returns:
    '--------------------------------------------------------------------
    Public Sub LoadProjectItems(ByVal ParentNode As TreeNode, _
                                     ByVal ProjectItems As ProjectItems)
        Dim objProjectItem As ProjectItem
        For Each objProjectItem In ProjectItems
            ' Only items whose Collection is this very collection are loaded; any other item met
            ' while enumerating is skipped.
            If objProjectItem.Collection Is ProjectItems Then
                LoadProjectItem(ParentNode, objProjectItem)
                ' Cancelling through g_fCancelPrinting stops the remaining items of this
                ' collection, and LoadProjects checks the same flag.
                If g_fCancelPrinting Then Exit For
            End If
        Next

    End Sub

    '--------------------------------------------------------------------
    ' LoadDeclarations()
    '
    ' Purpose: add Global Declarations node to the tree
    '  Inputs: TreeNode (parentnode)
    '          EnvDTE.CodeElement
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub LoadDeclarations(ByVal ParentNode As TreeNode, _
                                 ByVal CodeElement As EnvDTE.CodeElement)
        Dim strSource As String
        Dim objType As CodeType
        Dim objFunc As CodeFunction
        Dim objProperty As CodeProperty
        Dim lngStart, lngDecStart As Integer
        Dim objMember As CodeElement
        Dim DeclarationsNode As TreeNode
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "LoadDeclarations")

            ' Adds a "[Class/Module Declarations]" node when there are lines between the type's
            ' start line and its first function or property, where fields and other declarations
            ' sit. Types without functions or properties get none.
            If CodeElement.IsCodeType Then
                objType = DirectCast(CodeElement, CodeType)
                lngDecStart = CodeElement.StartPoint.Line
                lngStart = 999999

                ' Finds the lowest start line among function and property members; 999999 means
                ' none was found.
                For Each objMember In objType.Members
                    If objMember.Kind = EnvDTE.vsCMElement.vsCMElementFunction Then
                        objFunc = DirectCast(objMember, CodeFunction)
                        If (lngStart > objMember.StartPoint.Line) Then lngStart = objMember.StartPoint.Line
                    ElseIf objMember.Kind = EnvDTE.vsCMElement.vsCMElementProperty Then
                        objProperty = DirectCast(objMember, CodeProperty)
                        If (objMember.StartPoint.Line < lngStart) Then lngStart = objMember.StartPoint.Line
                    End If
                Next

                If (lngStart <> 999999) Then
                    lngDecStart = lngDecStart + 1
                    lngStart = lngStart - 1

                    If (lngStart <> lngDecStart) Then

                        ' WalkElements sets the Tag before calling here, and a module's element
                        ' passes the CodeClass test because it was cast to CodeClass there; struct
                        ' nodes never call this.
                        If TypeOf ParentNode.Tag Is CodeClass Or TypeOf ParentNode.Tag Is CodeNamespace Then
                            DeclarationsNode = ParentNode.Nodes.Add("[Class/Module Declarations]")
                            DeclarationsNode.Tag = CodeElement
                            DeclarationsNode.ImageIndex = 9
                            DeclarationsNode.SelectedImageIndex = 9
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ShowError(ex, strSource)

        End Try

    End Sub
    Private Function getKindString(ByVal kind As String) As String
        Return (After(kind, "vsCMElement"))
    End Function

    '--------------------------------------------------------------------
    ' CheckChildren()
    '
    ' Purpose: toggle checked when toggled
    '  Inputs: TreeNode (parentnode)
    '          Boolean (Current state of checked)
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub CheckChildren(ByVal n As TreeNode, ByVal Checked As Boolean)
        Dim strSource As String
        Dim objNode As TreeNode
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "CheckChildren")
            ' Sets n and every descendant to the given state. It runs inside AfterCheck's guard,
            ' so the AfterCheck events these assignments raise are ignored.
            n.Checked = Checked
            For Each objNode In n.Nodes
                CheckChildren(objNode, Checked)
            Next

        Catch ex As Exception
            ShowError(ex, strSource)
        End Try
    End Sub

    '--------------------------------------------------------------------
    ' CheckParents()
    '
    ' Purpose: toggle checked when toggled
    '  Inputs: TreeNode (parent)
    '          Boolean (Checked state of child node)
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub CheckParents(ByVal n As TreeNode, ByVal Checked As Boolean)
        Dim strSource As String
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "CheckParents")
            If Not n Is Nothing Then
                ' Clears n and every ancestor up to the root whatever the state below was, so
                ' after any check change no ancestor stays checked. Example: checking a function
                ' node unchecks its class, file, project and solution nodes.
                n.Checked = False
                If Not IsNothing(n.Parent) Then
                    CheckParents(n.Parent, Checked)
                End If
            End If
        Catch ex As Exception
            ShowError(ex, strSource)
        End Try
    End Sub


    '--------------------------------------------------------------------
    ' RecurseChildren()
    '
    ' Purpose: recurse through treeview to see what is selected
    '  Inputs: TreeNode (from)
    '          Collection to be filled
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub RecurseChildren(ByVal thisNode As TreeNode, _
                                ByVal Members As Collection)

        Dim strSource As String
        Dim objNode As TreeNode
        Dim objCode As CodeElement

        Try

            ' Collects, in tree pre-order, the nodes to print. A checked declarations, solution,
            ' project, project item, namespace, module or class node is added alone, its contents
            ' being covered by it. Other checked code nodes (functions, properties, structs,
            ' interfaces) are added and their children visited too. Unchecked nodes add nothing
            ' themselves but are searched for checked descendants.
            If thisNode.Checked Then

                ' Declarations nodes are recognised only by image index 9, since their Tags are a
                ' ProjectItem or a class element like other nodes.
                If thisNode.ImageIndex = 9 Then
                    Members.Add(thisNode)
                    Exit Sub
                End If

                'We don't want to search for children of a Solution or a project
                If (TypeOf thisNode.Tag Is Solution Or TypeOf thisNode.Tag Is Project Or TypeOf thisNode.Tag Is ProjectItem) Then
                    Members.Add(thisNode)
                    Exit Sub
                End If

                ' Any other Tag must be a CodeElement; otherwise DirectCast throws, ShowError
                ' reports it and this branch ends.
                objCode = DirectCast(thisNode.Tag, CodeElement)
                If objCode.Kind = vsCMElement.vsCMElementNamespace Or _
                    objCode.Kind = vsCMElement.vsCMElementModule Or _
                    objCode.Kind = vsCMElement.vsCMElementClass Then

                    Members.Add(thisNode)
                    Exit Sub
                End If

                Members.Add(thisNode)
                For Each objNode In thisNode.Nodes
                    RecurseChildren(objNode, Members)
                Next
            Else
                ' Example: an unchecked project holding one checked class yields just the class
                ' node.
                For Each objNode In thisNode.Nodes
                    RecurseChildren(objNode, Members)
                Next
            End If

        Catch ex As Exception
            ShowError(ex, strSource)
        End Try
    End Sub

    '--------------------------------------------------------------------
    ' RecurseParents()
    '
    ' Purpose: just to see if everything seems correct
    '  Inputs: TreeNode (start at last point in the tree)
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub RecurseParents(ByVal n As TreeNode)
        Dim strSource As String
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "RecurseParents")
            Dim strPrint As String
            ' Walks from n up to the root, forming a description from each node's Tag: function,
            ' property, project item or string tags; other tags, such as solutions, projects or
            ' classes, give none.
            If TypeOf n.Tag Is CodeElement Then
                Dim objCodeElement As CodeElement
                objCodeElement = DirectCast(n.Tag, CodeElement)
                If TypeOf objCodeElement Is CodeFunction Then
                    Dim objFunc As CodeFunction
                    objFunc = DirectCast(objCodeElement, CodeFunction)
                    strPrint = "Function: " & objFunc.Name
                ElseIf TypeOf objCodeElement Is CodeProperty Then
                    Dim objProperty As CodeProperty
                    objProperty = DirectCast(objCodeElement, CodeProperty)
                    strPrint = "Property: " & objProperty.Name
                End If
            ElseIf TypeOf n.Tag Is ProjectItem Then
                Dim objProjectItem As ProjectItem
                objProjectItem = DirectCast(n.Tag, ProjectItem)
                strPrint = "ProjectItem: " & objProjectItem.Name

            ElseIf TypeOf n.Tag Is String Then
                strPrint = "String: " & n.Tag

            End If
            If Not IsNothing(n.Parent) Then
                RecurseParents(n.Parent)
            End If

        Catch ex As Exception
            ShowError(ex, strSource)

        End Try
    End Sub

#Region " User Control Methods "

    Private Sub CustomSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ToolTip timings are in milliseconds: shown after 1 s of hovering, kept for 5 s, 0.5 s
        ' between neighbouring tips, and shown even when the control's form is inactive.
        ToolTip.AutoPopDelay = 5000
        ToolTip.InitialDelay = 1000
        ToolTip.ReshowDelay = 500
        ToolTip.ShowAlways = True
        ToolTip.SetToolTip(trwSolution, "Please click Refresh to reflect the changes to the Solution")

        ' Builds the tree when the control first loads.
        RefreshTreeView()

    End Sub

    Private Sub CustomSelection_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Rebuilds only when the tree is empty, so showing the control again keeps existing
        ' checks; the tree is empty, for instance, when the solution had no path at load.
        If (trwSolution.Nodes.Count = 0) Then RefreshTreeView()

    End Sub

#End Region

    Private Sub trwSolution_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trwSolution.AfterCheck
        ' Static keeps the flag across calls. CheckChildren and CheckParents set Checked on other
        ' nodes, each raising AfterCheck again; while the flag is True those nested events do
        ' nothing, so one user click is handled once.
        Static recursion As Boolean

        If Not recursion Then
            Dim thisNode As TreeNode = e.Node
            recursion = True
            CheckChildren(thisNode, thisNode.Checked)
            ' thisNode.Parent is Nothing for the root, which CheckParents accepts.
            CheckParents(thisNode.Parent, False)
            recursion = False
        End If


    End Sub

    Private Sub tbrTop_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrTop.ButtonClick
        Dim OutputType As enOutputType
        Dim strSource As String
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "tbrTop_ButtonClick")

            ' Tags compare case-insensitively under Option Compare Text. Options opens the dialog
            ' and returns without output; a tag matching no case leaves OutputType at the enum's
            ' default value and still goes on to output.
            Select Case (e.Button.Tag)
                Case "Options"
                    g_frmOptions.ShowDialog()
                    Exit Sub
                Case "Print"
                    OutputType = enOutputType.otPrint
                Case "Preview"
                    OutputType = enOutputType.otPreview
                Case "Export"
                    OutputType = enOutputType.otExport

            End Select

            ' Marks the shared options as printing a custom selection before the collection is
            ' passed on.
            g_objOptions.General.PrintWhat = enPrintWhat.pwCustomSelection
            Dim objMembers As New Collection

            ' search through the solution explorer to determine what to print.
            If (Me.trwSolution.Nodes.Count >= 1) Then
                ' Collecting starts at the solution node; when nothing is checked the collection
                ' is empty and is still passed to OutputSourceCode.
                RecurseChildren(Me.trwSolution.Nodes.Item(0), objMembers)
                g_objCodeProcessor.OutputSourceCode(OutputType, objMembers)

            End If
        Catch ex As Exception
            ShowError(ex, strSource)
        End Try

    End Sub

    Private Sub tbrBottom_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrBottom.ButtonClick
        Dim strSource As String
        Dim strEnum() As String
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "tbrBottom_ButtonClick")

            ' Save and Restore work on the current tree; Refresh rebuilds it and so clears all
            ' checks, so a selection worth keeping should be saved first.
            Select Case (e.Button.Tag)
                Case "Refresh"
                    RefreshTreeView()

                Case "Save"
                    SaveSelection()

                Case "Restore"
                    RestoreSelection()
            End Select

        Catch ex As Exception
            ShowError(ex, strSource)
        End Try
    End Sub

    ''' <summary>
    ''' Every rebuild goes through here, from the toolbar, load, visibility change and all DTE
    ''' events; each one discards the current checks.
    ''' </summary>
    Private Sub RefreshTreeView()
        LoadSolution(g_objDTE.Solution)
    End Sub

    '--------------------------------------------------------------------
    ' _ProjectItemEvents_ ...
    '
    ' Purpose: refresh the tree
    '  Inputs: EnvDTE.ProjectItem (added or removed)
    ' Returns:
    '--------------------------------------------------------------------
    Private Sub _ProjectItemEvents_ItemAdded(ByVal ProjectItem As EnvDTE.ProjectItem) Handles _ProjectItemEvents.ItemAdded
        ' Any add, remove or rename of a solution item rebuilds the whole tree.
        RefreshTreeView()
    End Sub
    Private Sub _ProjectItemEvents_ItemRemoved(ByVal ProjectItem As EnvDTE.ProjectItem) Handles _ProjectItemEvents.ItemRemoved
        RefreshTreeView()
    End Sub
    Private Sub _ProjectItemEvents_ItemRenamed(ByVal ProjectItem As EnvDTE.ProjectItem, ByVal OldName As String) Handles _ProjectItemEvents.ItemRenamed
        RefreshTreeView()
    End Sub

    ''' <summary>
    ''' Project changes and opening a solution likewise rebuild the tree, clearing any selection in
    ''' progress.
    ''' </summary>
    Private Sub _SolutionEvents_ProjectAdded(ByVal Project As EnvDTE.Project) Handles _SolutionEvents.ProjectAdded
        RefreshTreeView()
    End Sub

    Private Sub _SolutionEvents_ProjectRemoved(ByVal Project As EnvDTE.Project) Handles _SolutionEvents.ProjectRemoved
        RefreshTreeView()

    End Sub

    Private Sub _SolutionEvents_ProjectRenamed(ByVal Project As EnvDTE.Project, ByVal OldName As String) Handles _SolutionEvents.ProjectRenamed
        RefreshTreeView()

    End Sub

    Private Sub _SolutionEvents_Opened() Handles _SolutionEvents.Opened
        RefreshTreeView()

    End Sub

    Private Sub CustomSelection_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout

    End Sub
End Class
