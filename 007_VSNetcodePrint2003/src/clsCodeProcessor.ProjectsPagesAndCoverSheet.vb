Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports VSLangProj
Imports EnvDTE
Imports System.Text.RegularExpressions
Imports System.Drawing


Partial Friend Class clsCodeProcessor
	Implements IDisposable

	'------------------------------------------------------------
	'Constants
	'------------------------------------------------------------
	'Component name

	'------------------------------------------------------------
	'Private variables
	'---------------------------------------------------------

    Private Sub getClassModuleDeclarationLines(ByVal CodeElement As EnvDTE.CodeElement, ByRef StartLineNumber As Integer, ByRef EndLineNumber As Integer)
        '----------------------------------------------------------------------
        'Get the class/module declaration line(s).
        '
        'This is intended to be used for non scrolling lines if the user sets
        'that as an option.
        'For a VB class or module, the declaration line MUST include the 
        'words "Class" or "Module".
        'For C# there seems to be no way to reliably tell which line contains
        'the declaration because a class declaration can be as long as 
        'required; therefore there seems to be no way to usefully retrieve the
        'the declaration.
        '
        '----------------------------------------------------------------------
        Dim strProcedure As String = ""
        Dim je As EnvDTE.CodeElement
        Dim cf As EnvDTE.CodeFunction
        Dim cp As EnvDTE.CodeProperty
        Dim ci As EnvDTE.CodeType
        Dim pStart As EnvDTE.EditPoint
        Dim strDecLine As String
        Dim bClassModuleNamespaceFound As Boolean

        Try

            g_objTrace.SetContext(COMPONENT_NAME, "getClassModuleDeclarationLines", "")

            ' For a VB class or module the search below stops at the first line, counting from the
            ' element's start, whose text has "Class", "Module" or "Namespace" followed by one
            ' space and a name. The range returned runs from the line after that match to the line
            ' before the first member.
            If CodeElement.IsCodeType Then

                'Cast the code model type to an EnvDTE.CodeType
                ci = CType(CodeElement, EnvDTE.CodeType)

                'Initializations
                cf = Nothing
                cp = Nothing
                je = Nothing

                'Let's start with the starting point of the code type (class or module)
                StartLineNumber = CodeElement.StartPoint.Line
                ' Sentinel meaning "no member found yet". If the type has no function or property,
                ' it stays 999999 and the line search below can run that far.
                EndLineNumber = 999999


                'Find the first member (function or property) in the code type members.
                'The beginning of the procedure will be the end of the declaration(s).
                For Each je In ci.Members
                    If je.Kind = EnvDTE.vsCMElement.vsCMElementFunction Then
                        'A function
                        cf = CType(je, EnvDTE.CodeFunction)
                        If EndLineNumber > je.StartPoint.Line Then
                            EndLineNumber = je.StartPoint.Line
                        End If

                    ElseIf je.Kind = EnvDTE.vsCMElement.vsCMElementProperty Then
                        'A property
                        cp = CType(je, EnvDTE.CodeProperty)
                        If je.StartPoint.Line < EndLineNumber Then
                            EndLineNumber = je.StartPoint.Line
                        End If

                    End If
                Next

                'Create an editpoint at the start of the procedure
                pStart = je.StartPoint.CreateEditPoint

                strDecLine = ""

                'Cycle through each line to find the "Class" or "Module" string
                For StartLineNumber = StartLineNumber To EndLineNumber

                    strDecLine = getLines(pStart, StartLineNumber, StartLineNumber + 1)

                    'Search string below matches with optional access modifiers, and then class or module and the name of the class or module.
                    'E.g. Public Class Class1
                    '     Private Module Module1
                    '
                    '     Also matches empty string before Class
                    Dim pattern As String = "(?im)^\s*([A-Z0-9<>(). ])*(Class|Module|Namespace) [A-Z.]\w*"

                    Dim rm As System.Text.RegularExpressions.Match
                    Dim rmc As MatchCollection = Regex.Matches(strDecLine, pattern, RegexOptions.IgnoreCase)

                    bClassModuleNamespaceFound = False
                    For Each rm In rmc
                        '**WARNING **Visual Basic (v2003 only) .Net swapped the order for groups
                        If rm.Groups.Count > 1 Then
                            Dim s As String = ""
                            Dim g As Group
                            g = rm.Groups(rm.Groups.Count() - 1)
                            s = g.Value
                            ' Option Compare Text already makes Select Case comparisons
                            ' case-insensitive, and ToLower keeps the match case-insensitive as
                            ' well.
                            Select Case s.ToLower
                                Case "class", "namespace"
                                    bClassModuleNamespaceFound = True
                                    ' Exit For leaves only the match loop. The flag then ends the
                                    ' line loop with StartLineNumber still on the matching line.
                                    Exit For
                                Case "module"
                                    bClassModuleNamespaceFound = True
                                    Exit For
                                Case Else
                                    Continue For
                            End Select


                        End If

                    Next

                    If bClassModuleNamespaceFound Then
                        Exit For
                    End If

                Next

                'C# treatment -- C# does not seem to have a Namespace line in the same way that VB does.

                'We need to find the start of the procedure. For C# this is where it 
                'begins with an opening       {
                If je.Language = CodeModelLanguageConstants.vsCMLanguageCSharp Then
                    Do Until StartLineNumber > EndLineNumber
                        If strDecLine.IndexOf("{") >= 0 Then Exit Do
                        StartLineNumber = StartLineNumber + 1
                        strDecLine = getLines(pStart, StartLineNumber, StartLineNumber + 1)
                    Loop
                End If

                'We want to begin with the NEXT line, after the start of the procedure.
                StartLineNumber = StartLineNumber + 1
                'Now we've subtracted one from the end line to keep it out of the declarations.
                EndLineNumber = EndLineNumber - 1


            End If

        Catch ex As Exception

            ShowError(ex, strProcedure)

        End Try

    End Sub

    Private Sub getProjectItemDeclarationLines(ByVal ProjectItem As EnvDTE.ProjectItem, ByRef StartLineNumber As Integer, ByRef EndLineNumber As Integer)
        '----------------------------------------------------------------------
        'Get the ProjectItem declaration line(s).
        '
        'This is intended to be used for non scrolling lines if the user sets
        'that as an option.
        '
        '----------------------------------------------------------------------
        Dim strProcedure As String = ""
        Dim je As EnvDTE.CodeElement
        Dim cm As EnvDTE.CodeElements

        Try
            g_objTrace.SetContext(COMPONENT_NAME, "getProjectItemDeclarationLines", "")

            StartLineNumber = 1
            ' Defaults mean "whole file" when there is no usable code model or no top-level class
            ' or namespace.
            EndLineNumber = 999999


            Try


                If hasFileCodeModel(ProjectItem) Then

                    cm = ProjectItem.FileCodeModel.CodeElements

                    If Not (cm Is Nothing) Then

                        'If this is null then ProjectItem has no filecodemodel.

                        If cm.Count > 0 Then

                            Try

                                'Find the FIRST TopLevel class/module or Namespace. 
                                'No code is permitted outside of classes etc at the top level

                                For Each je In cm

                                    If TypeOf je Is CodeClass Or TypeOf je Is CodeNamespace Then
                                        If EndLineNumber > je.StartPoint.Line Then
                                            EndLineNumber = je.StartPoint.Line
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

                'This may occur if the module is compiled/broken and the fileCodeModel is not available

            End Try


        Catch ex As Exception

            ShowError(ex, strProcedure)

        End Try

    End Sub

    ''' <summary>
    ''' Fills m_Members (by start line) and m_MembersCache (by full name) with every code element of
    ''' the project item, namespaces and types with their members.
    ''' </summary>
    Private Sub getProjectItemMembers(ByVal ProjectItem As EnvDTE.ProjectItem)
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "getProjectItemMembers", ProjectItem.Name)

            m_Members.Clear()
            m_MembersCache.Clear()
            If hasFileCodeModel(ProjectItem) Then
                AddProjectItemMembers(ProjectItem, ProjectItem.FileCodeModel.CodeElements)
            End If

        Catch ex As Exception
            ShowError(ex, "")
        End Try
    End Sub

    Private Sub AddProjectItemMembers(ByVal ProjectItem As EnvDTE.ProjectItem, ByVal CodeElements As EnvDTE.CodeElements)
        Dim ce As EnvDTE.CodeElement

        For Each ce In CodeElements
            Dim Member As New CodeElementMember
            With Member
                .StartPoint = ce.StartPoint
                .EndPoint = ce.EndPoint
                .BodyStartLine = ce.StartPoint.Line
                .EndLine = ce.EndPoint.Line
                .Kind = ce.Kind
                .MemberName = ce.Name
                .Path = ce.FullName
                .ProjectItemName = ProjectItem.Name
            End With
            m_Members(Member.StartPoint.Line) = Member
            m_MembersCache(ce.FullName) = Member

            If ce.Kind = EnvDTE.vsCMElement.vsCMElementNamespace Or ce.IsCodeType Then
                AddProjectItemMembers(ProjectItem, CType(ce, Object).Members)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the members of the current project item again, after its lines have moved.
    ''' </summary>
    Private Sub RefreshProjectItemMembers()
        getProjectItemMembers(g_CurrentProjectItem)
    End Sub

    ''' <summary>
    ''' Points g_vsPrinter at the control and sets its page from the options.
    ''' </summary>
    Friend Sub InitialisePrinter(ByVal vsPrinter As AxVSPrinter7Lib.AxVSPrinter, ByVal ShowPrinterSetup As Boolean)
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "InitialisePrinter", "")

            g_vsPrinter = vsPrinter
            With g_objOptions.Printer
                If .Device <> "" Then vsPrinter.Device = .Device
                vsPrinter.PaperSize = .PaperSize
                vsPrinter.PaperBin = .PaperBin
                vsPrinter.Duplex = .Duplex
                vsPrinter.PrintQuality = .PrintQuality
                If .ColorMode Then
                    vsPrinter.ColorMode = VSPrinter7Lib.ColorModeSettings.cmColor
                Else
                    vsPrinter.ColorMode = VSPrinter7Lib.ColorModeSettings.cmMonochrome
                End If
            End With
            With g_objOptions.PageLayout
                ' The margins are kept in the unit of the options page; the control works in twips.
                Dim Twips As Double = IIf(.MeasuringSystem = "Centimeters", 1440 / 2.54, 1440)
                vsPrinter.Orientation = .Orientation
                vsPrinter.MarginTop = .MarginTop * Twips
                vsPrinter.MarginBottom = .MarginBottom * Twips
                vsPrinter.MarginLeft = .MarginLeft * Twips
                vsPrinter.MarginRight = .MarginRight * Twips
                vsPrinter.Columns = .Columns
                vsPrinter.LineSpacing = .LineSpacing
                vsPrinter.ScaleOutput = .ScaleOutput
                vsPrinter.PageBorder = .PageBorder
            End With
            If ShowPrinterSetup Then vsPrinter.PrintDialog(VSPrinter7Lib.PrintDialogSettings.pdPrinterSetup)

        Catch ex As Exception
            ShowError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new page, unless the current page has nothing on it yet. Force always starts one.
    ''' </summary>
    Friend Sub NewPage(ByVal Force As Boolean)
        If Force Or Not g_CurrentPageIsBlank Then g_vsPrinter.NewPage()
    End Sub

    Friend Sub NewColumn()
        g_vsPrinter.NewColumn()
    End Sub

    Friend Function getTextWidth(ByVal Text As String) As Integer
        Return CInt(g_vsPrinter.get_TextWidth(Text))
    End Function

    Friend Sub SetFont(ByVal FontName As String, ByVal FontSize As Integer, ByVal FontColor As Color, ByVal Bold As Boolean, ByVal Italic As Boolean, ByVal Underline As Boolean)
        With g_vsPrinter
            .FontName = FontName
            .FontSize = FontSize
            .TextColor = FontColor
            .FontBold = Bold
            .FontItalic = Italic
            .FontUnderline = Underline
        End With
    End Sub

    Friend Sub PrepareNewPage()
        '---------------------------------------------------------------------
        'We need to add an additional page, and print the watermark
        '(Repeated code used in several places)
        '---------------------------------------------------------------------
        Const PROCEDURE As String = ""
        ' Re-entrancy guard. A call that arrives while a page is already being prepared returns at
        ' once without adding another page. The flag is cleared on the normal path and on an error.
        Static bPreparingPage As Boolean
        Dim vsPrinter As AxVSPrinter7Lib.AxVSPrinter

        Try
            If bPreparingPage Then
                Exit Sub
            Else
                bPreparingPage = True
            End If

            ' The order matters: the new page comes first, then the watermark and the
            ' header/footer go onto that page, and then the pen returns to the left margin.
            NewPage(False)

            m_fPreview.PrintWatermark()
            PrintPageHeaderFooter(PAGE_EVENTS.PAGE_EVENT_NEW_PAGE)

            vsPrinter = g_vsPrinter
            vsPrinter.GetMargins()
            vsPrinter.CurrentX = vsPrinter.X1

            bPreparingPage = False

        Catch ex As Exception

            bPreparingPage = False
            ShowError(ex, PROCEDURE)

        End Try

    End Sub

    Private Sub OutputCoverSheet(ByRef StartPage As Integer, ByRef EndPage As Integer)
        '-------------------------------------------------------------------
        'Output the coversheet if the filename is valid and it exists.
        '
        'The coversheet file should be in Rich Text (.rtf) format
        'so that we can control the output printed.
        'The .rtf file can be  formatting with Word (in Word format the rtf).
        '-------------------------------------------------------------------
        Const PROCEDURE As [String] = ""
        Dim strCoverSheetText As String = ""

        Dim lngColumns As Integer

        Try

            g_objTrace.SetContext(COMPONENT_NAME, "OutputCoverSheet", "")

            Dim strDecLine As String = ""
            Dim strPageHeight As String = ""
            Dim strPageWidth As String = ""
            Dim strProcName As String = ""
            Dim strClassName As String = ""

            Dim rtfctrl As New RichTextBox

            ' -1 tells the caller that no coversheet was printed. Every failure path sets it
            ' again.
            StartPage = -1

            g_CurrentPrintingMode = enPrinting.PRINTING_COVERSHEET

            If Trim(g_objOptions.General.CoverSheetFileName) <> "" Then

                'Will not support printing from http: anyway.
                If Not StartsWith(g_objOptions.General.CoverSheetFileName, "http:") Then

                    'Read the coversheet file into the RTB ctrl for a variety of treatment
                    Try

                        FileOpen(1, g_objOptions.General.CoverSheetFileName, OpenMode.Input)
                        strCoverSheetText = InputString(1, CInt(FileLen(g_objOptions.General.CoverSheetFileName)))
                        FileClose(1)

                        Dim strCoverSheetTitle As String = ""

                        ' String.EndsWith is not affected by Option Compare Text, so the name is
                        ' lower-cased first and ".RTF" is taken as ".rtf".
                        If LCase(g_objOptions.General.CoverSheetFileName).EndsWith(".txt") Then

                            rtfctrl.LoadFile(g_objOptions.General.CoverSheetFileName, RichTextBoxStreamType.PlainText)

                        ElseIf LCase(g_objOptions.General.CoverSheetFileName).EndsWith(".rtf") Then

                            rtfctrl.LoadFile(g_objOptions.General.CoverSheetFileName, RichTextBoxStreamType.RichText)

                        Else

                            MsgBox("Failure to render the Coversheet. " & _
                                vbNewLine & vbNewLine & _
                                "File '" & g_objOptions.General.CoverSheetFileName & "' must have .txt or .rtf extension.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground)

                            StartPage = -1
                            Exit Sub

                        End If

                        ' The fixed tags are replaced first, so only the remaining <...> tags
                        ' reach the environment-variable lookup.
                        rtfReplace(rtfctrl, "<Solution Name>", System.IO.Path.GetFileName(g_CurrentSolution.FullName))
                        rtfReplace(rtfctrl, "<Project Name>", g_CurrentProject.Name)
                        rtfReplace(rtfctrl, "<Project Long Filename>", g_CurrentProject.FullName)
                        rtfReplace(rtfctrl, "<Project Short FileName>", System.IO.Path.GetFileName(g_CurrentProject.FullName))

                        ' Each tag calls Now separately, so the date and time values can differ
                        ' slightly if a second boundary passes between calls.
                        rtfReplace(rtfctrl, "<General Date>", FormatDateTime(Now, DateFormat.GeneralDate))
                        rtfReplace(rtfctrl, "<Long Date>", FormatDateTime(Now, DateFormat.LongDate))
                        rtfReplace(rtfctrl, "<Short Date>", FormatDateTime(Now, DateFormat.ShortDate))
                        rtfReplace(rtfctrl, "<Long Time>", FormatDateTime(Now, DateFormat.LongTime))
                        rtfReplace(rtfctrl, "<Short Time>", FormatDateTime(Now, DateFormat.ShortTime))

                        rtfReplace(rtfctrl, "<Today>", CStr(Now))

                        rtfReplaceEnvironmentVariables(rtfctrl)


                        Dim vsPrinter As AxVSPrinter7Lib.AxVSPrinter
                        vsPrinter = g_vsPrinter
                        vsPrinter.NewPage()

                        'No page border on the coversheet
                        vsPrinter.PageBorder = VSPrinter7Lib.PageBorderSettings.pbNone

                        StartPage = vsPrinter.CurrentPage

                        'Ensure the coversheet is printed as 1 column on the page.

                        lngColumns = vsPrinter.Columns
                        ' The column count is saved and restored around the coversheet, so the
                        ' source pages keep the user's setting.
                        vsPrinter.Columns = 1

                        g_CurrentPrintingMode = enPrinting.PRINTING_COVERSHEET

                        ' Clearing these means the coversheet page has no header or footer.
                        ' PrintPageHeaderFooter sets them again for later pages.
                        vsPrinter.Header = ""
                        vsPrinter.Footer = ""

                        g_objCodeProcessor.SetFont("Courier New", 10, Color.Blue, True, False, False)
                        vsPrinter.TextRTF = rtfctrl.Rtf

                        vsPrinter.Columns = lngColumns

                        g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE
                        EndPage = vsPrinter.CurrentPage

                        'No index entry for the coversheet - No point.

                    Catch ex As Exception

                        ' This message reports a missing file for any exception in the block,
                        ' including rendering errors.
                        MsgBox("Failure to render the Coversheet. " & _
                               vbNewLine & vbNewLine & _
                               "File '" & g_objOptions.General.CoverSheetFileName & "' does not exist.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground)

                        FileClose(1)
                        StartPage = -1

                    End Try

                Else

                    'No support for https: or http: or ftp: or gopher: for a coversheet.

                End If

            End If

        Catch ex As Exception

            ShowError(ex, PROCEDURE)
            StartPage = -1

        End Try


    End Sub

    ''' <summary>
    ''' Replaces each &lt;name&gt; whose name is a defined environment variable with its value.
    ''' Unknown names and empty &lt;&gt; are left in the text.
    ''' </summary>
    Friend Sub rtfReplaceEnvironmentVariables(ByRef ctrl As System.Windows.Forms.RichTextBox)
        'RTF replace any environment variables.
        '< variable is a windows environment variable, e.g. Username 
        'This will be looked up in the environment table.


        Dim blnSearching As Boolean
        Dim i, j As Integer
        Dim lookVar, lookRep As String
        Dim strout As String

        strout = ""
        lookVar = ""
        lookRep = ""
        blnSearching = True
        ' The search starts at index 0, so a "<" at the very first character of the text is
        ' examined too.
        i = 0
        Do While blnSearching = True

            i = ctrl.Find("<", i, RichTextBoxFinds.None)
            If i >= 0 Then
                i = i

                j = ctrl.Find(">", i + 1, RichTextBoxFinds.None)

                ' Find returns -1 when there is no match, which ends the scan.
                If j <= 0 Then

                    'No closing > -  Exit

                    blnSearching = False

                ElseIf j > i + 1 Then

                    'Get the string between the < >
                    ctrl.SelectionStart = i + 1
                    ' Example: "<USERNAME>" at index 5 gives j = 14. The name is selected as start
                    ' 6, length 8, and the whole tag as start 5, length 10.
                    ctrl.SelectionLength = j - i - 1
                    lookVar = ctrl.SelectedText()

                    'Select the whole tag including the < >
                    ctrl.SelectionStart = i
                    ctrl.SelectionLength = j - i + 1

                    lookRep = Environ(lookVar)

                    If Not (lookRep Is Nothing) Then

                        ' After a replacement i is not advanced, so the next search starts at the
                        ' first character of the inserted value.
                        ctrl.SelectedText = lookRep

                    Else

                        'Try again from 1 character further
                        i = i + 1

                    End If

                Else

                    'Empty <> - try again from 1 character further
                    i = i + 1

                End If

                'Try again from a character on from where we have found so far.

            Else

                'No < found - Exit
                blnSearching = False

            End If

        Loop

    End Sub

    ''' <summary>
    ''' Replaces every occurrence of FindString in the control's text.
    ''' </summary>
    Private Sub rtfReplace(ByRef ctrl As System.Windows.Forms.RichTextBox, ByVal FindString As String, ByVal ReplaceString As String)

        Const PROCEDURE As [String] = ""

        'Replace any occurrences of a particular string in the coversheet with the requested replacement string.

        Dim lngNewLoc As Integer

        lngNewLoc = 1

        Do While lngNewLoc >= 0

            ' This overload searches from the start of the text each time.
            ' The loop therefore ends only once no occurrence remains.
            lngNewLoc = ctrl.Find(FindString, RichTextBoxFinds.None)

            If lngNewLoc >= 0 Then

                ' The match just found is selected, and assigning SelectedText replaces it.
                ctrl.Select(lngNewLoc, FindString.Length)
                ctrl.SelectedText = ReplaceString

            End If

        Loop

    End Sub

    Friend Sub PrintPageHeaderFooter(ByVal PageEvent As PAGE_EVENTS)

        Const PROCEDURE As [String] = ""
        Dim vsPrinter As AxVSPrinter7Lib.AxVSPrinter

        Try
            g_objTrace.SetContext(COMPONENT_NAME, "PrintPageHeaderFooter", "")

            vsPrinter = g_vsPrinter

            vsPrinter.HdrFontName = g_ObjFonts.Font(enFONTS.FONT_PAGE_HEADER).Name
            vsPrinter.HdrFontSize = g_ObjFonts.Font(enFONTS.FONT_PAGE_HEADER).Size

            ' Colour comes from the font settings only in colour mode. Otherwise the header is
            ' always black.
            If g_objOptions.Printer.ColorMode Then
                vsPrinter.HdrColor = g_ObjFonts.Font(enFONTS.FONT_PAGE_HEADER).Foreground
            Else
                'Grayscale, its black not color, but it is more visible
                'on the printout than grey
                vsPrinter.HdrColor = Color.Black
            End If

            vsPrinter.HdrFontBold = g_ObjFonts.Font(enFONTS.FONT_PAGE_HEADER).Bold
            vsPrinter.HdrFontItalic = g_ObjFonts.Font(enFONTS.FONT_PAGE_HEADER).Italic
            vsPrinter.HdrFontUnderline = g_ObjFonts.Font(enFONTS.FONT_PAGE_HEADER).Underline

            vsPrinter.Header = GetHeaderText()
            vsPrinter.Footer = GetFooterText()

            ' Only a real new page exports the header. Other page events refresh the header and
            ' footer text without exporting.
            If PageEvent = PAGE_EVENTS.PAGE_EVENT_NEW_PAGE Then
                ExportHeader()

            Else

                'We dont want to print the bookmark header/footer on the next line
                'after a new page

            End If
            vsPrinter = Nothing

        Catch ex As Exception

            ShowError(ex, PROCEDURE)

        End Try

    End Sub

    Private Sub OutputProjects(ByVal Projects As EnvDTE.Projects)
        '---------------------------------------------------------------------------
        'Output every project in the projects collection, provided the
        'ultimate output parent has been selected.
        '---------------------------------------------------------------------------
        Const PROCEDURE As [String] = ""

        Try

            g_objTrace.SetContext(COMPONENT_NAME, "OutputProjects", "")

            Dim project As EnvDTE.Project
            For Each project In Projects
                OutputProject(project)
                If g_fCancelPrinting Then
                    ' A cancel raised because of an unregistered version stops only the current
                    ' project. The flag is reset so the remaining projects still run. Any other
                    ' cancel stops the whole loop.
                    If g_CancelledDueToUnregisteredVersion = True Then
                        g_fCancelPrinting = False
                    Else
                        Exit For
                    End If
                End If
            Next project

        Catch ex As Exception

            ShowError(ex, PROCEDURE)

        End Try

    End Sub

    Private Sub OutputProjectItems(ByVal Project As EnvDTE.Project, ByVal ProjectItems As EnvDTE.ProjectItems, ByVal Level As Integer)
        'For convenience a project item will always be a file.

        Dim objProjectItem As EnvDTE.ProjectItem

        For Each objProjectItem In ProjectItems

            ' Only items whose parent collection is this one are printed, so items reported by the
            ' enumeration but belonging to another collection are skipped.
            If objProjectItem.Collection Is ProjectItems Then

                g_CurrentProjectItem = objProjectItem

                OutputProjectItem(objProjectItem)
                ' Cancellation stops the remaining items of this collection.
                If g_fCancelPrinting Then
                    Exit For
                End If

            End If

        Next

    End Sub

    Private Sub OutputProject(ByVal Project As EnvDTE.Project)
        '--------------------------------------------------------
        'Output the selected project and its child project items
        '--------------------------------------------------------

        Const PROCEDURE As String = ""

        Try

            g_objTrace.SetContext(COMPONENT_NAME, "OutputProject", "")

            Dim lngProjectItems As Long = 0

            g_CurrentProject = Project

            ' The solution is taken from the project, so the coversheet tags refer to the solution
            ' that owns the project being printed.
            g_CurrentSolution = Project.DTE.Solution

            'If we are trying to output the project as a whole then process
            'each class in the project
            If isVBProject(Project) Or isCSharpProject(Project) Or isJSharpProject(Project) Or isASPProject(Project) Then

                If Not (Project.ProjectItems Is Nothing) Then

                    'Calculate how many files we have to work through
                    lngProjectItems = getProjectItemCount(Project.ProjectItems, lngProjectItems)

                    'Output progress meteric settings
                    m_fPreview.StartProgress(enProgressMeter.pmPROJECT, lngProjectItems, Project.Name)
                    'Initialise item counter
                    g_ProjectItemCount = 1

                    g_objTrace.LogTrace("Output Project: " & Project.FullName)

                    'Start work through the project itmes
                    OutputProjectItems(Project, Project.ProjectItems, 0)

                    'Output progress metric settings
                    m_fPreview.EndProgress(enProgressMeter.pmPROJECT)

                    'Output the actual entire project index.
                    If g_objOptions.General.PrintProcedureIndex = enPrintProcedureIndex.pxa_END_OF_PROJECT Then
                        OutputIndex()
                    End If

                End If
            Else

                'For all other file types we print nothing.
                'It's not efficient to print the projects files if not a known 
                'language/file type

                If (g_CurrentOperation = enOperations.PREVIEW_OPERATION) And ( _
                    Project.Kind <> "{54435603-DBB4-11D2-8724-00A0C9A8B90C}") Then
                    MsgBox(vbNewLine & "The language for project '" & _
                           Project.Name & "' is not supported yet" & vbNewLine)
                End If

            End If


        Catch ex As Exception

            ShowError(ex, PROCEDURE)

        End Try


    End Sub

    ''' <summary>
    ''' Formats the whole document containing the element, from its start point to its end point.
    ''' Any error is swallowed, so the code is printed unformatted.
    ''' </summary>
    Private Sub SmartFormat(ByRef thisCodeElement As EnvDTE.CodeElement)
        '------------------------------------------------------------------------
        'Format only a part of the project source code.
        '------------------------------------------------------------------------
        Try

            ' And binds tighter than Or, so each language is paired with its own format option.
            ' All of the project checks are evaluated, because And and Or do not short-circuit.
            If isVBProject(thisCodeElement.ProjectItem.ContainingProject) And g_objOptions.Indenting.Basic.FormatSourceCode _
                    Or isCSharpProject(thisCodeElement.ProjectItem.ContainingProject) And g_objOptions.Indenting.CSharp.FormatSourceCode _
                    Or isJSharpProject(thisCodeElement.ProjectItem.ContainingProject) And g_objOptions.Indenting.JSharp.FormatSourceCode _
                    Or isASPProject(thisCodeElement.ProjectItem.ContainingProject) And g_objOptions.Indenting.ASP.FormatSourceCode Then

                Dim vsIndentStyle As EnvDTE.vsIndentStyle
                If isVBProject(thisCodeElement.ProjectItem.ContainingProject) Then
                    vsIndentStyle = g_objOptions.BasicIndentStyle
                ElseIf isCSharpProject(thisCodeElement.ProjectItem.ContainingProject) Then
                    vsIndentStyle = g_objOptions.CSharpIndentStyle
                ElseIf isJSharpProject(thisCodeElement.ProjectItem.ContainingProject) Then
                    vsIndentStyle = g_objOptions.JSharpIndentStyle
                ElseIf isASPProject(thisCodeElement.ProjectItem.ContainingProject) Then
                    vsIndentStyle = g_objOptions.HTMLIndentStyle
                End If

                ' Only the smart indent style reformats. Other styles, and a style left at its
                ' default when no language matched, leave the text unchanged.
                If vsIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleSmart Then

                    ' A read-only document is never modified.
                    If thisCodeElement.ProjectItem.Document.ReadOnly = False Then

                        Dim txtDoc As EnvDTE.TextDocument

                        txtDoc = CType(thisCodeElement.ProjectItem.Document.Object(""), EnvDTE.TextDocument)

                        ' This edits the open document, so line positions of code elements can
                        ' change. The member list is refreshed right after for that reason.
                        txtDoc.StartPoint.CreateEditPoint.SmartFormat(txtDoc.EndPoint.CreateEditPoint)

                        'Refresh the appropriate Member List
                        RefreshProjectItemMembers()

                        g_objTrace.LogTrace("Formatted CodeElement '" & thisCodeElement.FullName & "' in ProjectItem '" & thisCodeElement.ProjectItem.Name & "'")

                    End If

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same rules as the code-element overload, applied to the item's whole document. Errors are
    ''' swallowed and the item is printed as it stands.
    ''' </summary>
    Private Sub SmartFormat(ByRef ProjectItem As EnvDTE.ProjectItem)
        '-----------------------------------------------------------------------------------------------------
        'Format the source code of the project item.
        '----------------------------------------------------------------------------------------------------- 

        Const PROCEDURE As String = ""

        Dim vsIndentStyle As EnvDTE.vsIndentStyle
        Dim txtDoc As EnvDTE.TextDocument

        Try

            If isVBProject(ProjectItem.ContainingProject) And g_objOptions.Indenting.Basic.FormatSourceCode _
                    Or isCSharpProject(ProjectItem.ContainingProject) And g_objOptions.Indenting.CSharp.FormatSourceCode _
                    Or isJSharpProject(ProjectItem.ContainingProject) And g_objOptions.Indenting.JSharp.FormatSourceCode _
                    Or isASPProject(ProjectItem.ContainingProject) And g_objOptions.Indenting.ASP.FormatSourceCode Then

                If isVBProject(ProjectItem.ContainingProject) Then
                    vsIndentStyle = g_objOptions.BasicIndentStyle
                ElseIf isCSharpProject(ProjectItem.ContainingProject) Then
                    vsIndentStyle = g_objOptions.CSharpIndentStyle
                ElseIf isJSharpProject(ProjectItem.ContainingProject) Then
                    vsIndentStyle = g_objOptions.JSharpIndentStyle
                ElseIf isASPProject(ProjectItem.ContainingProject) Then
                    vsIndentStyle = g_objOptions.HTMLIndentStyle
                End If

                If vsIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleSmart Then

                    If ProjectItem.Document.ReadOnly = False Then

                        txtDoc = CType(ProjectItem.Document.Object(""), EnvDTE.TextDocument)

                        txtDoc.StartPoint.CreateEditPoint.SmartFormat(txtDoc.EndPoint.CreateEditPoint)

                        'Refresh the appropriate Members List
                        RefreshProjectItemMembers()

                        g_objTrace.LogTrace("Formatted Project Item '" & ProjectItem.Name & "'")

                    End If

                End If

            End If

        Catch ex As Exception


        End Try

    End Sub


End Class
