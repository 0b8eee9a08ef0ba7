' Prints one project item of a solution and builds the table of contents, index, headers and
' divider lines that go with it. OutputProjectItem picks a printer by item kind (ASPX, style
' sheet, XML, code model, or recursion into child items). For code files it fills the member
' caches, then hands each top-level code element to OutputCodeElement, which prints it line by
' line. Along the way OutputCodeElement adds entries to m_tocEntries and m_indexEntries, which
' OutputTOC and OutputIndex later turn into pages. Shared state such as m_OutputDivider,
' m_CurrentOutline, g_LineNumber and the current item, project and solution globals is read again
' by DrawDividerLine and FillTags. getProjectItemMembers must run before any element is printed,
' because both loops read m_MembersCache.
Option Compare Text
Option Explicit On

Imports EnvDTE
Imports System.IO

Partial Friend Class clsCodeProcessor
    Implements System.IDisposable

    '/// This class keeps track of previous drawn comments and associated controls

    '/// List of Index entries e.g. Sub, Functions, Property Gets etc
    Private m_Members As SortedList
    ''' <summary>
    ''' Members keyed by code element FullName, filled by getProjectItemMembers and read by both
    ''' OutputProjectItem loops and OutputCodeElement; an element must already be cached here before
    ''' it is printed.
    ''' </summary>
    Private m_MembersCache As Hashtable
    '/// List of TOC entries eg Namespaces, Classes, Sub, Functions etc
    Private m_tocEntries As SortedList

    '/// Collection of comments which need to be output

    Private Sub OutputProjectItem(ByVal ProjectItem As ProjectItem)
        Dim ce As CodeElement
        Dim CodeElements As CodeElements
        Dim Member As CodeElementMember
        Dim intCount As Integer
        Dim objError As System.Exception
        ' Set only when this method opens the undo context itself, so the Finally block aborts
        ' only a context it owns and leaves a caller's open context alone.
        Dim UndoIsOpen As Boolean = False

        Dim Progress As String = ""
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "OutputProjectItem", "")

            Dim CurrentFilename As String = ""
            ' A Nothing item prints nothing and raises no message.
            If ProjectItem Is Nothing = True Then Exit Sub


            ' Only VB, C#, J# and ASP projects go on to printing; any other project language ends
            ' at the message box at the bottom of this method.
            If isVBProject(ProjectItem.ContainingProject) Or _
                isCSharpProject(ProjectItem.ContainingProject) Or _
                isJSharpProject(ProjectItem.ContainingProject) Or _
                isASPProject(ProjectItem.ContainingProject) Then

                ' Checked before any counter changes, so a cancelled run does not reset line
                ' numbers or advance the item count.
                If g_fCancelPrinting = True Then Exit Sub
                g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE

                ' Both line counters restart for every printed item, so line numbering begins at 1
                ' in each file.
                g_ProjectItemLineCount = 1
                g_LineNumber = 1

                ' The progress shows the count of items already started; the count is incremented
                ' straight after, ready for the next item.
                m_fPreview.ShowProgress(enProgressMeter.pmPROJECT, g_ProjectItemCount, "")

                g_ProjectItemCount += 1
                Dim strExcludePattern As String

                ' Errors while resolving paths or testing exclusion only show a message, and
                ' printing of the item continues; a missing file is ignored silently.
                Try

                    Dim strProjectPath As String = getProjectDirectory(ProjectItem.ContainingProject)
                    Dim strProjectItemPath As String = getProjectItemDirectory(ProjectItem)
                    Dim strProjectName As String = ProjectItem.ContainingProject.Name

                    ' Only the item's first file name is tested against the exclusion patterns,
                    ' and only when that file exists on disk.
                    If ProjectItem.FileCount > 0 Then
                        CurrentFilename = ProjectItem.FileNames(0)
                        Dim fi As New FileInfo(CurrentFilename)

                        If fi.Exists Then
                            strExcludePattern = ""
                            ' strExcludePattern is cleared before the test and written to the
                            ' trace when the file is skipped.
                            If ExcludeFile(CurrentFilename, strExcludePattern) Then
                                g_objTrace.LogTrace(CurrentFilename & " has been excluded. Pattern = " & strExcludePattern)
                                Exit Sub
                            End If

                        End If
                    End If

                Catch fofe As FileNotFoundException
                Catch ex As System.Exception
                    MsgBox(ex.Message, MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Read Error")
                End Try


                If ProjectItem Is Nothing Then
                    g_objTrace.LogTrace("ProjectItem is nothing")

                Else
                    ' ASPX, style sheet and XML items are tested before the code model. Each
                    ' branch first sets the current item, project and solution globals, which
                    ' FillTags reads for header tags, and then resets the connection drawing with
                    ' UnstackAll.
                    If isASPxProjectItem(ProjectItem) Then
                        g_CurrentProjectItem = ProjectItem
                        g_CurrentProject = g_CurrentProjectItem.ContainingProject
                        g_CurrentSolution = g_CurrentProject.DTE.Solution
                        g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE
                        OutputASPProjectItem(ProjectItem)
                        g_objDrawConnections.UnstackAll()

                    ElseIf isStyleSheetProjectItem(ProjectItem) Then
                        g_CurrentProjectItem = ProjectItem
                        g_CurrentProject = g_CurrentProjectItem.ContainingProject
                        g_CurrentSolution = g_CurrentProject.DTE.Solution
                        g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE
                        OutputCSSProjectItem(ProjectItem)
                        g_objDrawConnections.UnstackAll()

                    ElseIf isXMLProjectItem(ProjectItem) Then
                        g_CurrentProjectItem = ProjectItem
                        g_CurrentProject = g_CurrentProjectItem.ContainingProject
                        g_CurrentSolution = g_CurrentProject.DTE.Solution
                        g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE
                        OutputXMLProjectItem(ProjectItem)
                        g_objDrawConnections.UnstackAll()

                    ElseIf hasFileCodeModel(ProjectItem) = False Then
                        If ProjectItem.ProjectItems Is Nothing = False Then
                            Try
                                g_objTrace.LogTrace("Output sub projects")
                                OutputProjectItems(ProjectItem.ContainingProject, ProjectItem.ProjectItems, 0)
                            Catch objError
                                ShowError(objError, Progress)
                            End Try
                        End If

                    Else
                        Try
                            ' An item whose code model has no elements prints nothing itself, but
                            ' its child items are still printed below.
                            CodeElements = ProjectItem.FileCodeModel.CodeElements
                            If CodeElements Is Nothing = True Then
                                ' Nothing to print for this item
                            ElseIf CodeElements.Count > 0 Then

                                g_CurrentProjectItem = ProjectItem
                                g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                g_CurrentSolution = g_CurrentProject.DTE.Solution
                                g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE

                                ' Outline regions keyed by line number, consulted on every printed
                                ' line by OutputCodeElement to decide whether a line prints
                                ' collapsed.
                                m_Outlines = getOutlines(ProjectItem.Document)

                                ' Display first projectitem name and reset total of TOC items
                                m_fPreview.setProjectName = CodeElements.Item(1).ProjectItem.ContainingProject.Name

                                ' Starts the item on a fresh page before its first line is
                                ' printed.
                                PrepareNewPage()
                                Dim intLineNumber As Integer = 1
                                Dim lngTotalLines As Integer = 0
                                ' SmartFormat edits the document, so an undo context is opened
                                ' first; the Finally block aborts it, which reverts those edits
                                ' once printing is done.
                                If g_objDTE.UndoContext.IsOpen = False Then
                                    UndoIsOpen = True
                                    g_objDTE.UndoContext.Open("SmartFormat_VSNETcodePrint")
                                End If

                                ' Must come before the loops below, which look up every top-level
                                ' element in m_MembersCache by FullName.
                                getProjectItemMembers(ProjectItem)

                                SmartFormat(ProjectItem)

                                ' Read again after SmartFormat, because formatting may have
                                ' changed the document's elements.
                                CodeElements = ProjectItem.FileCodeModel.CodeElements

                                g_objTrace.LogTrace("Count the number of source code lines in all CodeElements")
                                For Each ce In CodeElements
                                    Member = CType(m_MembersCache(ce.FullName), CodeElementMember)
                                    g_objTrace.LogTrace("CodeElement Name '" & Member.MemberName & "' StartLine '" & Member.StartPoint.Line & "' EndLine '" & Member.EndPoint.Line & "'")
                                    lngTotalLines = lngTotalLines + (Member.EndPoint.Line - Member.StartPoint.Line)

                                Next
                                g_objTrace.LogTrace("Total Lines =" & lngTotalLines.ToString)
                                m_fPreview.StartProgress(enProgressMeter.pmPROJECT_ITEM, lngTotalLines, ProjectItem.Name)


                                For Each ce In CodeElements
                                    If g_fCancelPrinting = True Then Exit For
                                    Member = CType(m_MembersCache(ce.FullName), CodeElementMember)
                                    g_objTrace.LogTrace("CodeElement just before calling OutputCodeElement Name '" & ce.Name & "' StartLine '" & Member.StartPoint.Line & "' EndLine '" & Member.EndPoint.Line & "'")
                                    OutputCodeElement(ce, intLineNumber)
                                Next

                                m_fPreview.EndProgress(enProgressMeter.pmPROJECT_ITEM)

                                g_objTrace.LogTrace("Reset connections object")
                                ' Connection stacking is reset after every item, so no drawing
                                ' state carries into the next item.
                                g_objDrawConnections.UnstackAll()
                                If g_fCancelPrinting = False Then
                                    ' The index is printed per item only when that option is
                                    ' chosen; otherwise the entries keep growing across items for
                                    ' a later index.
                                    If g_objOptions.General.PrintProcedureIndex = enPrintProcedureIndex.pxa_END_OF_PROJECT_ITEM Then
                                        g_objTrace.LogTrace("Output Index")
                                        OutputIndex()
                                    End If
                                End If
                            End If
                            ' Child items, for example dependent files, are printed after their
                            ' parent, unless printing was cancelled.
                            If g_fCancelPrinting = False Then
                                If Not ProjectItem.ProjectItems Is Nothing Then
                                    intCount = 1
                                    g_objTrace.LogTrace("Output sub projects")
                                    OutputProjectItems(ProjectItem.ContainingProject, ProjectItem.ProjectItems, 0)
                                End If

                            End If
                        Catch objError
                            ' A failure while printing a code item is only traced, so printing of
                            ' the remaining items goes on.
                            g_objTrace.LogTrace("Exception occured. " & objError.ToString & objError.StackTrace)
                        End Try

                    End If

                End If
            Else
                MsgBox("" & vbCrLf & "The language for project '" & ProjectItem.ContainingProject.Name & "' is not supported yet" & vbCrLf, _
                  MsgBoxStyle.OKOnly)
            End If
        Catch objError
            ShowError(objError, Progress)
        Finally
            ' SetAborted ends the undo context opened above and reverts all changes made inside
            ' it, leaving the document as it was before SmartFormat.
            If UndoIsOpen = True Then g_objDTE.UndoContext.SetAborted()
        End Try
    End Sub

    ''' <summary>
    ''' Prints the comments buffered in m_Comments. Each entry is one string of four vbCr-separated
    ''' fields: source line number, element kind, source language and comment text. The language
    ''' field picks the Basic or the C#/J# statement printer. The continuation and end-of-statement
    ''' flags are passed along from one entry to the next.
    ''' </summary>
    Friend Sub FlushBufferedComments()
        Dim Progress As String
        Dim intLineNumber As Integer
        Dim enElementType As vsCMElement
        Dim enSourceLanguage As enSupportedLanguages
        Dim Comment As String = ""

        Dim blnEndOfStatement As Boolean
        Dim blnContinuingLine As Boolean
        Dim blnLastContinuingLine As Boolean
        Dim strMembers() As String
        Dim objError As Exception

        Dim intCount As Integer = 0

        Progress = ""
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "OutputCodeElement", "")
            Dim blnOverrunOutput As Boolean = False
            blnLastContinuingLine = False
            blnContinuingLine = False
            blnEndOfStatement = True
            ' Entries print in the order they were buffered; an empty buffer prints nothing and
            ' leaves the divider unchanged.
            For intCount = 0 To m_Comments.Count - 1
                strMembers = Split(CStr(m_Comments.Item(intCount)), vbCr)
                intLineNumber = CInt(strMembers(0))
                enElementType = CInt(strMembers(1))
                enSourceLanguage = CInt(strMembers(2))
                Comment = strMembers(3)
                Select Case enSourceLanguage
                    Case enSupportedLanguages.BASIC
                        OutputBasicStatement(intLineNumber, Comment, enElementType, Comment, blnOverrunOutput, blnLastContinuingLine, blnEndOfStatement)
                    Case enSupportedLanguages.CSHARP
                        OutputSharpStatement(enSupportedLanguages.CSHARP, intLineNumber, Comment, enElementType, Comment, blnOverrunOutput, blnContinuingLine, blnLastContinuingLine, blnEndOfStatement)
                    Case enSupportedLanguages.JSHARP
                        OutputSharpStatement(enSupportedLanguages.JSHARP, intLineNumber, Comment, enElementType, Comment, blnOverrunOutput, blnContinuingLine, blnLastContinuingLine, blnEndOfStatement)

                End Select
            Next
            ' Once any comment has been printed, the divider is set back to MIN before the code
            ' that follows.
            If m_Comments.Count > 0 Then
                m_OutputDivider = enDividers.MIN
            End If
            ' Cleared so that the same comments are not printed again by the next flush.
            m_Comments.Clear()

        Catch objError
            ShowError(objError, Progress)
        End Try
    End Sub

    ''' <summary>
    ''' Prints one code element line by line, from its start line (or from the line after the
    ''' previous element, through CodeElementLastLine) to its end line. Along the way it records TOC
    ''' and index entries, chooses dividers, starts member progress and may break the page or
    ''' column. It skips generated-code regions when that option is off, and jumps over collapsed
    ''' outlines. On return CodeElementLastLine holds the end line + 1.
    ''' </summary>
    Friend Sub OutputCodeElement(ByVal CodeElement As CodeElement, ByRef CodeElementLastLine As Integer, Optional ByVal OutputFunctionComments As Boolean = False)
        Dim intCurrentLineNumber As Integer
        Dim intMemberEndLine As Integer
        Dim ce As CodeElement
        Dim TOCPath As String
        Dim StartPoint As EditPoint
        Dim intCount As Integer
        Dim enElementType As vsCMElement
        Dim intFirstLine As Integer
        Dim blnContinuingLine As Boolean
        Dim blnLastContinuingLine As Boolean
        Dim Entry As tocEntry
        Dim strPath As String
        Dim ParseKey As String = ""
        Dim Progress As String = "Entry"

        g_objTrace.SetContext(COMPONENT_NAME, "OutputCodeElement", "")

        Dim SourceCode As String = ""

        Try
            ' These globals are read by FillTags and by the statement printers while this element
            ' prints.
            g_CurrentProjectItem = CodeElement.ProjectItem
            g_CurrentProject = g_CurrentProjectItem.ContainingProject
            g_CurrentSolution = g_CurrentProject.DTE.Solution
            g_CurrentCodeElement = CodeElement

            ' 2 Jan 05...use cached object so that a 'parent' is not created
            ' as a result of calling getStart with a Member parameter
            Dim Member As CodeElementMember = CType(m_MembersCache(CodeElement.FullName), CodeElementMember)

            Progress = "Create EditPoint"
            ' A single edit point, starting at the member's start, is used to read each line and
            ' is moved to each line in turn.
            StartPoint = Member.StartPoint.CreateEditPoint

            Progress = "Set current printing mode"
            g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE
            m_OutputDivider = enDividers.MIN

            With g_vsPrinter
                ' MAX is the default divider for the element; the function case and the member
                ' lines below may replace it.
                m_OutputDivider = enDividers.MAX

                Progress = "If CodeElementLastLine > 0 And CodeElement.StartPoint.Line > 1"
                If CodeElementLastLine > 0 And Member.StartPoint.Line > 1 Then
                    intCurrentLineNumber = CodeElementLastLine

                Else
                    Progress = "Determine StartLine"
                    intCurrentLineNumber = Member.StartPoint.Line
                End If
                Progress = "Startline = " & intCurrentLineNumber.ToString

                Select Case CodeElement.Kind
                    Case vsCMElement.vsCMElementFunction
                        ' The index list is created on the first function seen, and a name is
                        ' added only once, because a duplicate SortedList key would throw.
                        If m_indexEntries Is Nothing = True Then
                            Progress = "Add " & CodeElement.Name & " to Index entries"
                            m_indexEntries = New SortedList
                            m_indexEntries.Add(CodeElement.Name, CodeElement.Name)
                        Else
                            If m_indexEntries.Contains(CodeElement.Name) = False Then
                                Progress = "Add " & CodeElement.Name & " to Index entries"
                                m_indexEntries.Add(CodeElement.Name, CodeElement.Name)
                            End If
                        End If
                        Progress = "Check if divider is required"
                        If g_objOptions.Dividers(enDividers.PROCEDURES).Kind = enDividerKind.DIVIDER_LINE Then
                            m_OutputDivider = enDividers.PROCEDURES
                        End If

                End Select

                Progress = "Calling CodeElement.GetEndPoint" & vbCrLf
                ' The next start line is set before the loop, so the following element still
                ' starts after this one even if the loop stops early.
                CodeElementLastLine = Member.EndPoint.Line + 1

                Progress = "Start of Loop."
                ' The body can move intCurrentLineNumber forward on its own (region skipping,
                ' continuation lines, collapsed outlines); Next then carries on from the last line
                ' that was consumed.
                For intCurrentLineNumber = intCurrentLineNumber To Member.EndPoint.Line

                    Progress = "Processing " & "CurrentLineNumber=" & intCurrentLineNumber.ToString
                    If g_fCancelPrinting = True Then
                        Exit For
                    End If

                    ' Determine whether this line number is marked to be
                    ' printed in collapsed outline (i.e. with comments suppressed
                    ' and possibly new defined text)
                    If m_Outlines Is Nothing Then
                        m_CurrentOutline = Nothing
                    Else
                        Progress = "Check if Line number " & intCurrentLineNumber.ToString & " is Outlined"

                        ' m_CurrentOutline is read later by DrawDividerLine and
                        ' IsLineOutputAsCollapsedOutline, so it has to be set, or cleared, for
                        ' every line.
                        If m_Outlines.ContainsKey(intCurrentLineNumber) = True Then
                            Progress = "Line number " & intCurrentLineNumber.ToString & " is Outlined"
                            m_CurrentOutline = CType(m_Outlines.Item(intCurrentLineNumber), Outlining.Outline)
                        Else
                            m_CurrentOutline = Nothing
                        End If
                    End If

                    Progress = "Get source code for line number " & intCurrentLineNumber.ToString
                    ' Each line is read with tabs turned into spaces and is then normalised before
                    ' it is printed.
                    SourceCode = ReplaceTabsWithSpaces(getLines(StartPoint, intCurrentLineNumber, intCurrentLineNumber + 1), 0, enSupportedLanguages.NONE)
                    Progress = "Normalize line: " & SourceCode
                    SourceCode = NormaliseSourceCode(SourceCode)
                    Progress = "Move to line number " & intCurrentLineNumber.ToString
                    StartPoint.MoveToLineAndOffset(intCurrentLineNumber, 1)
                    ' Fix for Bug# 36 - If no region is not enabled
                    ' in options IDE still prints it.
                    If g_objOptions.General.PrintGeneratedCode = False Then

                        ' The test is case-insensitive, on the trimmed, lower-cased line, and
                        ' accepts the designer region title both with and without quotes.
                        ParseKey = SourceCode.Trim()
                        ParseKey = ParseKey.ToLower()
                        Progress = "Check if code starts with #Region..."
                        If ParseKey.StartsWith("#region "" windows form designer generated code """) Or _
                            ParseKey.StartsWith("#region windows form designer generated code") Then
                            Dim NextCodeElement As CodeElement = Nothing
                            Dim j As Integer
                            j = intCurrentLineNumber + 1
                            ' Every skipped line still increments g_LineNumber, so printed line
                            ' numbers stay in step with the source.
                            g_LineNumber += 1

                            Do While (True)
                                Progress = "Skipping #Region. Get source code for line number " & intCurrentLineNumber.ToString
                                SourceCode = ReplaceTabsWithSpaces(getLines(StartPoint, intCurrentLineNumber, intCurrentLineNumber + 1), 0, enSupportedLanguages.NONE)
                                ParseKey = SourceCode.Trim()
                                ParseKey = ParseKey.ToLower()

                                If ParseKey.StartsWith("#end region") Or ParseKey.StartsWith("#endregion") Then
                                    intCurrentLineNumber += 1
                                    StartPoint.MoveToLineAndOffset(intCurrentLineNumber, 1)
                                    Progress = "Skipping #Region. Get source code for line number " & intCurrentLineNumber.ToString
                                    SourceCode = ReplaceTabsWithSpaces(getLines(StartPoint, intCurrentLineNumber, intCurrentLineNumber + 1), 0, enSupportedLanguages.NONE)
                                    Exit Do
                                End If
                                intCurrentLineNumber += 1
                                g_LineNumber += 1
                            Loop

                        End If
                    End If

                    ' -1 means no member body start is known for this line; it bounds the
                    ' continuation loop for Basic below.
                    intFirstLine = -1

                    ' m_Members is keyed by start line, so a hit means the current line begins a
                    ' member.
                    If m_Members.ContainsKey(intCurrentLineNumber) = True Then
                        Member = CType(m_Members.Item(intCurrentLineNumber), CodeElementMember)
                        ' Class, function, module, namespace, delegate and property members take
                        ' the full path below. Other kinds jump to the label, keeping the element
                        ' type, continuation flag and body lines from earlier lines, but are still
                        ' indexed and listed in the TOC.
                        Select Case Member.Kind
                            Case vsCMElement.vsCMElementClass, vsCMElement.vsCMElementFunction, vsCMElement.vsCMElementModule
                            Case vsCMElement.vsCMElementNamespace
                            Case vsCMElement.vsCMElementDelegate
                            Case vsCMElement.vsCMElementProperty

                            Case Else
                                GoTo DoNowtForOtherTypes
                        End Select

                        ' Marks the member header as possibly spanning several lines, which the
                        ' Basic output below uses to print every line up to the body start.
                        blnContinuingLine = True
                        enElementType = Member.Kind
                        ' The body start and the member's end line feed the progress size and the
                        ' keep-together estimate below.
                        intFirstLine = Member.BodyStartLine
                        intMemberEndLine = Member.EndLine
DoNowtForOtherTypes:

                        ' The index entry uses the element passed in, not the member found on this
                        ' line, so every member inside it adds the same FullName key once.
                        ce = CodeElement
                        Progress = "Check if code element is indexed. Move to line number " & intCurrentLineNumber.ToString
                        StartPoint.MoveToLineAndOffset(intCurrentLineNumber, 1)

                        If ce Is Nothing = False Then
                            ' Keyed by FullName, so the same element is indexed only once, while
                            ' the printed word is its short Name.
                            If m_indexEntries.Contains(ce.FullName) = False Then
                                m_indexEntries.Add(ce.FullName, ce.Name)
                            End If

                            If g_objOptions.General.PrintTOC = True Then

                                TOCPath = ""
                                With Entry
                                    .Kind = enElementType
                                    .KindName = After(enElementType.ToString, "vsCMElement")

                                    .Name = Member.MemberName
                                    strPath = Member.Path
                                    ' The file name's dots become tabs so that it stays one path
                                    ' segment. Example: Path "MyNs.Form1.Load" in item "Form1.vb"
                                    ' gives "MyNs.Form1<tab>vb.Form1.Load"; its four segments give
                                    ' OutputTOC a level of 2.
                                    Dim strMembers() As String = strPath.Split(New Char() {"."c})
                                    TOCPath = strMembers(0) & "." & g_CurrentProjectItem.Name.Replace(".", vbTab)
                                    For intCount = 1 To strMembers.Length - 1
                                        TOCPath = TOCPath & "." & strMembers(intCount)
                                    Next
                                    .Path = TOCPath
                                    .ProjectName = Member.ProjectItemName
                                    .ProjectItemName = g_CurrentProjectItem.Name
                                    ' The page and line recorded are where the member header
                                    ' prints, before any page or column break made further down
                                    ' for this member.
                                    .PageNumber = g_vsPrinter.CurrentPage
                                    .LineNumber = g_LineNumber
                                    .Indexed = False
                                End With
                                ParseKey = Entry.Path
                                Dim blnAddOK As Boolean = False
                                Dim i As Integer


                                ' Repeated paths, such as overloads, get a numeric suffix ("_"
                                ' plus a count); the count rises until Add no longer throws for a
                                ' duplicate key.
                                If m_tocEntries.ContainsKey(Entry.Path) = True Then
                                    Do While blnAddOK = False
                                        blnAddOK = True
                                        i += 1
                                        ParseKey = Entry.Path & "_" & i
                                        Try
                                            m_tocEntries.Add(ParseKey, Entry)
                                        Catch ex As System.Exception
                                            blnAddOK = False
                                        End Try
                                    Loop
                                Else
                                    m_tocEntries.Add(ParseKey, Entry)
                                End If

                            End If


                            Select Case enElementType

                                ' Namespaces and classes or modules set the divider from their own
                                ' divider options; only the line kind changes m_OutputDivider.
                                Case vsCMElement.vsCMElementNamespace
                                    ' 1 Feb 2005
                                    ' Should be printed as soon as the the new Namespace is detected
                                    With g_objOptions.Dividers(enDividers.NAMESPACES)
                                        Select Case .Kind

                                            Case enDividerKind.DIVIDER_LINE
                                                m_OutputDivider = enDividers.NAMESPACES

                                        End Select

                                    End With

                                Case vsCMElement.vsCMElementClass, vsCMElement.vsCMElementModule
                                    With g_objOptions.Dividers(enDividers.CLASS_MODULES)
                                        Select Case .Kind

                                            Case enDividerKind.DIVIDER_LINE
                                                m_OutputDivider = enDividers.CLASS_MODULES

                                        End Select
                                    End With

                                Case vsCMElement.vsCMElementFunction, vsCMElement.vsCMElementProperty

                                    ' With the reset option set to start of procedure, line
                                    ' numbers restart at 1 at every function and property.
                                    If g_objOptions.LineNumbers.Reset Then
                                        If g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER_START_OF_PROCEDURE Then
                                            g_LineNumber = 1
                                        End If
                                    End If
                                    If enElementType = vsCMElement.vsCMElementFunction Or _
                                        enElementType = vsCMElement.vsCMElementProperty Then
                                        g_MemberLineCount = 1

                                        m_fPreview.StartProgress(enProgressMeter.pmMEMBER, intMemberEndLine - intFirstLine + 2, Member.MemberName)
                                        ' The space needed is estimated as TextHeight("Tg") times
                                        ' (end line - (body start - buffered comments) + 6).
                                        ' Example: end 35, body 20 and 3 buffered comments give 24
                                        ' lines. If that height goes past Y2, the member moves to
                                        ' a new column, or to a new page when there is only one
                                        ' column.
                                        If g_objOptions.General.KeepProcLinesTogether = True Then
                                            ' Refreshes the margins before .Y2 is read in the fit
                                            ' test.
                                            .GetMargins()

                                            If .CurrentY + (.get_TextHeight("Tg") * (intMemberEndLine - (intFirstLine - m_Comments.Count) + 6)) > .Y2 Then
                                                If .Columns > 1 Then
                                                    .NewColumn()
                                                Else
                                                    .NewPage()
                                                End If
                                            End If
                                        End If

                                    End If


                                    With g_objOptions.Dividers(enDividers.PROCEDURES)
                                        Select Case .Kind

                                            Case enDividerKind.DIVIDER_LINE
                                                m_OutputDivider = enDividers.PROCEDURES

                                            Case enDividerKind.DIVIDER_NEW_PAGE
                                                ' A new-page divider breaks the page at once, before
                                                ' the member's first line is printed.
                                                NewPage(False)
                                                ' 1 Feb 2005
                                                ' The StartTag must be done after NewPage
                                                ' has been called.

                                                If enElementType = vsCMElement.vsCMElementFunction Or _
                                                    enElementType = vsCMElement.vsCMElementProperty Then
                                                    g_vsPrinter.StartTag("Index|" & ce.Name)
                                                End If
                                        End Select

                                    End With

                            End Select

                        End If
                    Else
                        ' On a line that starts no member, C# keeps the continuation flag from
                        ' earlier lines, while other languages clear it.
                        If isCSharpProject(g_CurrentProject) Then

                        Else
                            blnContinuingLine = False
                        End If
                    End If


                    If isVBProject(g_CurrentProject) Then

                        If blnContinuingLine Then
                            OutputBasicStatement(intCurrentLineNumber, SourceCode, enElementType, SourceCode, blnContinuingLine, False, False)
                            If m_CurrentOutline Is Nothing Then
                                ' Not printing a collapsed Outline, so output all hidden lines of code
                                Do While intCurrentLineNumber + 1 < intFirstLine
                                    intCurrentLineNumber = intCurrentLineNumber + 1
                                    SourceCode = ReplaceTabsWithSpaces(getLines(StartPoint, intCurrentLineNumber, intCurrentLineNumber + 1), 0, enSupportedLanguages.NONE)
                                    SourceCode = NormaliseSourceCode(SourceCode)
                                    ' The procedure divider, when selected, is drawn before each
                                    ' of these header continuation lines.
                                    If m_OutputDivider = enDividers.PROCEDURES Then
                                        DrawDividerLine(enDividers.PROCEDURES, m_CurrentIndentSpaces)
                                    End If
                                    OutputBasicStatement(intCurrentLineNumber, SourceCode, enElementType, SourceCode, blnContinuingLine, False, False)
                                Loop
                            End If
                        Else
                            ' Reloaded here because after a region skip SourceCode holds the line
                            ' after the region end without normalising.
                            SourceCode = ReplaceTabsWithSpaces(getLines(StartPoint, intCurrentLineNumber, intCurrentLineNumber + 1), 0, enSupportedLanguages.NONE)
                            SourceCode = NormaliseSourceCode(SourceCode)
                            OutputBasicStatement(intCurrentLineNumber, SourceCode, enElementType, SourceCode, blnContinuingLine, False, False)
                        End If
                    ElseIf isCSharpProject(g_CurrentProject) Then
                        SourceCode = ReplaceTabsWithSpaces(getLines(StartPoint, intCurrentLineNumber, intCurrentLineNumber + 1), 0, enSupportedLanguages.NONE)
                        SourceCode = NormaliseSourceCode(SourceCode)
                        OutputSharpStatement(enSupportedLanguages.CSHARP, intCurrentLineNumber, SourceCode, enElementType, SourceCode, blnContinuingLine, blnLastContinuingLine, False, False)
                    ElseIf isJSharpProject(g_CurrentProject) Then
                        SourceCode = ReplaceTabsWithSpaces(getLines(StartPoint, intCurrentLineNumber, intCurrentLineNumber + 1), 0, enSupportedLanguages.NONE)
                        SourceCode = NormaliseSourceCode(SourceCode)
                        OutputSharpStatement(enSupportedLanguages.JSHARP, intCurrentLineNumber, SourceCode, enElementType, SourceCode, blnContinuingLine, blnLastContinuingLine, False, False)
                    End If

                    ' For a collapsed outline only the first line is printed; the loop moves to
                    ' the outline's end line and still counts the hidden lines in g_LineNumber.
                    If IsLineOutputAsCollapsedOutline() = True Then
                        Do While intCurrentLineNumber < m_CurrentOutline.EndLine
                            intCurrentLineNumber = intCurrentLineNumber + 1
                            g_LineNumber = g_LineNumber + 1
                        Loop
                    End If
                    ' print all lines or just those in the overload parameters interval
                    If g_fCancelPrinting = True Then
                        Exit For
                    End If

                Next
                ' Only a function or property element started a member progress that needs ending
                ' here.
                If TypeOf CodeElement Is CodeFunction Or TypeOf CodeElement Is CodeProperty Then
                    m_fPreview.EndProgress(enProgressMeter.pmMEMBER)
                End If

            End With

        Catch ex As System.Exception
            ' The error names the item, the current line and the last step recorded in Progress,
            ' to locate where printing failed.
            ShowError(ex, "ProjectItem Name '" & g_CurrentProjectItem.Name & "' CurrentLine '" & intCurrentLineNumber.ToString & "'" & vbTab & Progress)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the table of contents from m_tocEntries (namespaces, classes and members in path
    ''' order, indented by depth, with the page each starts on) on new pages at the end of the
    ''' document. StartPage and EndPage return those pages, which OutputSourceCode moves to the
    ''' front; StartPage stays -1 when there is nothing to list.
    ''' </summary>
    Private Sub OutputTOC(ByRef StartPage As Integer, ByRef EndPage As Integer)
        Dim Entry As tocEntry
        Dim Level As Integer
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "OutputTOC", "")
            ' Set first so that a caller sees -1 both when there are no entries and when an error
            ' occurs before any page is printed.
            StartPage = -1
            If m_tocEntries.Count = 0 Then Exit Sub
            OutputContentsHeading("Table of Contents")
            StartPage = g_vsPrinter.CurrentPage
            ' SortedList values come in key order, so entries are grouped by the path's first
            ' segment and then by file.
            For Each Entry In m_tocEntries.Values
                If g_fCancelPrinting Then Exit For
                ' A path starts with the outer element and the file, so those are level 0.
                Level = Math.Max(Entry.Path.Split("."c).Length - 2, 0)
                ' Example: a level of 2 indents the line by 8 spaces before the kind and name, and
                ' the page number is right-aligned by OutputContentsLine.
                OutputContentsLine(Space(Level * 4) & Entry.KindName & " " & Entry.Name, CStr(Entry.PageNumber))
            Next
            EndPage = g_vsPrinter.CurrentPage
        Catch ex As Exception
            ShowError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Prints the index on new pages: each word of m_indexEntries (identifiers, keywords and
    ''' procedures) in alphabetical order, with the pages since the last index that hold it, while
    ''' the preview shows the index progress. The entries are then cleared for the next index.
    ''' </summary>
    Private Sub OutputIndex()
        ' The case-insensitive comparer merges words that differ only in case into a single index
        ' line.
        Dim Words As New SortedList(CaseInsensitiveComparer.DefaultInvariant)
        Dim Word As String
        Dim Pages As String
        Dim LastPage As Integer
        Dim Page As Integer
        Dim i As Integer
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "OutputIndex", "")
            ' Nothing is printed and the entries are kept when the list is empty or printing has
            ' been cancelled.
            If m_indexEntries.Count = 0 Or g_fCancelPrinting Then Exit Sub
            ' The keys may be full names; the values are the words as printed.
            For Each Word In m_indexEntries.Values
                Words(Word) = Word
            Next
            ' Captured before the index pages are added, so the search covers only code pages and
            ' not the index itself.
            LastPage = g_vsPrinter.CurrentPage
            m_fPreview.StartProgress(enProgressMeter.pmINDEX, Words.Count, "Index")
            OutputContentsHeading("Index")
            For i = 0 To Words.Count - 1
                Word = CStr(Words.GetKey(i))
                Pages = ""
                ' Finds each page from m_LastPageIndexed to LastPage that contains the word, one
                ' search after another, stopping at LastPage. Example: hits on pages 3 and 7 build
                ' ", 3, 7", and Mid(..., 3) drops the leading ", " to give "3, 7".
                Page = g_vsPrinter.get_FindText(Word, False, m_LastPageIndexed, LastPage, 0)
                Do While Page > 0
                    Pages = Pages & ", " & Page
                    If Page >= LastPage Then Exit Do
                    Page = g_vsPrinter.get_FindText(Word, False, Page + 1, LastPage, 0)
                Loop
                ' A word found on no page gets no index line.
                If Pages <> "" Then OutputContentsLine(Word, Mid(Pages, 3))
                m_fPreview.ShowProgress(enProgressMeter.pmINDEX, i + 1, Word)
                If g_fCancelPrinting Then Exit For
            Next
            m_fPreview.EndProgress(enProgressMeter.pmINDEX)
            ' The entries are cleared after printing, so the next index only lists words added
            ' after this one.
            m_indexEntries.Clear()
            ' The next index searches from the page after this index onward.
            m_LastPageIndexed = g_vsPrinter.CurrentPage + 1
        Catch ex As Exception
            ShowError(ex, "")
        End Try
    End Sub

    ''' <summary>Starts a contents or index page with its title, in the table of contents font.</summary>
    Private Sub OutputContentsHeading(ByVal Title As String)
        ' Every heading starts on a new page.
        NewPage(False)
        SetFonts(enFONTS.FONT_TABLE_OF_CONTENTS, False, vsCMElement.vsCMElementFunction)
        g_vsPrinter.FontBold = True
        DrawPara(Title)
        DrawPara("")
        ' Applied again after the bold title and blank line, so the entries use the contents font
        ' settings rather than the title's.
        SetFonts(enFONTS.FONT_TABLE_OF_CONTENTS, False, vsCMElement.vsCMElementFunction)
    End Sub

    ''' <summary>
    ''' One contents or index line: Text, a dotted leader, and Pages at the right margin (or straight
    ''' after Text when too long for that).
    ''' </summary>
    Private Sub OutputContentsLine(ByVal Text As String, ByVal Pages As String)
        Dim PagesX As Double
        With g_vsPrinter
            .GetMargins()
            ' Breaks to a new page when one more line would go below the bottom margin, then reads
            ' the margins again for the new page.
            If CDbl(.CurrentY) + .get_TextHeight("Tg") > .PageHeight - .MarginBottom Then
                NewPage(False)
                .GetMargins()
            End If
            .CurrentX = .X1
            .CtlText = Text & " "
            ' The page numbers are right-aligned: they start one text width of " " plus Pages
            ' before the right margin.
            PagesX = CDbl(.X2) - .get_TextWidth(" " & Pages)
            If PagesX > CDbl(.CurrentX) Then
                ' The dot count is the gap divided by the width of one dot, rounded down; a gap of
                ' 1000 with dots 60 wide gives 16 dots. When the text already reaches that
                ' position, no leader is drawn and the pages follow the text directly.
                .CtlText = New String("."c, CInt(Int((PagesX - CDbl(.CurrentX)) / .get_TextWidth("."))))
                .CurrentX = PagesX
            End If
            ' Setting Paragraph writes the pages and ends the line.
            .Paragraph = " " & Pages
        End With
    End Sub

    ''' <summary>The page header: the Header options' left, centre and right texts, tags filled, as "left|centre|right".</summary>
    Friend Function GetHeaderText() As String
        With g_objOptions.Header
            Return FillTags(.Left) & "|" & FillTags(.Centre) & "|" & FillTags(.Right)
        End With
    End Function

    ''' <summary>The page footer, from the Footer options as GetHeaderText does it.</summary>
    Friend Function GetFooterText() As String
        With g_objOptions.Footer
            Return FillTags(.Left) & "|" & FillTags(.Centre) & "|" & FillTags(.Right)
        End With
    End Function

    ''' <summary>
    ''' In an export, marks the top of each new page with a tag of its header text: the bookmark by
    ''' which the exported document finds the page.
    ''' </summary>
    Friend Sub ExportHeader()
        ' Only exports get the tag; printing and preview leave the pages unmarked.
        If g_CurrentOperation = enOperations.EXPORT_OPERATION Then
            ' Pipes become spaces and the result is trimmed, so a header "|MyProject|" becomes the
            ' tag "MyProject".
            g_vsPrinter.StartTag(Trim(Replace(GetHeaderText(), "|", " ")))
            g_vsPrinter.EndTag()
        End If
    End Sub

    ''' <summary>
    ''' Text with each tag of the tag preferences replaced by its value for the current page; the
    ''' page number is left to the printer as %d.
    ''' </summary>
    Private Function FillTags(ByVal Text As String) As String
        Dim Tag As String
        Dim Value As String
        ' Only tags that occur in Text are replaced, matched without regard to case. A tag that is
        ' in the list but has no case below is replaced by an empty string.
        For Each Tag In g_objOptions.Tags
            If InStr(Text, Tag, CompareMethod.Text) > 0 Then
                Value = ""
                Select Case Tag
                    Case "<Solution Name>"
                        ' Only the solution's file name is used, not its full path; with no
                        ' current solution the tag is removed.
                        If Not g_CurrentSolution Is Nothing Then Value = Path.GetFileName(g_CurrentSolution.FullName)
                    Case "<Project Name>"
                        If Not g_CurrentProject Is Nothing Then Value = g_CurrentProject.Name
                    Case "<Project Long Filename>"
                        If Not g_CurrentProject Is Nothing Then Value = g_CurrentProject.FullName
                    Case "<Project Short FileName>"
                        If Not g_CurrentProject Is Nothing Then Value = Path.GetFileName(g_CurrentProject.FullName)
                    Case "<Project Item Name>"
                        If Not g_CurrentProjectItem Is Nothing Then Value = g_CurrentProjectItem.Name
                    Case "<Page Number>"
                        ' %d is left in the text for the printer to fill in with the page number.
                        Value = "%d"
                    Case "<General Date>"
                        Value = FormatDateTime(Now, DateFormat.GeneralDate)
                    Case "<Long Date>"
                        Value = FormatDateTime(Now, DateFormat.LongDate)
                    Case "<Short Date>"
                        Value = FormatDateTime(Now, DateFormat.ShortDate)
                    Case "<Long Time>"
                        Value = FormatDateTime(Now, DateFormat.LongTime)
                    Case "<Short Time>"
                        Value = FormatDateTime(Now, DateFormat.ShortTime)
                    Case "<Today>"
                        Value = CStr(Now)
                End Select
                ' Replaces every occurrence (start 1, count -1), without regard to case.
                Text = Replace(Text, Tag, Value, 1, -1, CompareMethod.Text)
            End If
        Next
        Return Text
    End Function

    ''' <summary>
    ''' Draws a horizontal divider in the colour and thickness set for DividerFor, from the indent
    ''' (after the line-number column when line numbers are printed) to the right margin. It then
    ''' moves CurrentY below the line. Nothing is drawn inside a collapsed outline or after cancel.
    ''' </summary>
    Friend Sub DrawDividerLine(ByVal DividerFor As enDividers, ByVal Indent As Integer)
        Dim dblCurrentY As Double
        Dim blnDrawLine As Boolean
        Dim dblLineWeight As Double
        Dim clrLineColor As System.Drawing.Color
        Dim dblCurrentX As Double
        Dim clrCurrentColor As System.Drawing.Color
        Dim dblCurrentLineWidth As Double
        Dim strUnits As String
        Dim objError As Exception
        Dim Progress As String = ""
        Try
            strUnits = ""
            blnDrawLine = False

            g_objTrace.SetContext(COMPONENT_NAME, "DrawDividerLine", "")

            ' A divider is drawn when no outline applies or the current outline is expanded, and
            ' never inside a collapsed one.
            If m_CurrentOutline Is Nothing Then
                blnDrawLine = True
            Else
                If m_CurrentOutline.IsExpanded = False Then
                    blnDrawLine = False
                Else
                    blnDrawLine = True
                End If
            End If

            If blnDrawLine = True Then

                If g_fCancelPrinting = True Then Exit Sub

                strUnits = "M"
                With g_objOptions.Dividers(DividerFor).Line
                    dblLineWeight = .Thickness
                    clrLineColor = .Color
                End With
                With g_vsPrinter
                    dblCurrentX = 0
                    ' Line numbers take up the width of seven digits, so the line starts after
                    ' that column.
                    If g_objOptions.LineNumbers.Print = True Then dblCurrentX = .get_TextWidth("9999999")
                    dblCurrentLineWidth = .PenWidth
                    clrCurrentColor = .PenColor

                    Try
                        ' Thickness is scaled by 15 for the pen width; if the printer rejects that
                        ' value, the thinnest pen (0) is used instead.
                        .PenWidth = dblLineWeight * 15
                    Catch ex As System.Exception
                        .PenWidth = 0
                    End Try
                    ' In colour mode the configured colour is used; otherwise the divider is drawn
                    ' in dim grey.
                    If g_objOptions.Printer.ColorMode = True Then
                        .PenColor = clrLineColor
                    Else
                        ' 11 FEB 2005 - Print grey divider line. Before it was printed in color
                        .PenColor = System.Drawing.Color.DimGray
                    End If
                    ' The line is drawn half a text height below the current position, using
                    ' integer division.
                    dblCurrentY = .CurrentY + (.get_TextHeight("X") \ 2)
                    .GetMargins()
                    .DrawLine(.X1 + dblCurrentX + .get_TextWidth(Space(Indent)), dblCurrentY, .X2, dblCurrentY)

                    ' Moves below the line by the weight divided by 20 (integer division) plus one
                    ' text height, then restores the previous pen so that later drawing is not
                    ' affected.
                    .CurrentY = .CurrentY + (dblLineWeight \ 20) + .get_TextHeight("X")
                    .PenWidth = dblCurrentLineWidth
                    .PenColor = clrCurrentColor
                End With
            End If
        Catch objError
            ShowError(objError, Progress)
        End Try
    End Sub

End Class
